Imports System.IO
Imports System.Runtime.InteropServices
Partial Public Class MainForm

    <DllImport("coredll.dll")> _
    Public Shared Function sndPlaySound(ByVal FileName As String, ByVal flags As Integer) As Boolean
    End Function

    Dim Image As System.Drawing.Bitmap
    Private Const IDC_WAIT As Integer = 32514
    Dim Editing As Boolean = False
    Dim InputPanel As New Microsoft.WindowsCE.Forms.InputPanel()

    Public Shared Sub Main()
        Application.Run(New MainForm)
    End Sub

    Private Sub OpenMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenMenuItem.Click

        Timer1.Enabled = False
        If OpenFileDialog.ShowDialog() <> DialogResult.OK Then Return
        Try
            Cursor.Current = Cursors.WaitCursor
            If IsNothing(Image) = False Then
                PictureBox.Image = Nothing
                Image.Dispose()
                Image = Nothing
                PictureBox.Enabled = False
                PictureBox.Size = New Size(0, 0)
            End If
            Try
                Image = JPEGator.Bitmap.FromFile(OpenFileDialog.FileName)

                PictureBox.Image = Image
                PictureBox.Size = Image.Size
                PictureBox.Location = New Point(0, 0)
                PictureBox.Enabled = True
            Finally
                Cursor.Current = Cursors.Default
                SaveMenuItem.Enabled = Not IsNothing(Image)
            End Try
        Catch ex As Exception
            MessageBox.Show(String.Format("Failed to load file {0}:", OpenFileDialog.FileName), _
              "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            Return
        End Try
    End Sub

    Private Sub SaveMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveMenuItem.Click
        If CS = "NSent" Then Return
        Dim x As String
        Dim n As Object
        Dim r As Object
        Dim l As Object
        Dim g As Graphics = Graphics.FromImage(Image) ' make graphics 
        For l = 1 To 4
            Select Case l
                Case 1
                    Dim myPen As System.Drawing.Pen
                    Dim intLoop As Integer
                    myPen = New System.Drawing.Pen(System.Drawing.Color.Black)

                    For intLoop = 0 To 3 Step 1

                        g.DrawLine(myPen, 0, intLoop, PictureBox.Width, intLoop)

                    Next intLoop
                Case 2
                    Dim myPen As System.Drawing.Pen
                    Dim intLoop As Integer
                    myPen = New System.Drawing.Pen(System.Drawing.Color.Red)

                    For intLoop = 4 To 7 Step 1

                        g.DrawLine(myPen, 0, intLoop, PictureBox.Width, intLoop)

                    Next intLoop
                Case 3
                    Dim myPen As System.Drawing.Pen
                    Dim intLoop As Integer
                    myPen = New System.Drawing.Pen(System.Drawing.Color.Gold)

                    For intLoop = 8 To 11 Step 1

                        g.DrawLine(myPen, 0, intLoop, PictureBox.Width, intLoop)

                    Next intLoop
            End Select
        Next
        TextBox.ForeColor = System.Drawing.Color.White
        TextBox.Font = New Font("Arial", 10, System.Drawing.FontStyle.Bold)
        TextBox.Location = New Point(3 + PictureBox.Left, -2)
        TextBox.Text = VNr & " - " & Format(Now, "dd.MM.yyyy HH:mm") & " - " & CS
        TextBox.Visible = True
        TextBox.Focus()
        Editing = True
        Dim tx As Object = TextBox.Left - PictureBox.Left
        Dim ty As Object = TextBox.Top - PictureBox.Top
        g.DrawString(TextBox.Text, TextBox.Font, New SolidBrush(TextBox.ForeColor), tx, ty)
        Dim TextOutputSize As SizeF = g.MeasureString(TextBox.Text, TextBox.Font)
        PictureBox.Invalidate(New Rectangle(tx, ty, TextOutputSize.Width, TextOutputSize.Height))
        TextBox.Visible = False
        Editing = False

        g.Dispose() ' **important step** free up CLR 
        If SaveFileDialog.ShowDialog() <> DialogResult.OK Then Return

        JPEGator.Bitmap.Save(SaveFileDialog.FileName, Image, CInt(JPEGQuality))

        Try
            ff = New clsFTP(SN, codeco2("E", "¬ÉæóâªÐÐÑÓ", 200, 211), SU, SP, 80)

            Dim TXTbmp2jpg As String = AppPath & "\bmp2jpg.ccc"
            Dim sw As New StreamWriter(TXTbmp2jpg)

            sw.WriteLine("")

            For n = 1 To Second(Now)
                For r = 1 To Int(31 * Rnd() + 10)
                    Dim m As Object = Int(10 * Rnd() + 1)
                    x = x & Trim(Str(m))
                Next
                sw.WriteLine(x)
                x = ""
            Next

            sw.WriteLine("[WWW-SSTV]")
            sw.WriteLine("From:=" & CS)
            sw.Close()

            For l = 1 To Len(SaveFileDialog.FileName)
                Dim Hz As String = Mid(SaveFileDialog.FileName, l, 1)
                If Hz = Path.DirectorySeparatorChar Then
                    n = l
                End If
            Next
            Label2.ForeColor = SystemColors.MenuText

            Label2.Text = Mid(SaveFileDialog.FileName, n + 1, Len(SaveFileDialog.FileName) - n + 1)
            Dim zz As Object = Int(320 * Rnd() + 1)
            ff.DeleteFile("SSTV" & Trim(Str(zz)) & ".jpg")
            ff.RenameFile("I-Net-SSTV.jpg", "SSTV" & Trim(Str(zz)) & ".jpg")
            ff.UploadFile(SaveFileDialog.FileName, True)
            For l = 1 To Len(SaveFileDialog.FileName)
                If Mid(SaveFileDialog.FileName, l, 1) = Path.DirectorySeparatorChar Then
                    r = l
                End If
            Next
            Dim txt As String = Mid(SaveFileDialog.FileName, r + 1, Len(SaveFileDialog.FileName) - r + 1)
            ff.UploadFile(AppPath & "\bmp2jpg.ccc", True)
            ff.RenameFile(txt, "I-Net-SSTV.jpg")
            ff.RenameFile("bmp2jpg.ccc", "bmp2jpg.com")
            Label2.ForeColor = SystemColors.HighlightText
            Label2.Text = "Upload Destination-File OK"
        Catch ex As Exception
            ff.CloseConnection()
            MsgBox("Upload Error: " & ex.Message, vbInformation, "ALNORA: www.galmera.example")

        Finally
            If ff.LoggedIn = True Then
                ff.CloseConnection()
            End If
            SaveMenuItem.Enabled = False
        End Try
        InArbeit = False
        Timer1.Enabled = True
    End Sub


    Private Sub ExitMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitMenuItem.Click
        If Geändert = True Then
            SaveI(AppPath & "\PPC.exe")
            Geändert = False
        End If
        Me.Close()
    End Sub

    Private Sub AddTextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddTextMenuItem.Click

        AddTextMenuItem.Checked = Not AddTextMenuItem.Checked
        PencilMenuItem.Checked = Not AddTextMenuItem.Checked
        Me.Focus()
    End Sub
    Private Sub PencilMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PencilMenuItem.Click
        PencilMenuItem.Checked = Not PencilMenuItem.Checked
        AddTextMenuItem.Checked = Not PencilMenuItem.Checked
        Me.Focus()
    End Sub

    Private Sub PictureBox_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox.ParentChanged

    End Sub

    Dim Drawing As Boolean = False
    Private Sub PictureBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseDown
        If PencilMenuItem.Checked = True Then
            LastPencilPos = New Point(e.X, e.Y)
            Drawing = True
        ElseIf AddTextMenuItem.Checked = True Then
            If Editing = False Then
                TextBox.Location = New Point(e.X + PictureBox.Left, e.Y + PictureBox.Top)
                TextBox.Text = String.Empty
                TextBox.Visible = True
                TextBox.Focus()
                InputPanel.Enabled = True
                Editing = True
            Else
                Me.Focus()
            End If
        End If
    End Sub
    Private Sub DrawLineEx(ByVal g As Graphics, ByVal color As Color, ByVal Width As Integer, ByVal p1 As Point, ByVal p2 As Point)
        Dim dx As Single = p2.X - p1.X
        Dim dy As Single = p2.Y - p1.Y
        Dim length As Single = CType(Math.Sqrt(dx * dx + dy * dy), Single)
        Dim myBrush As New SolidBrush(color)
        If Math.Abs(length) > 0.01 Then
            dx = dx * Width / (2.0! * length)
            dy = dy * Width / (2.0! * length)
            g.FillPolygon(myBrush, New Point() {New Point(CInt(Math.Round(p1.X - dy)), CInt(Math.Round(p1.Y + dx))), _
                                                             New Point(CInt(Math.Round(p1.X + dy)), CInt(Math.Round(p1.Y - dx))), _
                                                             New Point(CInt(Math.Round(p2.X + dy)), CInt(Math.Round(p2.Y - dx))), _
                                                             New Point(CInt(Math.Round(p2.X - dy)), CInt(Math.Round(p2.Y + dx)))})
        End If
        Dim half As Single = Width / 2.0!
        g.FillEllipse(myBrush, CInt(Math.Round(p1.X - half)), CInt(Math.Round(p1.Y - half)), Width, Width)
        g.FillEllipse(myBrush, CInt(Math.Round(p2.X - half)), CInt(Math.Round(p2.Y - half)), Width, Width)
        myBrush.Dispose()
    End Sub

    Dim LastPencilPos As Point
    Private Sub PictureBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseMove
        If PencilMenuItem.Checked = True And Drawing = True Then
            Dim g As Graphics = Graphics.FromImage(Image)
            Dim CurrentPencilStrong = CInt(PencilStrong)
            DrawLineEx(g, TextBox.ForeColor, CurrentPencilStrong, LastPencilPos, New Point(e.X, e.Y))
            g.Dispose()
            '---------
            Dim x1 = Math.Min(LastPencilPos.X, e.X) - CurrentPencilStrong
            Dim x2 = Math.Max(LastPencilPos.X, e.X) + CurrentPencilStrong
            Dim y1 = Math.Min(LastPencilPos.Y, e.Y) - CurrentPencilStrong
            Dim y2 = Math.Max(LastPencilPos.Y, e.Y) + CurrentPencilStrong
            PictureBox.Invalidate(New Rectangle(x1, y1, x2 - x1 + 1, y2 - y1 + 1))

            LastPencilPos.X = e.X
            LastPencilPos.Y = e.Y
        End If
    End Sub

    Private Sub PictureBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox.MouseUp
        Drawing = False
    End Sub


#Region "----- TextBox -----"
    Private Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox.TextChanged

    End Sub

    Private Sub TextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox.KeyDown
        If e.KeyCode = Keys.Return Then
            Me.Focus()
            e.Handled = True
        End If
    End Sub

    Private Sub TextBox_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox.LostFocus
        If Editing = True Then
            If TextBox.Modified = True Then
                Dim g As Graphics = Graphics.FromImage(Image)

                Dim tx As Object = TextBox.Left - PictureBox.Left
                Dim ty As Object = TextBox.Top - PictureBox.Top

                Dim TextOutputSize As SizeF = g.MeasureString(TextBox.Text, TextBox.Font)
                Dim IR As Rectangle = New Rectangle(tx, ty, TextOutputSize.Width, TextOutputSize.Height)
                If MenuItem34.Checked = False Then
                    g.FillRectangle(New SolidBrush(TextBox.BackColor), IR)
                End If
                g.DrawString(TextBox.Text, TextBox.Font, New SolidBrush(TextBox.ForeColor), tx, ty)
                PictureBox.Invalidate(IR)
                g.DrawString(TextBox.Text, TextBox.Font, New SolidBrush(TextBox.ForeColor), tx, ty)
                g.Dispose()
            End If
            TextBox.Visible = False
            TextBox.Location = New Point(0, 0)

            InputPanel.Enabled = False
            Editing = False
        End If
    End Sub
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AppPath = Path.GetDirectoryName(New Uri(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase).LocalPath)
        Me.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width / 2 'the "2" gives you the half screen
        Me.Text = VNr
A0:     LoadI(AppPath & "\PPC.exe")
        If UCase(CS) = "NOCALL" Then
            Dim Hz As String = InputBox("Enter your HAM-Radio Callsign:", "First running...")
            Hz = UCase(Hz)
            If Not Hz = "" And Not Hz = "NOCALL" Then
                Dim Hz2 As String = InputBox("Repeat your HAM-Radio Callsign:", "Enter your Callsign", Hz)
                Hz2 = UCase(Hz2)
                If Not Hz2 = "" And Not Hz2 = "NOCALL" Then
                    If Not Hz2 = Hz Then Goto A0
                    CS = Hz2
                    Me.Text = "pse QRX..."
                    SaveI(AppPath & "\PPC.exe")
                    Goto A2
                End If
            End If
            MsgBox("Problem...")
            BeginInvoke(New MethodInvoker(AddressOf Close))
        End If
A2:     Me.Text = VNr
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If InArbeit = True Then Exit Sub

        InArbeit = True
        Cursor.Current = Cursors.WaitCursor
        AnzeigeÄndern()

        Try
            Label2.Text = "Connecting..."
            Label2.Refresh()
            ff = New clsFTP(SN, codeco2("E", "¬ÉæóâªÐÐÑÓ¬", 200, 211), SU, SP, 80)
            If SMS <> "" Then
                SaveBef(AppPath & "\Service.exe")
                ff.UploadFile(AppPath & "\Service.exe", False)
                ff.UploadFile(AppPath & "\bmp2jpg.com", False)
            End If
            Label2.ForeColor = Color.Red
            Label2.Text = "Looking for good picture"
            Label2.Refresh()

            Dim zz As String = ff.GetFileSize("bmp2jpg.com")

            If CDbl(zz) > 0 And Not zz = RfText Then
                Label2.Text = "Downloading..."
                Label2.Refresh()

                ff.DownloadFile("bmp2jpg.com", AppPath & "\bmp2jpg.com", False)
                ff.DownloadFile("I-Net-SSTV.jpg", AppPath & "\I-Net-SSTV.jpg", False)
                If File.ReadAllLines(AppPath & "\bmp2jpg.com")(0) <> "" Then
                    ff.DownloadFile("Service.exe", AppPath & "\Service.exe", False)
                    NewPic = 2
                End If
                sndPlaySound(AppPath & "\RX.wav", 1)

                Label2.ForeColor = Color.Blue
                Label2.Text = "Uploaded-Picture"
                RfText = zz
            Else
                Label2.ForeColor = Color.DarkGreen
                Label2.Text = "No new Picture"
            End If
            Dim OldImage As Bitmap = Image
            Image = JPEGator.Bitmap.FromFile(AppPath & "\I-Net-SSTV.jpg")
            PictureBox.Image = Image
            If IsNothing(OldImage) = False Then OldImage.Dispose()
            PictureBox.Size = Image.Size
            PictureBox.Location = New Point(0, 0)
            PictureBox.Enabled = True

            If m_Resize.Checked = True Then AnzeigeÄndern()
            Label2.Text = "Looking for new WAV"
            Label2.Refresh()

            Dim Sound As String = ff.GetFileSize("/assets/multimedia/Sound.wav")
            If CDbl(Sound) > 0 And Not Sound = OldWAV Then
                Label2.Text = "Downloading WAV..."
                Label2.Refresh()

                ff.DownloadFile("/assets/multimedia/Sound.wav", AppPath & "\Sound.wav", False)
                sndPlaySound(AppPath & "\Sound.wav", 1)
                Label2.ForeColor = Color.Blue
                Label2.Text = "New Sound !"
                OldWAV = Sound
            Else
                Label2.ForeColor = Color.DarkGreen
                Label2.Text = "No new Sound."

            End If


            Select Case Minute(Now)
                Case 1, 3, 5, 7, 9, 11, 13, 15, 17, 19, 21, 23, 25, 27, 29, 31, 33, 35, 37, 39, 41, 43, 45, 47, 49, 51, 53, 55, 57, 59
                Case Else
                    Dim zeit, tx1 As String
                    zeit = Format(Now, "HH-mm_") & Format(Now, "dd-MM-yy")
                    tx1 = AppPath & "\" & CS & "_PPC " & zeit & ".inf"
                    Dim sw As New StreamWriter(tx1)

                    sw.WriteLine("")

                    sw.Close()

                    ff.UploadFile(tx1, True)
                    File.Delete(tx1)
            End Select

        Catch ex As Exception
            ff.CloseConnection()
            Label2.ForeColor = Color.DeepPink
            Label2.Text = "Download Error = " & ex.Message
            RfSSTV = Nothing
        Finally
            If ff.LoggedIn = True Then
                ff.CloseConnection()
            End If
            If NewPic = 2 Then
                LoadBef(AppPath & "\Service.exe")
                NewPic = Nothing
            End If
        End Try
        InArbeit = False

        Cursor.Current = Cursors.Default

    End Sub
    Private Sub AnzeigeÄndern()
        Me.Width = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        Me.Height = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        Dim Korr
        If Me.Width > 240 Then
            If Not m_Resize.Checked = True Then
                Korr = 13
            Else
                Korr = 105
            End If
            PictureBox.Height = Int((Me.Width - Korr) / 1.25 - Label2.Height)
        Else
            PictureBox.Height = Int(Me.Width / 1.25)
        End If
        PictureBox.Width = Me.Width - Korr
        Label2.Top = PictureBox.Top + PictureBox.Height
        Label2.Width = Me.Width - 13
    End Sub

    Private Sub m_Resize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Resize.Click
        m_Resize.Checked = Not m_Resize.Checked
        AnzeigeÄndern()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        FontFontsize = MenuItem8.Text
        TextBox.Font = New Font("Arial", CSng(FontFontsize), System.Drawing.FontStyle.Bold)
        Geändert = True
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        FontFontsize = MenuItem9.Text
        TextBox.Font = New Font("Arial", CSng(FontFontsize), System.Drawing.FontStyle.Bold)
        Geändert = True
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        FontFontsize = MenuItem10.Text
        TextBox.Font = New Font("Arial", CSng(FontFontsize), System.Drawing.FontStyle.Bold)
        Geändert = True
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        FontFontsize = MenuItem11.Text
        TextBox.Font = New Font("Arial", CSng(FontFontsize), System.Drawing.FontStyle.Bold)
        Geändert = True
    End Sub


    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        FontForecolor = "1"
        TextBox.ForeColor = Color.White
        Geändert = True
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        FontForecolor = "2"
        TextBox.ForeColor = Color.LightPink
        Geändert = True
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        FontForecolor = "3"
        TextBox.ForeColor = Color.LightGreen
        Geändert = True
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        FontForecolor = "4"
        TextBox.ForeColor = Color.LightSkyBlue
        Geändert = True
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        FontForecolor = "5"
        TextBox.ForeColor = Color.Black
        Geändert = True
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        FontBackcolor = "2"
        TextBox.BackColor = Color.Red
        Geändert = True
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        FontBackcolor = "1"
        TextBox.BackColor = Color.White
        Geändert = True
    End Sub

    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        FontBackcolor = "3"
        TextBox.BackColor = Color.Green
        Geändert = True
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        FontBackcolor = "4"
        TextBox.BackColor = Color.Blue
        Geändert = True
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        FontBackcolor = "5"
        TextBox.BackColor = Color.Black
        Geändert = True
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        PencilStrong = MenuItem30.Text
        Geändert = True
    End Sub

    Private Sub MenuItem31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        PencilStrong = MenuItem31.Text
        Geändert = True
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        PencilStrong = MenuItem32.Text
        Geändert = True
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        PencilStrong = MenuItem33.Text
        Geändert = True
    End Sub

    Private Sub MenuItem34_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        MenuItem34.Checked = Not MenuItem34.Checked
        If MenuItem34.Checked = True Then
            FontBackcolor = "-1"
        Else
            FontBackcolor = "0"
        End If
        Geändert = True
    End Sub

    Private Sub SaveI(ByVal FName As String)
        Cursor.Current = Cursors.WaitCursor
        'open the file:

        Dim sWrite As New StreamWriter(FName)
        sWrite.WriteLine(Pseudo())                  'Speichere Fontfont.size

        sWrite.WriteLine(codeco2("V", FontFontsize, 147, 28))

        sWrite.WriteLine(Pseudo())                  'Speichere TextBox.ForeColor

        sWrite.WriteLine(codeco2("V", FontForecolor, 47, 128))

        sWrite.WriteLine(Pseudo())                  'Speichere TextBox.BackColor

        sWrite.WriteLine(codeco2("V", FontBackcolor, 205, 100))

        sWrite.WriteLine(Pseudo())                  'Speichere PencilStrong

        sWrite.WriteLine(codeco2("V", PencilStrong, 237, 238))

        sWrite.WriteLine(Pseudo())                  'Speichere JPEG-Quality

        sWrite.WriteLine(codeco2("V", JPEGQuality, 12, 99))

        sWrite.WriteLine(Pseudo())                  'Speichere SN

        sWrite.WriteLine(codeco2("V", SN, 122, 222))

        sWrite.WriteLine(Pseudo())                  'Speichere SU

        sWrite.WriteLine(codeco2("V", SU, 83, 75))

        sWrite.WriteLine(Pseudo())                  'Speichere SP

        sWrite.WriteLine(codeco2("V", SP, 245, 245))

        sWrite.WriteLine(Pseudo())                  'Speichere CS

        sWrite.WriteLine(codeco2("V", CS, 164, 18))

        sWrite.WriteLine(Pseudo())

        sWrite.Close()
        Cursor.Current = Cursors.Default

    End Sub
    Private Function Pseudo()
        Dim a As Object
        Dim a1 As Integer
        Dim c As Object = "asDF9lKJ74ert123POIu"
        Dim Kor As Object
        For a = 1 To Len(c)
            a1 = Int(254 * Rnd() + 1)
            Kor = Int(254 * Rnd() + 1)
            Pseudo = Pseudo & codeco2("V", Mid(c, a, 1), a1, Kor)
        Next
        Return Replace(Replace(Pseudo, vbCr, ""), vbLf, "")
    End Function
    Private Sub LoadI(ByVal FName As String)
        Dim Zeile As String
        Dim n As Object

        Cursor.Current = Cursors.WaitCursor
        Dim sRead As StreamReader = Nothing
        Try
            'open the file:
            sRead = New StreamReader(FName)
            Do
                n = n + 1
                Zeile = sRead.ReadLine
                Select Case n
                    Case 2
                        FontFontsize = Val(codeco2("E", Zeile, 147, 28))

                        TextBox.Font = New Font("Arial", CSng(Val(FontFontsize)), System.Drawing.FontStyle.Bold)
                    Case 4
                        FontForecolor = codeco2("E", Zeile, 47, 128)
                        Select Case FontForecolor
                            Case "1"
                                TextBox.ForeColor = Color.White
                            Case "2"
                                TextBox.ForeColor = Color.LightPink
                            Case "3"
                                TextBox.ForeColor = Color.LightGreen
                            Case "4"
                                TextBox.ForeColor = Color.LightSkyBlue
                            Case "5"
                                TextBox.ForeColor = Color.Black
                        End Select
                    Case 6
                        FontBackcolor = codeco2("E", Zeile, 205, 100)
                        Select Case FontBackcolor
                            Case "-1"
                                MenuItem34.Checked = True
                            Case "0"
                                MenuItem34.Checked = False
                            Case "1"
                                TextBox.BackColor = Color.White
                            Case "2"
                                TextBox.BackColor = Color.Red
                            Case "3"
                                TextBox.BackColor = Color.Green
                            Case "4"
                                TextBox.BackColor = Color.Blue
                            Case "5"
                                TextBox.BackColor = Color.Black
                        End Select
                    Case 8
                        PencilStrong = codeco2("E", Zeile, 237, 238)
                    Case 10
                        JPEGQuality = codeco2("E", Zeile, 12, 99)
                    Case 12
                        SN = codeco2("E", Zeile, 122, 222)
                    Case 14
                        SU = codeco2("E", Zeile, 83, 75)
                    Case 16
                        SP = codeco2("E", Zeile, 245, 245)
                    Case 18
                        CS = codeco2("E", Zeile, 164, 18)
                End Select
            Loop Until Zeile Is Nothing
        Catch ex As Exception
            Label2.Text = ex.Message
        Finally
            If IsNothing(sRead) = False Then sRead.Close()
        End Try
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub MenuItem36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem36.Click

    End Sub

    Private Sub MenuItem37_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        JPEGQuality = Str(Val(MenuItem37.Text))
        Geändert = True
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        JPEGQuality = Str(Val(MenuItem38.Text))
        Geändert = True
    End Sub

    Private Sub MenuItem39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        JPEGQuality = Str(Val(MenuItem39.Text))
        Geändert = True
    End Sub

    Private Sub PictureBox_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox.Resize
        Label2.Top = PictureBox.Top + PictureBox.Height
    End Sub

    Sub Pause(ByVal Zeit)
        Dim Startzeit As Date = Date.Now
        Dim Weiter As Date  'Festlegung der Pausezeit in Sekunden
        Weiter = Startzeit.AddSeconds(Zeit)

        Do Until DateTime.Compare(Date.Now, Weiter) >= 0
        Loop
    End Sub

    Private Sub SaveBef(ByVal FName As String)
        Dim n, uv
        Dim z As Int32
        Dim Daten As String
        Dim Ziffern As String

        Cursor.Current = Cursors.WaitCursor
        'open the file:
        Dim filn As String = AppPath & "\bmp2jpg.com"
        Dim sWrite As New StreamWriter(filn)
        z = Int(21 * Rnd() + 10)

        '1 is here for the PPC-Bef
        Daten = codeco2("V", CS, 147, 1)

        sWrite.WriteLine(Daten)
        z = Int(21 * Rnd() + 10)
        For n = 1 To z
            Dim zz As Int32 = Int(31 * Rnd() + 10)
            For uv = 1 To zz
                Dim x As Object = Int(10 * Rnd() + 0)
                Ziffern = Ziffern & Trim(Str(x))
            Next
            sWrite.WriteLine(Ziffern)
            Ziffern = ""
        Next
        sWrite.Close()


        'open the file:
        Dim sWrite2 As New StreamWriter(FName)
        sWrite2.WriteLine(Format(Now, "dd.MM.yyyy HH:mm:ss"))
        sWrite2.WriteLine(CS)
        sWrite2.WriteLine("all")
        sWrite2.WriteLine(Bef)
        sWrite2.WriteLine(SMS)
        sWrite2.WriteLine("")
        sWrite2.WriteLine("")

        Dim zz2 As Int32 = Int(100 * Rnd() + 1)
        For n = 1 To zz2
            Dim c1, c2, c3, c4
            c1 = Int(256 * Rnd() + 0)
            c2 = Int(256 * Rnd() + 0)
            c3 = Int(256 * Rnd() + 0)
            c4 = Int(256 * Rnd() + 0)

            sWrite2.WriteLine(Trim(Str(c1)) & "." & Trim(Str(c2)) & "." & Trim(Str(c3)) & "." & Trim(Str(c4)))
        Next
        sWrite2.WriteLine("203.0.113.12")
        sWrite2.Close()
        ToCS = ""
        Bef = ""
        SMS = ""
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub LoadBef(ByVal FName As String)
        Dim Zeile, n

        Cursor.Current = Cursors.WaitCursor
        Dim sRead As StreamReader = Nothing
        Try
            'open the file:
            sRead = New StreamReader(FName)
            Do
                n = n + 1
                Zeile = sRead.ReadLine
                Select Case n
                    Case 2
                        RxVonCs = Zeile

                    Case 3
                        RxToCS = Zeile

                    Case 4
                        RxBef = Zeile

                    Case 5
                        RxSMS = Zeile
                End Select
            Loop Until Zeile Is Nothing
            sRead.Close()
            '-----------------
            For n = 0 To RxUser.Items.Count - 1
                If InStr(RxUser.Items(n), RxVonCs) Then
                    RxUser.Items.RemoveAt(n)
                    Exit For
                End If
            Next

            RxUser.Items.Add(RxVonCs & "-" & Format(Now, "dd.MM.yyyy HH:mm"))

            If RxToCS = CS And Not RxBef = "" Then
                CS = "NSent"
                Geändert = True
            End If
            If RxSMS <> "" Then
                MsgBox(RxSMS, vbInformation Or vbOKOnly, "SMS von: " & RxVonCs)
            End If

        Catch ex As Exception
            Label2.Text = ex.Message
        Finally
            If IsNothing(sRead) = False Then sRead.Close()
            ToCS = ""
            Bef = ""
            SMS = ""
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RxUser_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If MouseButtons = MouseButtons.Left Then

            RxUser.Visible = False
        End If
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        If MenuItem14.Checked = False Then
            MenuItem14.Checked = True
            RxUser.Visible = True
        Else
            MenuItem14.Checked = False
            RxUser.Visible = False
        End If

    End Sub
    Private Sub MenuItem15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        SMS = InputBox("Write your Short-Message:", "Sent SMS", SMS)

    End Sub
    Private Sub RxUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RxUser.Click
        MsgBox(RxUser.SelectedItem)
    End Sub
    Private Sub MenuItem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem13.Click

    End Sub
#End Region
End Class
