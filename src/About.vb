' Shows an about dialog: on load it writes the program name and assembly version into a label, and
' each button or menu choice closes it with an OK or Cancel result. Three matching paint handlers
' give the form and both panels a raised look with light top and left edges and dark right and
' bottom edges. One menu item opens a registration help page.
Imports Microsoft.WindowsCE.Forms

Partial Public Class About

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Draws a one-pixel bevel inset by one pixel. For a 100x50 panel, the light lines run along
    ''' x=1 and y=1 and the dark ones along x=98 and y=48. One pen is recolored rather than
    ''' recreated, then disposed.
    ''' </summary>
    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        Dim g As Graphics = e.Graphics
        Dim newpen As New Pen(Drawing.Color.Black)
        newpen.Color = Drawing.Color.AliceBlue
        g.DrawLine(newpen, 1, Panel1.Height - 2, 1, 1)
        g.DrawLine(newpen, 1, 1, Panel1.Width - 2, 1)
        newpen.Color = Drawing.Color.SteelBlue
        g.DrawLine(newpen, Panel1.Width - 2, 1, Panel1.Width - 2, Panel1.Height - 2)
        g.DrawLine(newpen, Panel1.Width - 2, Panel1.Height - 2, 1, Panel1.Height - 2)
        newpen.Dispose()
    End Sub

    Private Sub About_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the major and minor version parts are shown, so version 2.5.x.x becomes "V2.5".
        Label1.Text = "BrisaVex " & game.ProgName & " V" & Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major.ToString & "." & Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor.ToString
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Setting DialogResult ends a modal ShowDialog call and returns this value to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Draws the same bevel, measured from the form's own size.
    ''' </summary>
    Private Sub About_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim g As Graphics = e.Graphics
        Dim newpen As New Pen(Drawing.Color.Black)
        newpen.Color = Drawing.Color.AliceBlue
        g.DrawLine(newpen, 1, Me.Height - 2, 1, 1)
        g.DrawLine(newpen, 1, 1, Me.Width - 2, 1)
        newpen.Color = Drawing.Color.SteelBlue
        g.DrawLine(newpen, Me.Width - 2, 1, Me.Width - 2, Me.Height - 2)
        g.DrawLine(newpen, Me.Width - 2, Me.Height - 2, 1, Me.Height - 2)
        newpen.Dispose()
    End Sub

    Private Sub Panel2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        Dim g As Graphics = e.Graphics
        Dim newpen As New Pen(Drawing.Color.Black)
        newpen.Color = Drawing.Color.AliceBlue
        g.DrawLine(newpen, 1, Panel2.Height - 2, 1, 1)
        g.DrawLine(newpen, 1, 1, Panel2.Width - 2, 1)
        newpen.Color = Drawing.Color.SteelBlue
        g.DrawLine(newpen, Panel2.Width - 2, 1, Panel2.Width - 2, Panel2.Height - 2)
        g.DrawLine(newpen, Panel2.Width - 2, Panel2.Height - 2, 1, Panel2.Height - 2)
        newpen.Dispose()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' The menu items mirror the buttons: this one returns OK and the next returns Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' Builds a file URL to the help folder under apppath and passes it to runie.
        runie("file://" & apppath() & "\help\Register.htm")
    End Sub
End Class
