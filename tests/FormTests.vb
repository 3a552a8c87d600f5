' The form's own jobs: start, Open, Add text, Pencil, the Font menu, Resize and Exit.
Public Class FormTests
    <Fact>
    Sub FirstStartAsksForTheCallsignAndKeepsIt()
        ' Two answers that differ are asked again; the callsign is kept for the next start.
        Station(Sub(Form) Assert.Equal("PPC-SSTV V1.5", Form.Text), "dl1abc", "DL1ABD", "dl1abc", "dl1abc")
        Assert.StartsWith("First running...: Enter your HAM-Radio Callsign:", Dialogs(0))
        Assert.StartsWith("Enter your Callsign: Repeat your HAM-Radio Callsign:", Dialogs(1))
        ' Four answers give four dialogs: the question and its repeat, asked twice because the two
        ' first answers differ, with no further message between them.
        Assert.Equal(4, Dialogs.Count)
        Assert.True(Ticking)
        ' Without Station the settings kept by the last run are used, so no question is asked, and
        ' the lower-case answer is kept in capitals.
        Run(Sub(Form) Assert.Equal("DL1ABC", CS))
        Assert.Empty(Dialogs)
        ' An empty answer ends the program.
        Station(Sub(Form)
                    ' Lets the queued close run before the form is checked.
                    Application.DoEvents()
                    Assert.True(Form.IsDisposed)
                End Sub, "")
        ' After the empty answer, the second dialog reports the problem just before the program
        ' ends.
        Assert.EndsWith("Problem...", Dialogs(1))
    End Sub

    <Fact>
    Sub OpenShowsAJpegAndAllowsSending()
        Station(Sub(Form)
                    Open(Form, Picture(Path.Combine(Beside, "open.jpeg"), 200, 100))
                    ' The picture keeps its own size, and sending becomes possible only once a
                    ' picture is loaded.
                    Assert.Equal(New Size(200, 100), Form.PictureBox.Image.Size)
                    Assert.True(Form.SaveMenuItem.Enabled)
                    File.WriteAllText(Path.Combine(Beside, "text.jpg"), "no picture")
                    ' A .jpg that holds text fails to load; the error is shown and sending is
                    ' switched off again.
                    Open(Form, Path.Combine(Beside, "text.jpg"))
                    Assert.StartsWith("Error: Failed to load file " & Path.Combine(Beside, "text.jpg"), Dialogs.Last())
                    Assert.False(Form.SaveMenuItem.Enabled)
                End Sub)
    End Sub

    <Fact>
    Sub AddTextDrawsTheTypedTextInTheChosenColoursAndSize()
        Station(Sub(Form)
                    Open(Form, Picture(Path.Combine(Beside, "text.jpg")))
                    Form.MenuItem11.PerformClick()  ' Size 30
                    Form.MenuItem22.PerformClick()  ' Forecolor Black
                    Form.MenuItem23.PerformClick()  ' Backcolor White
                    Dim Drawn = Write(Form, 20, 30, "Hello")
                    ' The background colour fills the box from the click point, and size 30 text
                    ' reaches row 60 somewhere in columns 20 to 79.
                    Assert.Equal(Color.White.ToArgb(), Drawn.GetPixel(20, 30).ToArgb())
                    Assert.True(Enumerable.Range(20, 60).Any(Function(X) Drawn.GetPixel(X, 60).ToArgb() = Color.Black.ToArgb()))
                    Form.MenuItem34.PerformClick()  ' Backcolor NONE
                    ' With no background colour, the click point keeps the picture's grey.
                    Assert.NotEqual(Color.White.ToArgb(), Write(Form, 20, 150, "Hello").GetPixel(20, 150).ToArgb())
                End Sub)
    End Sub

    ' A click on the picture, the text typed and Enter.
    Private Function Write(ByVal Form As MainForm, ByVal X As Integer, ByVal Y As Integer, ByVal Text As String) As Bitmap
        Mouse(Form, "Down", X, Y)
        Assert.True(Form.TextBox.Visible)
        Form.TextBox.Text = Text
        ' Marks the text as changed, as typing would, before Enter is pressed.
        Form.TextBox.Modified = True
        Handler(Form.TextBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        ' Lets queued work from the Enter key finish before the box and picture are checked.
        Application.DoEvents()
        Assert.False(Form.TextBox.Visible)
        Return Form.PictureBox.Image
    End Function

    <Fact>
    Sub PencilDrawsInTheForeColourAtTheChosenStrength()
        Station(Sub(Form)
                    Open(Form, Picture(Path.Combine(Beside, "pencil.jpg")))
                    Form.PencilMenuItem.PerformClick()
                    Form.MenuItem20.PerformClick()  ' Forecolor Green
                    Form.MenuItem33.PerformClick()  ' Pencil strong 10
                    Mouse(Form, "Down", 20, 50)
                    Mouse(Form, "Move", 120, 50)
                    Mouse(Form, "Up", 120, 50)
                    Dim Drawn As Bitmap = Form.PictureBox.Image
                    ' Strength 10 along y=50 colours y=54 but not y=57, and the Green menu item
                    ' draws LightGreen.
                    Assert.Equal(Color.LightGreen.ToArgb(), Drawn.GetPixel(70, 54).ToArgb())
                    Assert.NotEqual(Color.LightGreen.ToArgb(), Drawn.GetPixel(70, 57).ToArgb())
                End Sub)
    End Sub

    <Fact>
    Sub ResizeReLaysThePictureAndExitKeepsTheSettings()
        Station(Sub(Form)
                    Form.m_Resize.PerformClick()
                    ' Each Resize switches between two layouts: the picture is 13 pixels narrower
                    ' than the form, then 105.
                    Assert.Equal(Form.Width - 13, Form.PictureBox.Width)
                    Form.m_Resize.PerformClick()
                    Assert.Equal(Form.Width - 105, Form.PictureBox.Width)
                    Form.MenuItem11.PerformClick()  ' Size 30
                    ' Exit writes the settings, including text size 30, which the next Run reads
                    ' back.
                    Form.ExitMenuItem.PerformClick()
                    Assert.True(Form.IsDisposed)
                End Sub)
        ' The settings file is read by line number, so its filler lines must hold no line break.
        Run(Sub(Form) Assert.Equal({"30", Callsign}, {CStr(Form.TextBox.Font.Size), CS}))
    End Sub
End Class
