Option Strict Off
Option Explicit On
Partial Class PictureLoader
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(PictureLoader))
        Me.FName = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ButAction = New System.Windows.Forms.Button
        Me.Files = New System.Windows.Forms.ListView
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel
        Me.ImageList1 = New System.Windows.Forms.ImageList
        Me.FilesMenu = New System.Windows.Forms.ContextMenu
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        '
        'FName
        '
        Me.FName.Location = New System.Drawing.Point(109, 4)
        Me.FName.Size = New System.Drawing.Size(130, 22)
        Me.FName.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(177, 156)
        Me.Button1.Size = New System.Drawing.Size(56, 24)
        Me.Button1.Text = "Cancel"
        '
        'ButAction
        '
        Me.ButAction.Location = New System.Drawing.Point(113, 156)
        Me.ButAction.Size = New System.Drawing.Size(56, 24)
        Me.ButAction.Text = "Load"
        '
        'Files
        '
        Me.Files.FullRowSelect = True
        Me.Files.Location = New System.Drawing.Point(1, 4)
        Me.Files.Size = New System.Drawing.Size(104, 176)
        '
        'ImageList1
        '
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        '
        'MenuItem1
        '
        Me.MenuItem1.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem1.Text = "File"
        '
        'MenuItem3
        '
        Me.MenuItem3.Text = "OK"
        '
        'MenuItem4
        '
        Me.MenuItem4.Text = "Cancel"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(116, 32)
        Me.PictureBox1.Size = New System.Drawing.Size(120, 120)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureLoader
        '
        Me.ClientSize = New System.Drawing.Size(234, 270)
        Me.ControlBox = False
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.FName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButAction)
        Me.Controls.Add(Me.Files)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = "PictureLoader"

    End Sub
    Friend WithEvents FName As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents FilesMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents Files As System.Windows.Forms.ListView
    Friend WithEvents ButAction As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
#End Region
End Class
