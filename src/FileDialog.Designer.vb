Partial Class FileDialog
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Friend WithEvents ButAction As System.Windows.Forms.Button
	Friend WithEvents Button1 As System.Windows.Forms.Button
	Friend WithEvents FName As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents FilesMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents MSG As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents InputPanel1 As Microsoft.WindowsCE.Forms.InputPanel
    Friend WithEvents Files As System.Windows.Forms.ListView
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FileDialog))
        Me.Files = New System.Windows.Forms.ListView()
        Me.FilesMenu = New System.Windows.Forms.ContextMenu()
        Me.ImageList1 = New System.Windows.Forms.ImageList()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.InputPanel1 = New Microsoft.WindowsCE.Forms.InputPanel()
        Me.ButAction = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.FName = New System.Windows.Forms.TextBox()
        Me.MSG = New System.Windows.Forms.Label()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        '
        'Files
        '
        Me.Files.ContextMenu = Me.FilesMenu
        Me.Files.Enabled = CType(resources.GetObject("Files.Enabled"), Boolean)
        Me.Files.FullRowSelect = True
        Me.Files.Location = CType(resources.GetObject("Files.Location"), System.Drawing.Point)
        Me.Files.Size = CType(resources.GetObject("Files.Size"), System.Drawing.Size)
        Me.Files.SmallImageList = Me.ImageList1
        Me.Files.Text = resources.GetString("Files.Text")
        Me.Files.Visible = CType(resources.GetObject("Files.Visible"), Boolean)
        '
        'ImageList1
        '
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource1"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource2"), System.Drawing.Image))
        Me.ImageList1.Images.Add(CType(resources.GetObject("resource3"), System.Drawing.Image))
        Me.ImageList1.ImageSize = CType(resources.GetObject("ImageList1.ImageSize"), System.Drawing.Size)
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.MenuItem1)
        Me.MainMenu1.MenuItems.Add(Me.MenuItem2)
        '
        'MenuItem1
        '
        Me.MenuItem1.Enabled = CType(resources.GetObject("MenuItem1.Enabled"), Boolean)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem3)
        Me.MenuItem1.MenuItems.Add(Me.MenuItem4)
        Me.MenuItem1.Text = resources.GetString("MenuItem1.Text")
        '
        'MenuItem3
        '
        Me.MenuItem3.Enabled = CType(resources.GetObject("MenuItem3.Enabled"), Boolean)
        Me.MenuItem3.Text = resources.GetString("MenuItem3.Text")
        '
        'MenuItem4
        '
        Me.MenuItem4.Enabled = CType(resources.GetObject("MenuItem4.Enabled"), Boolean)
        Me.MenuItem4.Text = resources.GetString("MenuItem4.Text")
        '
        'ButAction
        '
        Me.ButAction.Enabled = CType(resources.GetObject("ButAction.Enabled"), Boolean)
        Me.ButAction.Font = CType(resources.GetObject("ButAction.Font"), System.Drawing.Font)
        Me.ButAction.Location = CType(resources.GetObject("ButAction.Location"), System.Drawing.Point)
        Me.ButAction.Size = CType(resources.GetObject("ButAction.Size"), System.Drawing.Size)
        Me.ButAction.Text = resources.GetString("ButAction.Text")
        Me.ButAction.Visible = CType(resources.GetObject("ButAction.Visible"), Boolean)
        '
        'Button1
        '
        Me.Button1.Enabled = CType(resources.GetObject("Button1.Enabled"), Boolean)
        Me.Button1.Font = CType(resources.GetObject("Button1.Font"), System.Drawing.Font)
        Me.Button1.Location = CType(resources.GetObject("Button1.Location"), System.Drawing.Point)
        Me.Button1.Size = CType(resources.GetObject("Button1.Size"), System.Drawing.Size)
        Me.Button1.Text = resources.GetString("Button1.Text")
        Me.Button1.Visible = CType(resources.GetObject("Button1.Visible"), Boolean)
        '
        'FName
        '
        Me.FName.Enabled = CType(resources.GetObject("FName.Enabled"), Boolean)
        Me.FName.Font = CType(resources.GetObject("FName.Font"), System.Drawing.Font)
        Me.FName.Location = CType(resources.GetObject("FName.Location"), System.Drawing.Point)
        Me.FName.MaxLength = CType(resources.GetObject("FName.MaxLength"), Integer)
        Me.FName.Multiline = CType(resources.GetObject("FName.Multiline"), Boolean)
        Me.FName.PasswordChar = CType(resources.GetObject("FName.PasswordChar"), Char)
        Me.FName.ScrollBars = CType(resources.GetObject("FName.ScrollBars"), System.Windows.Forms.ScrollBars)
        Me.FName.Size = CType(resources.GetObject("FName.Size"), System.Drawing.Size)
        Me.FName.Text = resources.GetString("FName.Text")
        Me.FName.TextAlign = CType(resources.GetObject("FName.TextAlign"), System.Windows.Forms.HorizontalAlignment)
        Me.FName.Visible = CType(resources.GetObject("FName.Visible"), Boolean)
        Me.FName.WordWrap = CType(resources.GetObject("FName.WordWrap"), Boolean)
        '
        'MSG
        '
        Me.MSG.Enabled = CType(resources.GetObject("MSG.Enabled"), Boolean)
        Me.MSG.Font = CType(resources.GetObject("MSG.Font"), System.Drawing.Font)
        Me.MSG.Location = CType(resources.GetObject("MSG.Location"), System.Drawing.Point)
        Me.MSG.Size = CType(resources.GetObject("MSG.Size"), System.Drawing.Size)
        Me.MSG.Text = resources.GetString("MSG.Text")
        Me.MSG.TextAlign = CType(resources.GetObject("MSG.TextAlign"), System.Drawing.ContentAlignment)
        Me.MSG.Visible = CType(resources.GetObject("MSG.Visible"), Boolean)
        '
        'MenuItem2
        '
        Me.MenuItem2.Enabled = CType(resources.GetObject("MenuItem2.Enabled"), Boolean)
        Me.MenuItem2.MenuItems.Add(Me.MenuItem5)
        Me.MenuItem2.Text = resources.GetString("MenuItem2.Text")
        '
        'MenuItem5
        '
        Me.MenuItem5.Enabled = CType(resources.GetObject("MenuItem5.Enabled"), Boolean)
        Me.MenuItem5.Text = resources.GetString("MenuItem5.Text")
        '
        'FileDialog
        '
        Me.ClientSize = CType(resources.GetObject("$this.ClientSize"), System.Drawing.Size)
        Me.ControlBox = False
        Me.Controls.Add(Me.MSG)
        Me.Controls.Add(Me.FName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButAction)
        Me.Controls.Add(Me.Files)
        Me.Enabled = CType(resources.GetObject("$this.Enabled"), Boolean)
        Me.Font = CType(resources.GetObject("$this.Font"), System.Drawing.Font)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = CType(resources.GetObject("$this.Location"), System.Drawing.Point)
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.Text = resources.GetString("$this.Text")
        Me.Visible = CType(resources.GetObject("$this.Visible"), Boolean)

    End Sub
End Class
