Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Runs MainForm as a user does: each dialog that it opens is answered with OK, a text box in it with
' the next of the given texts. What the dialogs and the status line said is kept.
Module Driver
    Public Const FtpRoot As String = "/tmp/ppc-sstv-ftp"
    Public ReadOnly Beside As String = Path.GetDirectoryName(New Uri(GetType(MainForm).Assembly.CodeBase).LocalPath)
    Public Const Callsign As String = "DL1ABC"
    Public Ticking As Boolean
    Public Dialogs As New List(Of String)
    Public Status As New List(Of String)
    Private Answers As Queue(Of String)
    Private WithEvents Clock As Timer
    Private Waited As Integer   ' Mono's file dialog fills its list on a thread of its own: an answer waits for it

    ' A station started on the shipped settings: Texts answer the first start's questions, else Callsign does.
    Public Sub Station(ByVal Job As Action(Of MainForm), ParamArray Texts() As String)
        File.Copy(Path.Combine(Beside, "PPC.default"), Path.Combine(Beside, "PPC.exe"), True)
        Run(Job, If(Texts.Length > 0, Texts, {Callsign, Callsign}))
    End Sub

    ' Starts the program as a new process would (Module1 empty) and hands its form to Job.
    Public Sub Run(ByVal Job As Action(Of MainForm), ParamArray Texts() As String)
        For Each Field In GetType(MainForm).Assembly.GetType("FTP3.Module1").GetFields(BindingFlags.Static Or BindingFlags.NonPublic)
            If Not Field.IsLiteral Then Field.SetValue(Nothing, Nothing)
        Next
        ' VB's Rnd too, whose first numbers SaveI's filler lines are made of.
        GetType(CompilerServices.ProjectData).GetField("m_oProject", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        Answers = New Queue(Of String)(Texts)
        Dialogs.Clear()
        Status.Clear()
        Clock = New Timer With {.Interval = 50, .Enabled = True}
        Dim Form As New MainForm
        Try
            AddHandler Form.Label2.TextChanged, Sub() Status.Add(Form.Label2.Text)
            Form.Show()
            Ticking = Form.Timer1.Enabled
            Form.Timer1.Enabled = False
            Job(Form)
        Finally
            ' Save as + TX starts the timer again, and a closed form doesn't stop it.
            Form.Timer1.Dispose()
            If Not Form.IsDisposed Then Form.Close()
            Clock.Dispose()
        End Try
    End Sub

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim Dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(Open) Open.Modal)
        If Dialog Is Nothing Then Return
        Waited += 1
        If Waited < 10 Then Return
        Waited = 0
        Dim Message = Dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dialogs.Add(Dialog.Text & ": " & String.Join(" ", Dialog.Controls.OfType(Of Label).Select(Function(Label) Label.Text)) &
                    If(Message Is Nothing, "", Message.GetValue(Dialog)))
        For Each Entry In Dialog.Controls.OfType(Of TextBox)()
            Entry.Text = Answers.Dequeue()
        Next
        ' Pressed once this tick is over, so that a question that the press opens is answered too.
        Dialog.BeginInvoke(New MethodInvoker(AddressOf Dialog.AcceptButton.PerformClick))
    End Sub

    ' What the 10-second timer does.
    Public Sub Tick(ByVal Form As MainForm)
        Status.Clear()
        Handler(Form, "Timer1_Tick", Form.Timer1, EventArgs.Empty)
    End Sub

    Public Sub Handler(ByVal Target As Object, ByVal Name As String, ParamArray Arguments() As Object)
        Target.GetType().GetMethod(Name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, Arguments)
    End Sub

    Public Sub Mouse(ByVal Form As MainForm, ByVal What As String, ByVal X As Integer, ByVal Y As Integer)
        GetType(Control).GetMethod("OnMouse" & What, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form.PictureBox, {New MouseEventArgs(MouseButtons.Left, 1, X, Y, 0)})
    End Sub

    ' A grey JPEG, opened through File > Open...
    Public Function Picture(ByVal FileName As String, Optional ByVal Width As Integer = 400, Optional ByVal Height As Integer = 300) As String
        Using Grey As New Bitmap(Width, Height), G = Graphics.FromImage(Grey)
            G.Clear(Color.Gray)
            Grey.Save(FileName, Imaging.ImageFormat.Jpeg)
        End Using
        Return FileName
    End Function

    Public Sub Open(ByVal Form As MainForm, ByVal FileName As String)
        Form.OpenFileDialog.FileName = FileName
        Form.OpenMenuItem.PerformClick()
    End Sub

    ' The folder that the program works in on the stand-in server, emptied; the program makes it at its first connection.
    Public Function ServerFolder(ByVal Form As MainForm) As String
        If Not Directory.EnumerateDirectories(FtpRoot).Any(Function(Folder) Path.GetFileName(Folder) <> "assets") Then Tick(Form)
        Dim Found = Directory.GetDirectories(FtpRoot).Single(Function(Folder) Path.GetFileName(Folder) <> "assets")
        For Each Name In Directory.GetFiles(Found)
            File.Delete(Name)
        Next
        Return Found
    End Function

    ' A picture on the server as another station leaves it: the picture and its marker.
    Public Sub Offer(ByVal Folder As String)
        Picture(Path.Combine(Folder, "I-Net-SSTV.jpg"), 120, 90)
        Mark(Folder, "")
    End Sub

    ' A short message as SaveBef leaves it: the message file and a marker that begins with the sender.
    Public Sub Message(ByVal Folder As String, ByVal Sender As String, ByVal ToCallsign As String, ByVal Command As String, ByVal Text As String)
        File.WriteAllLines(Path.Combine(Folder, "Service.exe"), {Format(Now, "dd.MM.yyyy HH:mm:ss"), Sender, ToCallsign, Command, Text})
        Mark(Folder, Sender)
    End Sub

    Private Marks As Integer

    ' The marker bmp2jpg.com, of a new size each time.
    Private Sub Mark(ByVal Folder As String, ByVal FirstLine As String)
        Marks += 1
        File.WriteAllText(Path.Combine(Folder, "bmp2jpg.com"), FirstLine & vbCrLf & StrDup(Marks, "7") & vbCrLf & "[WWW-SSTV]" & vbCrLf & "From:=DL9OTH" & vbCrLf)
    End Sub
End Module
