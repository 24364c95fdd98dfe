' Provides a 240 by 270 drawing surface whose picture lives in an off-screen bitmap: shape, text
' and image calls draw into that bitmap through bmg, and OnPaint or BlitScreen copy it onto the
' control through a Graphics made once in the constructor. The pen, brush, text and background
' colors and the current font are set through properties and used by the drawing calls that
' follow, until Reset restores defaults. When UpdateAuto is 1, each drawing call invalidates the
' control at once; otherwise the caller batches its drawing and then calls BlitScreen. Labels,
' text boxes, buttons and images sit in index-addressed slot arrays that grow on demand. Mouse
' presses are counted for polling and also raised as MDown.
Option Strict On
Public Class PPCForm
    Inherits System.Windows.Forms.Control
    ''' <summary>
    ''' These drawing objects are made once and reused; the color properties and Reset change their
    ''' Color in place rather than replacing them.
    ''' </summary>
    Private BrushText As System.Drawing.SolidBrush
    Private BGBrush As System.Drawing.SolidBrush
    Private penBrush As System.Drawing.SolidBrush
    Private penRect As System.Drawing.Pen
    Private fnt As System.Drawing.Font
#Region "Classes"
    ''' <summary>
    ''' Holds one bitmap, the source rectangle cut from it, the target rectangle it is scaled into,
    ''' and image attributes that may carry a transparent color key. imageloaded is 1 only while img
    ''' holds a bitmap that loaded without error.
    ''' </summary>
    Class ZeusImage
        Public imageloaded As Integer = 0
        Public srcX As Integer = 0
        Public srcY As Integer = 0
        Public srcH As Integer = 32
        Public srcW As Integer = 32
        Public ia As New Imaging.ImageAttributes
        Public targrect As New Rectangle
        Public img As Bitmap
        Public Visible As Boolean = False
        ''' <summary>
        ''' targrect is a structure field, so these properties write its members in place;
        ''' DrawBitmap writes targrect.X and Y directly with the same effect.
        ''' </summary>
        Public Property targX() As Integer
            Get
                Return targrect.X
            End Get
            Set(ByVal ValueX As Integer)
                targrect.X = ValueX
            End Set
        End Property
        Public Property targY() As Integer
            Get
                Return targrect.Y
            End Get
            Set(ByVal ValueY As Integer)
                targrect.Y = ValueY
            End Set
        End Property
        Public Property targWidth() As Integer
            Get
                Return targrect.Width
            End Get
            Set(ByVal Value As Integer)
                targrect.Width = Value
            End Set
        End Property
        Public Property targHeight() As Integer
            Get
                Return targrect.Height
            End Get
            Set(ByVal Value As Integer)
                targrect.Height = Value
            End Set
        End Property

        ''' <summary>
        ''' tfile is appended directly to the result of apppath, with no separator added between
        ''' them.
        ''' </summary>
        Public Sub LoadBitmap(ByVal tfile As String)
            Try
                Dim tpath As String = apppath()
                ' The previous bitmap is disposed before it is replaced. If the new load then
                ' fails, img still refers to the disposed bitmap, but imageloaded 0 keeps
                ' DrawBitmap from using it.
                If imageloaded = 1 Then
                    img.Dispose()
                End If
                img = New Bitmap(tpath & tfile)
            Catch ex As System.Exception
                ' On any failure the slot is marked unloaded and its source size becomes 0 by 0.
                imageloaded = 0
                srcW = 0
                srcH = 0
                Exit Sub
            End Try
            ' On success the source covers the whole image, so a 64 by 48 file gives srcW 64 and
            ' srcH 48; the AddBitmap overloads may overwrite these afterwards.
            srcW = img.Width
            srcH = img.Height
            imageloaded = 1
        End Sub
    End Class
#End Region
    ''' <summary>
    ''' These hold the current colors; each color property also copies its value into the matching
    ''' brush or pen.
    ''' </summary>
    Private mFormBGColor As New Color
    Private mFormTextColor As New Color
    Private mFormPenColor As New Color
    Private mFormBrushColor As New Color
    ''' <summary>
    ''' Only the exact value 1 makes drawing calls invalidate; any other value leaves the screen
    ''' unchanged until BlitScreen or a repaint.
    ''' </summary>
    Private mAutoUpdate As Integer = 1
    Public Event MDown(ByVal mouseX As Integer, ByVal mouseY As Integer)
    ''' <summary>
    ''' Each kind of item uses a pair of arrays: the objects, and a parallel flag array where 1
    ''' marks a created slot. An upper bound of 10 gives 11 slots, 0 to 10, before any growth, and
    ''' the Add methods resize both arrays of a pair together so they stay the same length.
    ''' </summary>
    Public ZeusLabelArray(10) As Label
    Public ZeusLabels(10) As Integer
    Public ZeusButtonArray(10) As ZeusButton
    Public ZeusButtons(10) As Integer
    Public ZeusTextBoxArray(10) As TextBox
    Public ZeusTextBoxes(10) As Integer
    Public ZeusImageArray(10) As ZeusImage
    Public ZeusImages(10) As Integer
    ''' <summary>
    ''' Indexed by SetFont's tStyle, 0 to 4.
    ''' </summary>
    Private fts() As FontStyle = {FontStyle.Regular, FontStyle.Bold, FontStyle.Italic, FontStyle.Strikeout, FontStyle.Underline}
    ''' <summary>
    ''' bm is a field initializer, so it already exists when bmg is made from it below. The buffer
    ''' is cleared to white to match BackColor, and the 240 by 270 size matches the bitmap and the
    ''' hard-coded full-screen clears.
    ''' </summary>
    Public Sub New()
        Me.Location = New Point(0, 0)
        Me.Size = New Size(240, 270)
        Me.BackColor = Color.White
        ' tg is made once here and reused by OnPaint and both BlitScreen calls.
        tg = Me.CreateGraphics
        Me.fnt = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 8.25!, System.Drawing.FontStyle.Regular)
        BrushText = New SolidBrush(Color.Black)
        BGBrush = New SolidBrush(Color.White)
        penBrush = New SolidBrush(Color.Black)
        mFormBGColor = Color.White
        mFormPenColor = Color.Black
        mFormBrushColor = Color.Black
        penRect = New Pen(Color.Black)
        bmg = System.Drawing.Graphics.FromImage(bm)
        bmg.FillRectangle(BGBrush, 0, 0, 240, 270)
    End Sub
    ''' <summary>
    ''' Counts presses since MDownFlag was last read. The cap of 1,000,000 keeps the counter from
    ''' overflowing if it is never read.
    ''' </summary>
    Public Sub IncMouse(ByVal tx As Integer, ByVal ty As Integer)
        tMDownFlag = tMDownFlag + 1
        If tMDownFlag > 1000000 Then
            tMDownFlag = 1000000
        End If
        tMX = tx
        tMY = ty
    End Sub
    Public Property MX() As Integer
        Get
            Return tMX
        End Get
        Set(ByVal tnewx As Integer)
            tMX = tnewx
        End Set
    End Property
    Public Property MY() As Integer
        Get
            Return tMY
        End Get
        Set(ByVal tnewy As Integer)
            tMY = tnewy
        End Set
    End Property
    ''' <summary>
    ''' Reading returns the press count and resets it to zero. For example, three presses followed
    ''' by two reads give 3 and then 0.
    ''' </summary>
    Public Property MDownFlag() As Integer
        Get
            Dim taps As Integer
            taps = tMDownFlag
            tMDownFlag = 0
            Return taps
        End Get
        Set(ByVal tnew As Integer)
            tMDownFlag = tnew
        End Set
    End Property
    ''' <summary>
    ''' The old font is disposed before it is replaced, unless labels, text boxes or buttons made
    ''' with it may still use it. The buffer is cleared to white but not invalidated, so the screen
    ''' changes only on the next invalidate or BlitScreen.
    ''' </summary>
    Public Sub Reset()
        ' Restores the constructor's defaults, and also sets the text color to black and turns
        ' auto update back on.
        mAutoUpdate = 1
        BrushText.Color = Color.Black
        BGBrush.Color = Color.White
        penBrush.Color = Color.Black
        mFormBGColor = Color.White
        mFormTextColor = Color.Black
        mFormPenColor = Color.Black
        mFormBrushColor = Color.Black
        penRect.Color = Color.Black
        If Me.Controls.Count = 0 Then Me.fnt.Dispose()
        bmg.FillRectangle(BGBrush, 0, 0, 240, 270)
        Me.fnt = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 8.25!, System.Drawing.FontStyle.Regular)
    End Sub
    Public Property UpdateAuto() As Integer
        Get
            Return mAutoUpdate
        End Get
        Set(ByVal BState As Integer)
            mAutoUpdate = BState
        End Set
    End Property
    ''' <summary>
    ''' Fills the whole buffer with the current background color, not white.
    ''' </summary>
    Public Sub cls()
        Me.bmg.FillRectangle(Me.BGBrush, 0, 0, 240, 270)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Clears only the given area, again with the background color.
    ''' </summary>
    Public Sub cls(ByVal xpos As Integer, ByVal ypos As Integer, ByVal twidth As Integer, ByVal theight As Integer)
        Me.bmg.FillRectangle(Me.BGBrush, xpos, ypos, twidth, theight)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' The setter neither disposes the old font nor changes controls already created with it.
    ''' </summary>
    Property FormFont() As System.Drawing.Font
        Get
            Return Me.fnt
        End Get
        Set(ByVal value As System.Drawing.Font)
            Me.fnt = value
        End Set
    End Property
    ''' <summary>
    ''' "-" selects Courier New, "+" selects Tahoma, and "" keeps the current family. A size below 1
    ''' becomes 8.25. tStyle indexes fts: 0 regular, 1 bold, 2 italic, 3 strikeout, 4 underline. Any
    ''' other value becomes 0. The old font is disposed as in Reset.
    ''' </summary>
    Public Sub SetFont(ByVal tFont As String, ByVal tSize As Single, ByVal tStyle As Integer)
        If tFont = "-" Then tFont = "Courier New"
        If tFont = "+" Then tFont = "Tahoma"
        If tFont = "" Then tFont = Me.FormFont.Name
        If tSize < 1 Then tSize = 8.25!
        If tStyle < 0 Or tStyle > 4 Then tStyle = 0
        If Me.Controls.Count = 0 Then Me.fnt.Dispose()
        Me.fnt = New System.Drawing.Font(tFont, tSize, fts(tStyle))
    End Sub
    ''' <summary>
    ''' Copies the whole buffer at once, whatever UpdateAuto holds; use it after drawing while
    ''' UpdateAuto is not 1.
    ''' </summary>
    Public Sub BlitScreen()
        tg.DrawImage(bm, 0, 0)
    End Sub
    Public Sub BlitScreen(ByVal xpos As Integer, ByVal ypos As Integer, ByVal width As Integer, ByVal height As Integer)
    End Sub
    Public tMDownFlag As Integer = 0
    Public tMX As Integer = 0
    Public tMY As Integer = 0
    Dim tg As System.Drawing.Graphics
    Dim bm As New Bitmap(240, 270)
    Public bmg As System.Drawing.Graphics
    ''' <summary>
    ''' Each color setter updates both the stored color and its brush or pen, so only later draws
    ''' are affected. Controls already created keep the colors they were given.
    ''' </summary>
    Public Property FormPenColor() As Color
        Get
            Return Me.mFormPenColor
        End Get
        Set(ByVal value As Color)
            Me.mFormPenColor = value
            Me.penRect.Color = value
        End Set
    End Property
    Public Property FormBrushColor() As Color
        Get
            Return Me.mFormBrushColor
        End Get
        Set(ByVal value As Color)
            Me.mFormBrushColor = value
            Me.penBrush.Color = value
        End Set
    End Property
    Public Property FormBGColor() As Color
        Get
            Return Me.mFormBGColor
        End Get
        Set(ByVal value As Color)
            Me.mFormBGColor = value
            Me.BGBrush.Color = value
        End Set
    End Property
    Public Property FormTextColor() As Color
        Get
            Return Me.mFormTextColor
        End Get
        Set(ByVal value As Color)
            Me.mFormTextColor = value
            BrushText.Color = value
        End Set
    End Property
    ''' <summary>
    ''' Copies the whole buffer on every paint, whatever area was invalidated.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Me.tg.DrawImage(bm, 0, 0)
    End Sub
    ''' <summary>
    ''' Outlines, lines and ellipse outlines use FormPenColor through penRect; the fill methods use
    ''' FormBrushColor through penBrush.
    ''' </summary>
    Public Sub Rectangle(ByVal xpos As Integer, ByVal ypos As Integer, ByVal twidth As Integer, ByVal theight As Integer)
        Me.bmg.DrawRectangle(penRect, xpos, ypos, twidth, theight)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Fills with the brush color, not the background color, so this cannot stand in for cls.
    ''' </summary>
    Public Sub FillRectangle(ByVal xpos As Integer, ByVal ypos As Integer, ByVal twidth As Integer, ByVal theight As Integer)
        Me.bmg.FillRectangle(penBrush, xpos, ypos, twidth, theight)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    Public Sub Line(ByVal xpos As Integer, ByVal ypos As Integer, ByVal xend As Integer, ByVal yend As Integer)
        Me.bmg.DrawLine(penRect, xpos, ypos, xend, yend)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    Public Sub Ellipse(ByVal xpos As Integer, ByVal ypos As Integer, ByVal twidth As Integer, ByVal theight As Integer)
        Me.bmg.DrawEllipse(penRect, xpos, ypos, twidth, theight)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    Public Sub FillEllipse(ByVal xpos As Integer, ByVal ypos As Integer, ByVal twidth As Integer, ByVal theight As Integer)
        Me.bmg.FillEllipse(penBrush, xpos, ypos, twidth, theight)
        If Me.mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    Public Sub DrawTextClear(ByVal winxpos As Integer, ByVal winypos As Integer, ByVal wintext As String)
        Dim tSize As New System.Drawing.SizeF
        tSize = Me.bmg.MeasureString(wintext, Me.fnt)
        ' Erases a box one pixel larger than the measured text before drawing, so it can overwrite
        ' older text. For example, a measured 40.6 by 13.2 gives CInt(41.6) = 42 by CInt(14.2) =
        ' 14.
        Me.bmg.FillRectangle(Me.BGBrush, winxpos, winypos, CInt(tSize.Width + 1), CInt(tSize.Height + 1))
        Me.bmg.DrawString(wintext, Me.fnt, Me.BrushText, winxpos, winypos)
        If mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    Public Sub DrawTextCenter(ByVal winxpos As Integer, ByVal winypos As Integer, ByVal wintext As String)
        Dim tSize As New System.Drawing.SizeF
        tSize = Me.bmg.MeasureString(wintext, Me.fnt)
        ' Only the horizontal position is centred: text 60 wide at x 120 starts at 90, and ypos
        ' stays the top edge.
        Me.bmg.DrawString(wintext, Me.fnt, Me.BrushText, winxpos - (tSize.Width / 2), winypos)
        If mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Draws with its top-left at the given point over whatever is already in the buffer.
    ''' </summary>
    Public Sub DrawText(ByVal winxpos As Integer, ByVal winypos As Integer, ByVal wintext As String)
        Me.bmg.DrawString(wintext, Me.fnt, Me.BrushText, winxpos, winypos)
        If mAutoUpdate = 1 Then
            Me.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' A negative index is ignored. An index past the end grows both arrays to an upper bound of
    ''' index + 10, so index 15 gives slots 0 to 25. A slot's label is created on first use only;
    ''' later calls just move, resize and retext it.
    ''' </summary>
    Public Sub ZeusAddLabel(ByVal myitem As Integer, ByVal myleft As Integer, ByVal mytop As Integer, ByVal mywidth As Integer, ByVal myheight As Integer, ByVal mytext As String)
        If myitem < 0 Then
            Exit Sub
        End If
        If myitem < Me.ZeusLabelArray.Length Then
        Else
            ReDim Preserve Me.ZeusLabelArray(myitem + 10)
            ReDim Preserve Me.ZeusLabels(myitem + 10)
        End If
        If Me.ZeusLabels(myitem) = 0 Then
            Me.ZeusLabels(myitem) = 1
            Me.ZeusLabelArray(myitem) = New Label
            ' The label stays hidden while it is added and configured, and is shown at the end.
            ZeusLabelArray(myitem).Visible = False
            Me.Controls.Add(Me.ZeusLabelArray(myitem))
            ' Font and colors are taken only at creation, so later changes to the form's font or
            ' colors do not reach an existing label.
            ZeusLabelArray(myitem).Font = Me.FormFont
            ZeusLabelArray(myitem).BackColor = Me.FormBGColor
            ZeusLabelArray(myitem).ForeColor = Me.FormTextColor
        End If
        Me.ZeusLabelArray(myitem).Top = mytop
        Me.ZeusLabelArray(myitem).Left = myleft
        Me.ZeusLabelArray(myitem).Width = mywidth
        Me.ZeusLabelArray(myitem).Height = myheight
        Me.ZeusLabelArray(myitem).Text = mytext
        Me.ZeusLabelArray(myitem).Visible = True
    End Sub
    ''' <summary>
    ''' Uses the same slot rules as ZeusAddLabel.
    ''' </summary>
    Public Sub ZeusAddTextBox(ByVal myitem As Integer, ByVal myleft As Integer, ByVal mytop As Integer, ByVal mywidth As Integer, ByVal myheight As Integer, ByVal mytext As String)
        If myitem < 0 Then
            Exit Sub
        End If
        If myitem < Me.ZeusTextBoxArray.Length Then
        Else
            ReDim Preserve Me.ZeusTextBoxArray(myitem + 10)
            ReDim Preserve Me.ZeusTextBoxes(myitem + 10)
        End If
        If Me.ZeusTextBoxes(myitem) = 0 Then
            Me.ZeusTextBoxes(myitem) = 1
            Me.ZeusTextBoxArray(myitem) = New TextBox
            ZeusTextBoxArray(myitem).Visible = False
            Me.Controls.Add(Me.ZeusTextBoxArray(myitem))
            ZeusTextBoxArray(myitem).Font = Me.FormFont
            ZeusTextBoxArray(myitem).BackColor = Me.FormBGColor
            ZeusTextBoxArray(myitem).ForeColor = Me.FormTextColor
        End If
        Me.ZeusTextBoxArray(myitem).Top = mytop
        Me.ZeusTextBoxArray(myitem).Left = myleft
        Me.ZeusTextBoxArray(myitem).Width = mywidth
        Me.ZeusTextBoxArray(myitem).Height = myheight
        Me.ZeusTextBoxArray(myitem).Text = mytext
        ' Multiline lets the given Height take effect and allows several lines; with WordWrap off,
        ' long lines are not wrapped.
        Me.ZeusTextBoxArray(myitem).Multiline = True
        Me.ZeusTextBoxArray(myitem).WordWrap = False
        Me.ZeusTextBoxArray(myitem).Visible = True
    End Sub
    ''' <summary>
    ''' Uses the same slot rules as ZeusAddLabel, with buttons of type ZeusButton.
    ''' </summary>
    Public Sub ZeusAddButton(ByVal myitem As Integer, ByVal myleft As Integer, ByVal mytop As Integer, ByVal mywidth As Integer, ByVal myheight As Integer, ByVal mytext As String)
        If myitem < 0 Then
            Exit Sub
        End If
        If myitem < Me.ZeusButtonArray.Length Then
        Else
            ReDim Preserve Me.ZeusButtonArray(myitem + 10)
            ReDim Preserve Me.ZeusButtons(myitem + 10)
        End If
        If Me.ZeusButtons(myitem) = 0 Then
            Me.ZeusButtons(myitem) = 1
            Me.ZeusButtonArray(myitem) = New ZeusButton
            ZeusButtonArray(myitem).Visible = False
            Me.Controls.Add(Me.ZeusButtonArray(myitem))
            ZeusButtonArray(myitem).Font = Me.FormFont
            ZeusButtonArray(myitem).BackColor = Me.FormBGColor
            ZeusButtonArray(myitem).ForeColor = Me.FormTextColor
        End If
        Me.ZeusButtonArray(myitem).Top = mytop
        Me.ZeusButtonArray(myitem).Left = myleft
        Me.ZeusButtonArray(myitem).Width = mywidth
        Me.ZeusButtonArray(myitem).Height = myheight
        Me.ZeusButtonArray(myitem).Text = mytext
        Me.ZeusButtonArray(myitem).Visible = True
    End Sub
    ''' <summary>
    ''' Counts the press and raises MDown with the coordinates IncMouse has just stored.
    ''' </summary>
    Private Sub PPCForm_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Me.IncMouse(e.X, e.Y)
        RaiseEvent MDown(Me.tMX, Me.tMY)
    End Sub
    ''' <summary>
    ''' Acts only on a created slot below the array length. Low and high keys are the same color, so
    ''' only that exact RGB becomes transparent when DrawBitmap draws through ia. Each component
    ''' must be 0 to 255, or Color.FromArgb throws.
    ''' </summary>
    Public Sub SetBitmapColor(ByVal titem As Integer, ByVal tred As Integer, ByVal tgreen As Integer, ByVal tblue As Integer)
        If titem < Me.ZeusImageArray.Length Then
        Else
            Exit Sub
        End If
        If Me.ZeusImages(titem) = 0 Then Exit Sub
        Me.ZeusImageArray(titem).ia.SetColorKey(Color.FromArgb(tred, tgreen, tblue), Color.FromArgb(tred, tgreen, tblue))
    End Sub
    ''' <summary>
    ''' Removes the color key, so the image is drawn opaque again.
    ''' </summary>
    Public Sub ClearBitmapColor(ByVal titem As Integer)
        If titem < Me.ZeusImageArray.Length Then
        Else
            Exit Sub
        End If
        If Me.ZeusImages(titem) = 0 Then Exit Sub
        Me.ZeusImageArray(titem).ia.ClearColorKey()
    End Sub
    ''' <summary>
    ''' Changes the rectangle cut from the image; it takes effect at the next DrawBitmap and is not
    ''' checked against the image size.
    ''' </summary>
    Public Sub SetBitmapSource(ByVal titem As Integer, ByVal xpos As Integer, ByVal ypos As Integer, ByVal W As Integer, ByVal H As Integer)
        If titem < Me.ZeusImageArray.Length Then
        Else
            Exit Sub
        End If
        If Me.ZeusImages(titem) = 0 Then Exit Sub
        Me.ZeusImageArray(titem).srcY = ypos
        Me.ZeusImageArray(titem).srcX = xpos
        Me.ZeusImageArray(titem).srcW = W
        Me.ZeusImageArray(titem).srcH = H
    End Sub
    ''' <summary>
    ''' DrawBitmap always overwrites the target X and Y with its own position, so only W and H here
    ''' affect drawing, by setting the scale.
    ''' </summary>
    Public Sub SetBitmapTarget(ByVal titem As Integer, ByVal xpos As Integer, ByVal ypos As Integer, ByVal W As Integer, ByVal H As Integer)
        If titem < Me.ZeusImageArray.Length Then
        Else
            Exit Sub
        End If
        If Me.ZeusImages(titem) = 0 Then Exit Sub
        Me.ZeusImageArray(titem).targY = ypos
        Me.ZeusImageArray(titem).targX = xpos
        Me.ZeusImageArray(titem).targWidth = W
        Me.ZeusImageArray(titem).targHeight = H
    End Sub
    ''' <summary>
    ''' LoadBitmap runs first, and the given source values then replace the sizes it set, even when
    ''' the load failed. Visible is cleared, but DrawBitmap does not read it.
    ''' </summary>
    Public Sub AddBitmap(ByVal myitem As Integer, ByVal targX As Integer, ByVal targY As Integer, ByVal targW As Integer, ByVal targH As Integer, ByVal srcX As Integer, ByVal srcY As Integer, ByVal srcW As Integer, ByVal srcH As Integer, ByVal myfile As String)
        If myitem < 0 Then
            Exit Sub
        End If
        If myitem < Me.ZeusImageArray.Length Then
        Else
            ReDim Preserve Me.ZeusImageArray(myitem + 10)
            ReDim Preserve Me.ZeusImages(myitem + 10)
        End If
        If Me.ZeusImages(myitem) = 0 Then
            Me.ZeusImages(myitem) = 1
            Me.ZeusImageArray(myitem) = New ZeusImage
        End If
        Me.ZeusImageArray(myitem).LoadBitmap(myfile)
        Me.ZeusImageArray(myitem).srcY = srcY
        Me.ZeusImageArray(myitem).srcX = srcX
        Me.ZeusImageArray(myitem).srcW = srcW
        Me.ZeusImageArray(myitem).srcH = srcH
        Me.ZeusImageArray(myitem).targX = targX
        Me.ZeusImageArray(myitem).targY = targY
        Me.ZeusImageArray(myitem).targHeight = targH
        Me.ZeusImageArray(myitem).targWidth = targW
        Me.ZeusImageArray(myitem).Visible = False
    End Sub
    ''' <summary>
    ''' The source starts at 0,0 and keeps the size LoadBitmap set: the whole image, or 0 by 0 if
    ''' the load failed.
    ''' </summary>
    Public Sub AddBitmap(ByVal myitem As Integer, ByVal targX As Integer, ByVal targY As Integer, ByVal targW As Integer, ByVal targH As Integer, ByVal myfile As String)
        If myitem < 0 Then
            Exit Sub
        End If
        If myitem < Me.ZeusImageArray.Length Then
        Else
            ReDim Preserve Me.ZeusImageArray(myitem + 10)
            ReDim Preserve Me.ZeusImages(myitem + 10)
        End If
        If Me.ZeusImages(myitem) = 0 Then
            Me.ZeusImages(myitem) = 1
            Me.ZeusImageArray(myitem) = New ZeusImage
        End If
        Me.ZeusImageArray(myitem).LoadBitmap(myfile)
        Me.ZeusImageArray(myitem).srcY = 0
        Me.ZeusImageArray(myitem).srcX = 0
        Me.ZeusImageArray(myitem).targX = targX
        Me.ZeusImageArray(myitem).targY = targY
        Me.ZeusImageArray(myitem).targHeight = targH
        Me.ZeusImageArray(myitem).targWidth = targW
        Me.ZeusImageArray(myitem).Visible = False
    End Sub
    ''' <summary>
    ''' The target is placed at the origin and sized to the whole image, so a 64 by 48 file draws
    ''' 1:1 at 64 by 48.
    ''' </summary>
    Public Sub AddBitmap(ByVal myitem As Integer, ByVal myfile As String)
        If myitem < 0 Then
            Exit Sub
        End If
        If myitem < Me.ZeusImageArray.Length Then
        Else
            ReDim Preserve Me.ZeusImageArray(myitem + 10)
            ReDim Preserve Me.ZeusImages(myitem + 10)
        End If
        If Me.ZeusImages(myitem) = 0 Then
            Me.ZeusImages(myitem) = 1
            Me.ZeusImageArray(myitem) = New ZeusImage
        End If
        Me.ZeusImageArray(myitem).LoadBitmap(myfile)
        Me.ZeusImageArray(myitem).srcY = 0
        Me.ZeusImageArray(myitem).srcX = 0
        Me.ZeusImageArray(myitem).targX = 0
        Me.ZeusImageArray(myitem).targY = 0
        Me.ZeusImageArray(myitem).targHeight = Me.ZeusImageArray(myitem).srcH
        Me.ZeusImageArray(myitem).targWidth = Me.ZeusImageArray(myitem).srcW
        Me.ZeusImageArray(myitem).Visible = False
    End Sub
    ''' <summary>
    ''' The position is stored in targrect even when no image is loaded, so a later successful load
    ''' draws there.
    ''' </summary>
    Public Sub DrawBitmap(ByVal Index As Integer, ByVal xpos As Integer, ByVal ypos As Integer)
        If Index < Me.ZeusImageArray.Length Then
        Else
            Exit Sub
        End If
        If Me.ZeusImages(Index) = 0 Then Exit Sub
        Me.ZeusImageArray(Index).targrect.X = xpos
        Me.ZeusImageArray(Index).targrect.Y = ypos
        If Me.ZeusImageArray(Index).imageloaded = 0 Then Exit Sub
        ' The source rectangle is scaled into targrect through the slot's attributes: for example,
        ' a 32 by 32 source drawn into a 64 by 64 target comes out doubled.
        Me.bmg.DrawImage(Me.ZeusImageArray(Index).img, Me.ZeusImageArray(Index).targrect, Me.ZeusImageArray(Index).srcX, Me.ZeusImageArray(Index).srcY, Me.ZeusImageArray(Index).srcW, Me.ZeusImageArray(Index).srcH, GraphicsUnit.Pixel, Me.ZeusImageArray(Index).ia)
        If Me.mAutoUpdate = 1 Then Me.Invalidate()
    End Sub
End Class
