' Implements a dialog form that lets the user pick an image to load or type a save-game name. The
' caller sets Path, DialogType, ZeusOnly and ShowFolders before the form loads. On load, the list
' is filled by loadfiles and, if ShowFolders is set, by loadfolders; each row carries hidden
' columns for the directory, the full path and a type code. Selecting a row runs updatefiles,
' which copies those columns into the fields and previews images. The action button or menu runs
' dook, which validates the input and sets DialogResult to OK, after which the caller reads
' FileName, FullPath, Path and Folder.
Option Strict On
Imports System.ComponentModel
Imports System.IO
Public Class PictureLoader
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim mFileName As String = ""
    Dim mPath As String = ""
    Dim mFullPath As String = ""
    Dim mFolder As String = ""
    Dim mDialogType As Integer = 0
    Dim mShowFolders As Boolean = False
    ''' <summary>
    ''' Defaults to True, so only .jpg, .bmp and .gif files are listed unless the caller turns this
    ''' off.
    ''' </summary>
    Dim mZeusOnly As Boolean = True
    Public Property ZeusOnly() As Boolean
        Get
            ZeusOnly = mZeusOnly
        End Get
        Set(ByVal Value As Boolean)
            mZeusOnly = Value
        End Set
    End Property

    Public Property ShowFolders() As Boolean
        Get
            ShowFolders = mShowFolders
        End Get
        Set(ByVal Value As Boolean)
            mShowFolders = Value
        End Set
    End Property

    Public Property DialogType() As Integer

        Get
            DialogType = mDialogType
        End Get
        Set(ByVal Value As Integer)
            ' Every value is stored, but only 1 shows "Save"; dook likewise treats any value other
            ' than 1 as load mode.
            Select Case Value
                Case 0
                    mDialogType = Value
                    ButAction.Text = "Load"
                Case 1
                    mDialogType = Value
                    ButAction.Text = "Save"
                Case Else
                    mDialogType = Value
                    ButAction.Text = "Load"

            End Select
        End Set
    End Property

    Public Property Folder() As String
        Get
            Folder = mFolder
        End Get
        Set(ByVal Value As String)
            mFolder = Value
        End Set
    End Property

    Public Property FullPath() As String
        Get
            FullPath = mFullPath
        End Get
        Set(ByVal Value As String)
            mFullPath = Value
        End Set
    End Property
    Public Property FileName() As String
        Get
            FileName = mFileName
        End Get
        Set(ByVal Value As String)
            mFileName = Value
        End Set
    End Property
    Public Property Path() As String
        Get
            Path = mPath
        End Get
        Set(ByVal Value As String)
            mPath = Value
        End Set
    End Property
    Public Sub updatefiles()
        ' The list allows several selected rows, but only the first selected row is used.
        If Files.SelectedIndices.Count = 0 Then Exit Sub
        ' Column 3 holds the type code set by loadfiles or loadfolders: "0" is an image, "1" an
        ' .exe, "2" any other file and "3" a folder.
        If Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(3).Text = "0" Then
            Me.FName.Text = Me.Files.Items.Item(Files.SelectedIndices(0)).Text
            mFileName = Me.Files.Items.Item(Files.SelectedIndices(0)).Text
            mPath = Me.Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(1).Text
            mFullPath = Me.Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(2).Text
            mFolder = getfile(mPath)
            ' A Bitmap built from a file keeps that file open, so the previous preview is disposed
            ' before it is replaced.
            If Me.PictureBox1.Image IsNot Nothing Then Me.PictureBox1.Image.Dispose()
            Me.PictureBox1.Image = New Bitmap(mFullPath)
            ' Draws a frame directly onto the loaded bitmap: 4-pixel shaded bands along each edge
            ' of a 240x240 area, then black outlines at 0..238 and 4..234. A larger image is
            ' framed only in its top-left corner.
            Dim Graf As Graphics = Graphics.FromImage(PictureBox1.Image)
            Dim Shader As New SolidBrush(Color.FromArgb(202, 192, &H28))
            Dim BPen As New Pen(Drawing.Color.Black)
            Graf.FillRectangle(Shader, 0, 0, 239, 4)
            Graf.FillRectangle(Shader, 0, 0, 4, 239)
            Graf.FillRectangle(Shader, 236, 0, 4, 239)
            Graf.FillRectangle(Shader, 0, 236, 239, 4)
            Graf.DrawRectangle(BPen, 0, 0, 238, 238)
            Graf.DrawRectangle(BPen, 4, 4, 230, 230)
            BPen.Dispose()
            Shader.Dispose()
            Graf.Dispose()
        ElseIf Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(3).Text = "3" Then
            ' For a folder, the file name is cleared but the path fields are still updated, so the
            ' caller can use Path or FullPath.
            Me.FName.Text = ""
            mFileName = ""
            mPath = Me.Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(1).Text
            mFullPath = Me.Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(2).Text
            mFolder = getfile(mPath)
        Else
            ' For other file types, the text box is cleared while mFileName keeps the row's name.
            Me.FName.Text = ""
            mFileName = Me.Files.Items.Item(Files.SelectedIndices(0)).Text
            mPath = Me.Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(1).Text
            mFullPath = Me.Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(2).Text
            mFolder = getfile(mPath)
        End If
    End Sub
    Public Sub dook()
        If mDialogType = 1 Then
            ' An empty name leaves the dialog open and DialogResult unchanged.
            If FName.Text = "" Then
                MsgBox("You must enter a save game name", , game.ProgName)
                Exit Sub
            End If
            ' InStr searches anywhere in the text, so "save1" becomes "save1.gam", but "my.game"
            ' is left unchanged.
            If InStr(FName.Text, ".gam") = 0 Then
                FName.Text = FName.Text + ".gam"
            End If
            mFileName = FName.Text
            ' The save path is built from mPath, which is the load path or the directory of the
            ' last selected row, not from the list selection.
            mFullPath = mPath + "\" + FName.Text
            If System.IO.File.Exists(mFullPath) Then
                Dim msgResult As Integer = MsgBox("That File Exists.  Do you wish to overwrite it?", MsgBoxStyle.YesNo, "File Exists")
                If msgResult = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
        Else
            If Files.SelectedIndices.Count = 0 Then
                MsgBox("You must select a graphic image", , game.ProgName)
                Exit Sub
            ElseIf Files.Items.Item(Files.SelectedIndices(0)).SubItems.Item(3).Text <> "0" Then
                MsgBox("You must select a graphic image", , game.ProgName)
                Exit Sub
            End If
        End If
        ' Setting DialogResult on a form shown modally closes it and returns OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        dook()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Files_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Files.SelectedIndexChanged
        updatefiles()
    End Sub

    Private Sub PictureLoader_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FName.Focus()
        ' The path, fullpath and type columns have zero width, so they only carry data for
        ' updatefiles and dook. In List view, only the item text is shown anyway.
        Files.Columns.Add("Description", 160, HorizontalAlignment.Left)
        Files.Columns.Add("path", 0, HorizontalAlignment.Left)
        Files.Columns.Add("fullpath", 0, HorizontalAlignment.Left)
        Files.Columns.Add("type", 0, HorizontalAlignment.Left)
        Files.View = View.List
        Files.Font = New Font(FontFamily.GenericMonospace, 8.25F, FontStyle.Regular)
        Files.HeaderStyle = ColumnHeaderStyle.Clickable
        Files.FullRowSelect = True
        ' mPath must already hold an existing directory here, because Directory.GetFiles throws if
        ' it does not. Folders are added after all files.
        loadfiles(mPath)
        If ShowFolders Then loadfolders(mPath)
    End Sub
    Public Sub loadfiles(ByVal xPath As String)
        Dim FITEM As ListViewItem
        Dim g As String
        Dim Flist() As String = System.IO.Directory.GetFiles(xPath)
        Dim dir, file As String
        ' Each item gets its subitems in a fixed order (directory, full path, type code), and
        ' updatefiles reads them by those positions.
        For Each g In Flist
            FITEM = New ListViewItem
            file = getfile(g)
            dir = getdir(g)
            FITEM.Text = file
            FITEM.SubItems.Add(dir)
            FITEM.SubItems.Add(g)
            ' Blanking the name stops these two cursor bitmaps from matching any extension. With
            ' ZeusOnly they are left out; otherwise they are still listed with type "2", because
            ' the item text was already set.
            If file = "BlackYellowCurs.bmp" Then file = ""
            If file = "BlackCurs.bmp" Then file = ""
            ' In this mode, a file whose name matches none of the three extensions is not added at
            ' all.
            If mZeusOnly Then
                If InStr(file, ".jpg") > 0 Then
                    FITEM.ImageIndex = 0
                    FITEM.SubItems.Add("0")
                    Files.Items.Add(FITEM)
                End If
                If InStr(file, ".bmp") > 0 Then
                    FITEM.ImageIndex = 0
                    FITEM.SubItems.Add("0")
                    Files.Items.Add(FITEM)
                End If
                If InStr(file, ".gif") > 0 Then
                    FITEM.ImageIndex = 0
                    FITEM.SubItems.Add("0")
                    Files.Items.Add(FITEM)
                End If
            Else
                ' Without ZeusOnly, every file is added. Only .jpg and .bmp count as images here,
                ' so a .gif gets type "2" and cannot be loaded.
                If InStr(file, ".jpg") > 0 Then
                    FITEM.ImageIndex = 0
                    FITEM.SubItems.Add("0")
                ElseIf InStr(file, ".bmp") > 0 Then
                    FITEM.ImageIndex = 0
                    FITEM.SubItems.Add("0")
                ElseIf InStr(file, ".exe") > 0 Then
                    FITEM.ImageIndex = 1
                    FITEM.SubItems.Add("1")
                Else
                    FITEM.ImageIndex = 2
                    FITEM.SubItems.Add("2")
                End If
                Files.Items.Add(FITEM)
            End If


        Next g
    End Sub

    Public Sub loadfolders(ByVal xPath As String)
        Dim FITEM As ListViewItem
        Dim g As String
        Dim Flist() As String = System.IO.Directory.GetDirectories(xPath)
        Dim dir, file As String
        For Each g In Flist
            FITEM = New ListViewItem
            file = getfile(g)
            dir = getdir(g)
            FITEM.Text = file
            FITEM.SubItems.Add(dir)
            FITEM.SubItems.Add(g)
            ' Folders use image index 3 and type code "3", which updatefiles uses to clear the
            ' file name.
            FITEM.ImageIndex = 3
            FITEM.SubItems.Add("3")
            Files.Items.Add(FITEM)
        Next g
    End Sub

    Private Sub ButAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAction.Click
        dook()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
