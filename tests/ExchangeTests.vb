' Picture exchange against the stand-in FTP server: Save as + TX, the timer, and the client's rules.
Public Class ExchangeTests
    <Fact>
    Sub SaveAsTxStampsSavesAndUploads()
        Station(Sub(Form)
                    Dim Folder = ServerFolder(Form)
                    ' An older picture already sits under the upload name, so the upload has to
                    ' move it aside first.
                    File.WriteAllText(Path.Combine(Folder, "I-Net-SSTV.jpg"), "old picture")
                    Open(Form, Picture(Path.Combine(Beside, "send.jpg")))
                    Dim Saved = Path.Combine(Beside, "sent.jpg")
                    Form.SaveFileDialog.FileName = Saved
                    Form.SaveMenuItem.PerformClick()
                    Assert.Equal("Upload Destination-File OK", Form.Label2.Text)
                    Using Stamped As New Bitmap(Saved)
                        ' The stamp on the saved copy: a dark pixel at (390,1), a red one at
                        ' (390,5) and at least one near-white pixel in the first 150 columns of
                        ' row 6.
                        Assert.True(Stamped.GetPixel(390, 1).GetBrightness() < 0.2)
                        Assert.True(Stamped.GetPixel(390, 5).R > 200 And Stamped.GetPixel(390, 5).G < 60)
                        Assert.True(Enumerable.Range(0, 150).Any(Function(X) Stamped.GetPixel(X, 6).GetBrightness() > 0.9))
                    End Using
                    ' The server copy matches the stamped file byte for byte, and the old picture
                    ' survives under a name matching SSTV*.jpg.
                    Assert.Equal(File.ReadAllBytes(Saved), File.ReadAllBytes(Path.Combine(Folder, "I-Net-SSTV.jpg")))
                    Assert.Equal("old picture", File.ReadAllText(Directory.GetFiles(Folder, "SSTV*.jpg").Single()))
                    Dim Marker = File.ReadAllLines(Path.Combine(Folder, "bmp2jpg.com"))
                    ' A picture's marker has an empty first line, which is what tells it apart
                    ' from a message marker; its last two lines name the sending station.
                    Assert.Equal({"", "[WWW-SSTV]", "From:=" & Callsign}, {Marker.First(), Marker(Marker.Length - 2), Marker.Last()})
                    ' Exactly the new picture, the moved old one and the marker: nothing else is
                    ' left on the server.
                    Assert.Equal(3, Directory.GetFiles(Folder).Length)
                    ' A server that refuses the login.
                    SP = "wrong"
                    ' With a password the server refuses, the upload fails and the error is shown
                    ' in a dialog rather than thrown.
                    Open(Form, Saved)
                    Form.SaveMenuItem.PerformClick()
                    Assert.StartsWith("ALNORA: www.galmera.example: Upload Error: ", Dialogs.Last())
                End Sub)
    End Sub

    <Fact>
    Sub TimerShowsEachNewPictureOnce()
        Station(Sub(Form)
                    Offer(ServerFolder(Form))
                    ' The first tick fetches the offered 120×90 picture and shows it, and it
                    ' copies the marker beside the program for later comparison.
                    Tick(Form)
                    Assert.Contains("Uploaded-Picture", Status)
                    Assert.Equal(New Size(120, 90), Form.PictureBox.Image.Size)
                    Assert.True(File.Exists(Path.Combine(Beside, "bmp2jpg.com")))
                    ' Nothing on the server has changed, so a second tick must not show the
                    ' picture again.
                    Tick(Form)
                    Assert.Contains("No new Picture", Status)
                    ' A server that can't be reached, then one that can.
                    SN = "127.0.0.2"
                    ' An address nothing listens on makes the tick report the error in the status
                    ' line instead of stopping the program.
                    Tick(Form)
                    Assert.StartsWith("Download Error = ", Status.Last())
                    SN = "localhost"
                    ' With the server back, the tick works again, and since the marker is
                    ' unchanged there is still no new picture.
                    Tick(Form)
                    Assert.Contains("No new Picture", Status)
                End Sub)
    End Sub

    <Fact>
    Sub TimerPlaysEachNewSoundOnce()
        Station(Sub(Form)
                    Offer(ServerFolder(Form))
                    ' The sound lies under the server root, outside the station's working folder.
                    Dim Sound = Path.Combine(FtpRoot, "assets", "multimedia", "Sound.wav")
                    Directory.CreateDirectory(Path.GetDirectoryName(Sound))
                    File.WriteAllText(Sound, "RIFF sound")
                    Tick(Form)
                    Assert.Equal("New Sound !", Status.Last())
                    Assert.Equal("RIFF sound", File.ReadAllText(Path.Combine(Beside, "Sound.wav")))
                    ' The same sound is fetched once only, and the second tick reports that
                    ' nothing is new.
                    Tick(Form)
                    Assert.Equal("No new Sound.", Status.Last())
                End Sub)
    End Sub

    <Fact>
    Sub TimerAnnouncesTheStationOnEvenMinutes()
        Station(Sub(Form)
                    Dim Folder = ServerFolder(Form)
                    Offer(Folder)
                    ' Waits for an even minute with at least four seconds left, e.g. from :31:20
                    ' to :32:00, or from :32:57 on to :34:00, so that the name built below has the
                    ' same minute as the file.
                    Do While Minute(Now) Mod 2 = 1 Or Second(Now) > 55
                        Threading.Thread.Sleep(1000)
                    Loop
                    Tick(Form)
                    Dim Name = Callsign & "_PPC " & Format(Now, "HH-mm_") & Format(Now, "dd-MM-yy") & ".inf"
                    Assert.True(File.Exists(Path.Combine(Folder, Name)))
                    ' The announcement is only uploaded and isn't kept beside the program.
                    Assert.False(File.Exists(Path.Combine(Beside, Name)))
                End Sub)
    End Sub

    <Fact>
    Sub ClientRules()
        Directory.CreateDirectory(Path.Combine(FtpRoot, "assets"))
        Dim Folder = "assets/rules-" & Guid.NewGuid().ToString("N")
        ' The leading "/" makes the folder count from the server root, inside assets.
        Dim Client As New clsFTP("localhost", "/" & Folder, "ppc", "sstv", 80)
        ' The first call logs in and makes the missing folder; the missing file's size comes back
        ' as "0".
        Assert.Equal("0", Client.GetFileSize("missing.jpg"))
        Assert.True(Directory.Exists(Path.Combine(FtpRoot, Folder)))
        ' A delete or rename of a missing file passes without an exception.
        Client.DeleteFile("missing.jpg")
        Client.RenameFile("missing.jpg", "other.jpg")
        ' A refused RETR throws, although the local file has already been created by then.
        Assert.Throws(Of IOException)(Sub() Client.DownloadFile("missing.jpg", Path.Combine(Beside, "missing.jpg"), False))
        ' An upload goes on from what the server holds, or starts over.
        Dim Local = Path.Combine(Beside, "resume.txt")
        File.WriteAllText(Local, "0123456789")
        File.WriteAllText(Path.Combine(FtpRoot, Folder, "resume.txt"), "0123")
        ' The backslash path still gives the remote name resume.txt; the 4 bytes held remotely
        ' become the offset, so only the rest is appended.
        Client.UploadFile(Beside & "\resume.txt", True)
        Assert.Equal("0123456789", File.ReadAllText(Path.Combine(FtpRoot, Folder, "resume.txt")))
        File.WriteAllText(Path.Combine(FtpRoot, Folder, "resume.txt"), "ABCDEFGHIJKLMNOP")
        ' Without resume, STOR replaces the longer 16-byte file with the 10 local bytes.
        Client.UploadFile(Local, False)
        Assert.Equal("0123456789", File.ReadAllText(Path.Combine(FtpRoot, Folder, "resume.txt")))
        Client.CloseConnection()
    End Sub
End Class
