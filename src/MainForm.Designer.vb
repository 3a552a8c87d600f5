Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    Public Sub New()
        MyBase.New()

        '-- Der folgende Aufruf ist für den Windows Form-Designer.
        InitializeComponent()
    End Sub

    ' Die Dispose-Methode überschreibt die von der Basisklasse und führt eine 
    ' Bereinigung aus, bevor das Objekt in die Freispeicherliste gelangt
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    '-- Für den Windows Form-Designer ist die folgende Deklaration erforderlich.
    '-- Sie kann mithilfe des Windows Form-Designers geändert werden.
    '-- Verwenden Sie hierfür nicht den Code-Editor.
    Friend WithEvents FileMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents ToolsMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents AddTextMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents PencilMenuItem As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents m_Resize As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem39 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents RxUser As System.Windows.Forms.ListBox
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.TextBox = New System.Windows.Forms.TextBox
        Me.PictureBox = New System.Windows.Forms.PictureBox
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.FileMenuItem = New System.Windows.Forms.MenuItem
        Me.OpenMenuItem = New System.Windows.Forms.MenuItem
        Me.SaveMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.ExitMenuItem = New System.Windows.Forms.MenuItem
        Me.ToolsMenuItem = New System.Windows.Forms.MenuItem
        Me.AddTextMenuItem = New System.Windows.Forms.MenuItem
        Me.PencilMenuItem = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.m_Resize = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.MenuItem34 = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MenuItem30 = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.MenuItem33 = New System.Windows.Forms.MenuItem
        Me.MenuItem35 = New System.Windows.Forms.MenuItem
        Me.MenuItem36 = New System.Windows.Forms.MenuItem
        Me.MenuItem37 = New System.Windows.Forms.MenuItem
        Me.MenuItem38 = New System.Windows.Forms.MenuItem
        Me.MenuItem39 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.Label2 = New System.Windows.Forms.Label
        Me.RxUser = New System.Windows.Forms.ListBox
        '
        'TextBox
        '
        Me.TextBox.BackColor = System.Drawing.Color.Red
        Me.TextBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.TextBox.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox.Location = New System.Drawing.Point(8, 144)
        Me.TextBox.Size = New System.Drawing.Size(224, 31)
        Me.TextBox.Text = "TextBox"
        Me.TextBox.Visible = False
        '
        'PictureBox
        '
        Me.PictureBox.Image = CType(resources.GetObject("PictureBox.Image"), System.Drawing.Image)
        Me.PictureBox.Size = New System.Drawing.Size(240, 192)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.FileMenuItem)
        Me.MainMenu1.MenuItems.Add(Me.ToolsMenuItem)
        '
        'FileMenuItem
        '
        Me.FileMenuItem.MenuItems.Add(Me.OpenMenuItem)
        Me.FileMenuItem.MenuItems.Add(Me.SaveMenuItem)
        Me.FileMenuItem.MenuItems.Add(Me.MenuItem4)
        Me.FileMenuItem.MenuItems.Add(Me.ExitMenuItem)
        Me.FileMenuItem.Text = "File"
        '
        'OpenMenuItem
        '
        Me.OpenMenuItem.Text = "Open..."
        '
        'SaveMenuItem
        '
        Me.SaveMenuItem.Enabled = False
        Me.SaveMenuItem.Text = "Save as + TX..."
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "-"
        '
        'ExitMenuItem
        '
        Me.ExitMenuItem.Text = "Exit"
        '
        'ToolsMenuItem
        '
        Me.ToolsMenuItem.MenuItems.Add(Me.AddTextMenuItem)
        Me.ToolsMenuItem.MenuItems.Add(Me.PencilMenuItem)
        Me.ToolsMenuItem.MenuItems.Add(Me.MenuItem3)
        Me.ToolsMenuItem.MenuItems.Add(Me.m_Resize)
        Me.ToolsMenuItem.MenuItems.Add(Me.MenuItem6)
        Me.ToolsMenuItem.MenuItems.Add(Me.MenuItem1)
        Me.ToolsMenuItem.MenuItems.Add(Me.MenuItem14)
        Me.ToolsMenuItem.MenuItems.Add(Me.MenuItem15)
        Me.ToolsMenuItem.Text = "Tools"
        '
        'AddTextMenuItem
        '
        Me.AddTextMenuItem.Checked = True
        Me.AddTextMenuItem.Text = "Add text"
        '
        'PencilMenuItem
        '
        Me.PencilMenuItem.Text = "Pencil"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "-"
        '
        'm_Resize
        '
        Me.m_Resize.Checked = True
        Me.m_Resize.Text = "Resize"
        '
        'MenuItem6
        '
        Me.MenuItem6.MenuItems.Add(Me.MenuItem7)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem12)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem13)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem28)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem29)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem35)
        Me.MenuItem6.MenuItems.Add(Me.MenuItem36)
        Me.MenuItem6.Text = "Font"
        '
        'MenuItem7
        '
        Me.MenuItem7.MenuItems.Add(Me.MenuItem8)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem9)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem10)
        Me.MenuItem7.MenuItems.Add(Me.MenuItem11)
        Me.MenuItem7.Text = "Size"
        '
        'MenuItem8
        '
        Me.MenuItem8.Text = "14"
        '
        'MenuItem9
        '
        Me.MenuItem9.Text = "16"
        '
        'MenuItem10
        '
        Me.MenuItem10.Text = "20"
        '
        'MenuItem11
        '
        Me.MenuItem11.Text = "30"
        '
        'MenuItem12
        '
        Me.MenuItem12.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem12.MenuItems.Add(Me.MenuItem19)
        Me.MenuItem12.MenuItems.Add(Me.MenuItem20)
        Me.MenuItem12.MenuItems.Add(Me.MenuItem21)
        Me.MenuItem12.MenuItems.Add(Me.MenuItem22)
        Me.MenuItem12.Text = "Forecolor"
        '
        'MenuItem5
        '
        Me.MenuItem5.Text = "White"
        '
        'MenuItem19
        '
        Me.MenuItem19.Text = "Pink"
        '
        'MenuItem20
        '
        Me.MenuItem20.Text = "Green"
        '
        'MenuItem21
        '
        Me.MenuItem21.Text = "Blue"
        '
        'MenuItem22
        '
        Me.MenuItem22.Text = "Black"
        '
        'MenuItem13
        '
        Me.MenuItem13.MenuItems.Add(Me.MenuItem34)
        Me.MenuItem13.MenuItems.Add(Me.MenuItem23)
        Me.MenuItem13.MenuItems.Add(Me.MenuItem24)
        Me.MenuItem13.MenuItems.Add(Me.MenuItem25)
        Me.MenuItem13.MenuItems.Add(Me.MenuItem26)
        Me.MenuItem13.MenuItems.Add(Me.MenuItem27)
        Me.MenuItem13.Text = "Backcolor"
        '
        'MenuItem34
        '
        Me.MenuItem34.Text = "NONE"
        '
        'MenuItem23
        '
        Me.MenuItem23.Text = "White"
        '
        'MenuItem24
        '
        Me.MenuItem24.Text = "Red"
        '
        'MenuItem25
        '
        Me.MenuItem25.Text = "Green"
        '
        'MenuItem26
        '
        Me.MenuItem26.Text = "Blue"
        '
        'MenuItem27
        '
        Me.MenuItem27.Text = "Black"
        '
        'MenuItem28
        '
        Me.MenuItem28.Text = "-"
        '
        'MenuItem29
        '
        Me.MenuItem29.MenuItems.Add(Me.MenuItem30)
        Me.MenuItem29.MenuItems.Add(Me.MenuItem31)
        Me.MenuItem29.MenuItems.Add(Me.MenuItem32)
        Me.MenuItem29.MenuItems.Add(Me.MenuItem33)
        Me.MenuItem29.Text = "Pencil strong"
        '
        'MenuItem30
        '
        Me.MenuItem30.Text = "1"
        '
        'MenuItem31
        '
        Me.MenuItem31.Text = "3"
        '
        'MenuItem32
        '
        Me.MenuItem32.Text = "6"
        '
        'MenuItem33
        '
        Me.MenuItem33.Text = "10"
        '
        'MenuItem35
        '
        Me.MenuItem35.Text = "-"
        '
        'MenuItem36
        '
        Me.MenuItem36.MenuItems.Add(Me.MenuItem37)
        Me.MenuItem36.MenuItems.Add(Me.MenuItem38)
        Me.MenuItem36.MenuItems.Add(Me.MenuItem39)
        Me.MenuItem36.Text = "JPEG-Quality"
        '
        'MenuItem37
        '
        Me.MenuItem37.Text = "50%"
        '
        'MenuItem38
        '
        Me.MenuItem38.Text = "85%"
        '
        'MenuItem39
        '
        Me.MenuItem39.Text = "100%"
        '
        'MenuItem1
        '
        Me.MenuItem1.Text = "-"
        '
        'MenuItem14
        '
        Me.MenuItem14.Text = "User"
        '
        'MenuItem15
        '
        Me.MenuItem15.Text = "SMS"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "0-NewPic"
        Me.OpenFileDialog.Filter = "PPC-SSTV files (*.JPG, *.JPEG)|*.jpg;*.jpeg"
        Me.OpenFileDialog.InitialDirectory = "\My Documents\My Pictures"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.FileName = "0-NewPic"
        Me.SaveFileDialog.Filter = "PPC-SSTV files (*.JPG, *.JPEG)|*.jpg"
        Me.SaveFileDialog.InitialDirectory = "\My Documents\My Pictures"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular)
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(0, 256)
        Me.Label2.Size = New System.Drawing.Size(240, 14)
        Me.Label2.Text = "alnora@galmera.example - www.galmera.example"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RxUser
        '
        Me.RxUser.Location = New System.Drawing.Point(32, 16)
        Me.RxUser.Size = New System.Drawing.Size(176, 158)
        Me.RxUser.Visible = False
        '
        'MainForm
        '
        Me.ControlBox = False
        Me.Controls.Add(Me.RxUser)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox)
        Me.Controls.Add(Me.PictureBox)
        Me.Menu = Me.MainMenu1
        Me.Text = "PPC-SSTV"

    End Sub

End Class
