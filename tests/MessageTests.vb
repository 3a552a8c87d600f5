' Short messages and the list of stations heard, passed with the timer through the stand-in FTP server.
Public Class MessageTests
    <Fact>
    Sub SmsReachesTheOtherStations()
        ' Declared outside the lambda so that the server folder is still known after the station
        ' has closed.
        Dim Folder As String = Nothing
        Station(Sub(Form)
                    Folder = ServerFolder(Form)
                    Offer(Folder)
                    ' Opens the message dialog, which is answered with the third text; the next
                    ' tick then uploads the message.
                    Form.MenuItem15.PerformClick()
                    Tick(Form)
                End Sub, Callsign, Callsign, "Hello all")
        Assert.EndsWith("Sent SMS: Write your Short-Message:", Dialogs(2))
        ' After the timestamp line: sender, "all" as the addressee, an empty command, and the
        ' text.
        Assert.Equal({Callsign, "all", "", "Hello all"}, File.ReadAllLines(Path.Combine(Folder, "Service.exe")).Skip(1).Take(4))
        ' A second station under another callsign reads the message on its first tick, lists the
        ' sender and shows the text in a dialog.
        Station(Sub(Form)
                    Tick(Form)
                    Assert.StartsWith(Callsign & "-", Form.RxUser.Items(0))
                End Sub, "DL2XYZ", "DL2XYZ")
        Assert.Equal("SMS von: " & Callsign & ": Hello all", Dialogs.Last())
    End Sub

    <Fact>
    Sub UserListGainsEachSenderOnceWithTheTimeLastHeard()
        Station(Sub(Form)
                    Dim Folder = ServerFolder(Form)
                    Offer(Folder)
                    ' The first sender is heard twice: it keeps a single entry, moves behind the
                    ' other sender and carries the time it was last heard.
                    For Each Sender In {"DL3AAA", "DL4BBB", "DL3AAA"}
                        Message(Folder, Sender, "all", "QRT", "")
                        Tick(Form)
                    Next
                    Assert.Equal({"DL4BBB", "DL3AAA-" & Format(Now, "dd.MM.yyyy HH:mm")}, {Form.RxUser.Items(0).Split("-"c)(0), Form.RxUser.Items(1)})
                    Assert.Equal(2, Form.RxUser.Items.Count)
                    Assert.Equal(Callsign, CS)
                    ' Messages to "all" leave the callsign as it is and open no dialog beyond the
                    ' two start questions.
                    Assert.Empty(Dialogs.Skip(2))
                    Form.MenuItem14.PerformClick()
                    Assert.True(Form.RxUser.Visible)
                    Form.RxUser.SelectedIndex = 1
                    ' A click on an entry shows that entry in a dialog.
                    Handler(Form.RxUser, "OnClick", EventArgs.Empty)
                    Application.DoEvents()
                    Assert.Contains(": DL3AAA-" & Format(Now, "dd.MM.yyyy"), Dialogs.Last())
                    Form.MenuItem14.PerformClick()
                    Assert.False(Form.RxUser.Visible)
                End Sub)
    End Sub

    <Fact>
    Sub ACommandToThisStationStopsItsSending()
        Station(Sub(Form)
                    Dim Folder = ServerFolder(Form)
                    Offer(Folder)
                    ' A QRT addressed to this station changes the kept callsign to "NSent".
                    Message(Folder, "DL5CCC", Callsign, "QRT", "")
                    Tick(Form)
                    Assert.Equal("NSent", CS)
                    Open(Form, Picture(Path.Combine(Beside, "send.jpg")))
                    Form.SaveFileDialog.FileName = Path.Combine(Beside, "unsent.jpg")
                    Form.SaveMenuItem.PerformClick()
                    ' From then on Save as + TX writes no file and uploads nothing, so only the
                    ' offered picture stays on the server.
                    Assert.False(File.Exists(Form.SaveFileDialog.FileName))
                    Assert.Single(Directory.GetFiles(Folder, "*.jpg"))
                End Sub)
    End Sub
End Class
