''' <summary>
''' Holds app-wide shared state (an FTP client, registry-backed settings strings, received-message
''' fields) and codeco2, which reversibly shifts each character code of a string over several
''' passes.
''' </summary>
Module Module1
    Friend ff As clsFTP
    Friend AppPath
    Friend InArbeit
    Friend RfSSTV As String
    Friend RfText As String
    Friend OldWAV As String
    Friend NewPic
    Friend Geändert
    Friend RxVonCs As String
    Friend RxToCS As String
    Friend RxBef As String
    Friend RxSMS As String
    Friend Const VNr As String = "PPC-SSTV V1.5"
    ' Registry Einträge
    Friend SN As String
    Friend SU As String
    Friend SP As String
    Friend CS As String
    Friend FontFontsize As String
    Friend FontForecolor As String
    Friend FontBackcolor As String
    Friend PencilStrong As String
    Friend JPEGQuality As String
    Friend ToCS As String
    Friend Bef As String
    Friend SMS As String

    ''' <summary>
    ''' Each pass rebuilds the string character by character: "V" adds depth to each code and "E"
    ''' subtracts it, both wrapping by 255, so decoding with the same depth and pass count restores
    ''' the input.
    ''' </summary>
    Public Function codeco2(ByVal metode As String, ByVal Data As String, ByVal depth As Integer, ByVal Durchgänge As Integer) As String
        Dim da As Integer, Dateninhalt, ergebnis As String

        Dim z As Integer
        Dim ib As Object
        For ib = 1 To Durchgänge

            For z = 1 To Len(Data)
                Dateninhalt = Mid(Data, z, 1)
                da = Asc(Dateninhalt)
                ' A depth of zero or below, and any depth above 254, both become 254.
                If depth < 1 Then depth = 254
                If depth > 254 Then depth = 254

                Select Case UCase(metode)
                    Case "V" 'verschlüsseln
                        da = da + depth
                        ' For example, code 200 with depth 100 gives 300, which wraps to 45.
                        If da > 255 Then da = da - 255
                        Dateninhalt = Chr(da)
                        ergebnis = ergebnis & Dateninhalt
                    Case "E" 'entschlüsseln
                        da = da - depth
                        ' Inverse of the encode wrap: 45 minus 100 gives -55, which wraps back to
                        ' 200.
                        If da < 0 Then da = da + 255
                        Dateninhalt = Chr(da)
                        ergebnis = ergebnis & Dateninhalt

                End Select

            Next z
            ' Each pass works on the previous pass's output; a method other than "V" or "E" leaves
            ' ergebnis empty, so the result is "".
            Data = ergebnis
            ergebnis = ""
        Next
        Return (Data)
    End Function

End Module
