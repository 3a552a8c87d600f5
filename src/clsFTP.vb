''' <summary>
''' FTP client of the picture exchange. It logs in on the first call and works in the given folder,
''' which it makes when the server doesn't have it yet. Names that begin with "/" are taken from the
''' server's root.
''' </summary>
Public Class clsFTP
    ''' <summary>
    ''' Set only after USER and PASS are accepted, so a login that is refused leaves it False, and
    ''' the next public call connects again; CloseConnection clears it.
    ''' </summary>
    Public LoggedIn As Boolean
    Private ReadOnly Server, Folder, User, Password As String
    Private ReadOnly Port As Integer
    ''' <summary>
    ''' The control connection; Login makes it together with Reader, and Send writes commands
    ''' straight to its stream.
    ''' </summary>
    Private Control As TcpClient
    Private Reader As StreamReader
    ''' <summary>
    ''' First line of the latest reply; GetFileSize parses it, and Expect and Transfer put it in the
    ''' IOException they throw.
    ''' </summary>
    Private LastReply As String

    Public Sub New(ByVal sServer As String, ByVal sFolder As String, ByVal sUser As String, ByVal sPassword As String, ByVal iPort As Integer)
        Server = sServer
        Folder = sFolder
        User = sUser
        Password = sPassword
        Port = iPort
    End Sub

    Public Function GetFileSize(ByVal FileName As String) As String
        Login()
        ' A reply such as "213 1234" gives "1234" from the fifth character on; any other code,
        ' such as a refusal for a missing file, gives "0", which UploadFile takes as offset 0.
        If Send("SIZE " & FileName) <> 213 Then Return "0"
        Return Mid(LastReply, 5).Trim()
    End Function

    Public Sub DownloadFile(ByVal RemoteName As String, ByVal LocalPath As String, ByVal bResume As Boolean)
        Login()
        Dim Offset As Long = 0
        ' With resume, a 4000-byte local file yields REST 4000 and Append mode, so the server
        ' sends only the rest; without resume, or with no file, the file is created afresh.
        If bResume And File.Exists(LocalPath) Then Offset = New FileInfo(LocalPath).Length
        Using Local As New FileStream(LocalPath, If(Offset > 0, FileMode.Append, FileMode.Create))
            Transfer("RETR " & RemoteName, Offset, Local, False)
        End Using
    End Sub

    Public Sub UploadFile(ByVal LocalPath As String, ByVal bResume As Boolean)
        ' The text after the last "\" or "/"; InStrRev gives 0 when neither is present, so
        ' "C:\pics\a.jpg" becomes "a.jpg" and "a.jpg" stays whole.
        Dim RemoteName As String = Mid(LocalPath, Math.Max(InStrRev(LocalPath, "\"), InStrRev(LocalPath, "/")) + 1)
        Dim Offset As Long = 0
        ' The server's size sets where both sides go on: with "0123" held remotely and
        ' "0123456789" locally, the offset is 4, the stream seeks to 4 and REST 4 precedes STOR,
        ' so only "456789" is sent.
        If bResume Then Offset = CLng(GetFileSize(RemoteName))
        Login()
        Using Local As New FileStream(LocalPath, FileMode.Open, FileAccess.Read)
            Local.Seek(Offset, SeekOrigin.Begin)
            Transfer("STOR " & RemoteName, Offset, Local, True)
        End Using
    End Sub

    ' A file that isn't there is no error for the callers: the server's refusal is let pass.
    Public Sub DeleteFile(ByVal FileName As String)
        Login()
        Send("DELE " & FileName)
    End Sub

    Public Sub RenameFile(ByVal FromName As String, ByVal ToName As String)
        Login()
        ' RNTO goes out only when the server accepts RNFR with 350; otherwise nothing is renamed
        ' and no error is raised.
        If Send("RNFR " & FromName) = 350 Then Send("RNTO " & ToName)
    End Sub

    Public Sub CloseConnection()
        If Control Is Nothing Then Return
        Try
            ' A failing QUIT is swallowed so that the socket is still closed and the state reset.
            If LoggedIn Then Send("QUIT")
        Catch ex As Exception
        End Try
        Control.Close()
        Control = Nothing
        LoggedIn = False
    End Sub

    Private Sub Login()
        If LoggedIn Then Return
        Control = New TcpClient(Server, Port)
        Reader = New StreamReader(Control.GetStream())
        Expect(Reply(), 220)
        ' 331 asks for a password; any other reply skips PASS and the login is treated as done.
        If Send("USER " & User) = 331 Then Expect(Send("PASS " & Password), 230)
        LoggedIn = True
        Expect(Send("TYPE I"), 200)
        ' A folder the server can't enter is made (257) and then entered; a failure at either step
        ' throws.
        If Send("CWD " & Folder) <> 250 Then
            Expect(Send("MKD " & Folder), 257)
            Expect(Send("CWD " & Folder), 250)
        End If
    End Sub

    ' Moves one file over a passive data connection, from Offset on.
    Private Sub Transfer(ByVal Command As String, ByVal Offset As Long, ByVal Local As Stream, ByVal Upload As Boolean)
        Expect(Send("PASV"), 227)
        Dim Numbers() As String = Split(Mid(LastReply, InStr(LastReply, "(") + 1).Split(")"c)(0), ",")
        Using Data As New TcpClient(String.Join(".", Numbers, 0, 4), CInt(Numbers(4)) * 256 + CInt(Numbers(5)))
            ' The data connection is opened before REST and the transfer command are sent.
            If Offset > 0 Then Expect(Send("REST " & Offset), 350)
            Dim Code As Integer = Send(Command)
            If Code <> 150 And Code <> 125 Then Throw New IOException(LastReply)
            If Upload Then Local.CopyTo(Data.GetStream()) Else Data.GetStream().CopyTo(Local)
        End Using
        ' The completion reply is read only after Using has closed the data socket, because for an
        ' upload that close is what ends the file on the server.
        Expect(Reply(), 226)
    End Sub

    Private Function Send(ByVal Command As String) As Integer
        Dim Line() As Byte = Encoding.UTF8.GetBytes(Command & vbCrLf)
        Control.GetStream().Write(Line, 0, Line.Length)
        Return Reply()
    End Function

    ' Reads one reply, of one line or of several, and gives its code.
    Private Function Reply() As Integer
        LastReply = Reader.ReadLine()
        If LastReply Is Nothing Then Throw New IOException("Connection closed by " & Server)
        ' A fourth character "-" starts a multi-line reply such as "220-Hello" ... "220 Ready";
        ' the lines up to the one beginning with the same code and a space are skipped, and
        ' LastReply keeps the first line.
        If Mid(LastReply, 4, 1) = "-" Then
            Dim Line As String
            Do
                Line = Reader.ReadLine()
            Loop Until Line Is Nothing OrElse Line.StartsWith(Left(LastReply, 3) & " ")
        End If
        Return CInt(Left(LastReply, 3))
    End Function

    Private Sub Expect(ByVal Code As Integer, ByVal Wanted As Integer)
        If Code <> Wanted Then Throw New IOException(LastReply)
    End Sub
End Class
