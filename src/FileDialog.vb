' A file picker form for loading or saving game files. The caller sets Path, DialogType, ZeusOnly
' and ShowFolders before the form loads, because the Load handler reads them to fill the list.
' Each list row keeps its directory, full path and a type code in hidden sub-items. Picking a row
' copies those into the public properties through updatefiles. The action button or menu calls
' dook, which checks the input and sets DialogResult to OK.
Option Strict Off
Option Explicit On
Public Class FileDialog
    Private mFileName As String = ""
    Private mPath As String = ""
    Private mFullPath As String = ""
    Private mFolder As String = ""
    ''' <summary>
    ''' Only the value 1 is treated as a save dialog by dook; every other value behaves as load.
    ''' </summary>
    Private mDialogType As Int32 = 0
    Private mShowFolders As Boolean = False
    ''' <summary>
    ''' Defaults to True, so only names containing ".gam" are listed unless the caller turns this
    ''' off.
    ''' </summary>
    Private mZeusOnly As Boolean = True
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property ZeusOnly() As Boolean
        Get
            Return mZeusOnly
        End Get
        Set(ByVal Value As Boolean)
            mZeusOnly = Value
        End Set
    End Property

    Public Property ShowFolders() As Boolean
        Get
            Return mShowFolders
        End Get
        Set(ByVal Value As Boolean)
            mShowFolders = Value
        End Set
    End Property

    Public Property DialogType() As Int32
        Get
            Return mDialogType
        End Get
        Set(ByVal Value As Int32)
            ' Every value is stored as given, and only the button label varies. For example, 2 is
            ' kept as 2 and labelled "Load", and dook then handles it as a load.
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
            Return mFolder
        End Get
        Set(ByVal Value As String)
            mFolder = Value
        End Set
    End Property

    Public Property FullPath() As String
        Get
            Return mFullPath
        End Get
        Set(ByVal Value As String)
            mFullPath = Value
        End Set
    End Property

    Public Property FileName() As String
        Get
            Return mFileName
        End Get
        Set(ByVal Value As String)
            mFileName = Value
        End Set
    End Property

    Public Property Path() As String
        Get
            Return mPath
        End Get
        Set(ByVal Value As String)
            mPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Columns 1 to 3 have width 0, so they stay hidden. They hold the directory, full path and
    ''' type code that updatefiles and dook read back as SubItems(1) to SubItems(3).
    ''' </summary>
    Private Sub FileDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InputPanel1.Enabled = True
        FName.Focus()
        Files.Columns.Add("Description", 160, HorizontalAlignment.Left)
        Files.Columns.Add("path", 0, HorizontalAlignment.Left)
        Files.Columns.Add("fullpath", 0, HorizontalAlignment.Left)
        Files.Columns.Add("type", 0, HorizontalAlignment.Left)
        Files.View = View.Details
        Files.Font = New Font("Tahoma", 8.25, FontStyle.Regular)
        Files.HeaderStyle = ColumnHeaderStyle.Nonclickable
        Files.FullRowSelect = True
        ' mPath starts as an empty string, so Path must be set to an existing directory first, or
        ' Directory.GetFiles throws here. Folders are added after the files.
        loadfiles(mPath)
        If ShowFolders = True Then loadfolders(mPath)
    End Sub

    ''' <summary>
    ''' Builds one row per file with a type code and matching image: 0 for a name containing ".gam",
    ''' 1 for ".exe", 2 for anything else. InStr matches anywhere in the name, so "a.game.txt"
    ''' counts as type 0.
    ''' </summary>
    Public Sub loadfiles(ByVal xPath As String)
        Dim item As ListViewItem
        Dim a As String
        For Each a In System.IO.Directory.GetFiles(xPath)
            item = New ListViewItem
            Dim tfile As String
            Dim tdir As String
            tfile = getfile(a)
            tdir = getdir(a)
            item.Text = tfile
            item.SubItems.Add(tdir)
            item.SubItems.Add(a)
            ' In ZeusOnly mode, rows for non-.gam files are built but never added.
            If ZeusOnly = True Then
                If InStr(tfile, ".gam") > 0 Then
                    item.ImageIndex = 0
                    item.SubItems.Add("0")
                    Files.Items.Add(item)
                End If
            Else
                If InStr(tfile, ".gam") > 0 Then
                    item.ImageIndex = 0
                    item.SubItems.Add("0")
                ElseIf InStr(tfile, ".exe") > 0 Then
                    item.ImageIndex = 1
                    item.SubItems.Add("1")
                Else
                    item.ImageIndex = 2
                    item.SubItems.Add("2")
                End If
                Files.Items.Add(item)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Folder rows get type code 3 and image 3. Their path column holds the folder's containing
    ''' directory, and their full-path column holds the folder itself.
    ''' </summary>
    Public Sub loadfolders(ByVal xPath As String)
        Dim item As ListViewItem
        Dim a As String
        For Each a In System.IO.Directory.GetDirectories(xPath)
            item = New ListViewItem
            Dim tfile As String
            Dim tdir As String
            tfile = getfile(a)
            tdir = getdir(a)
            item.Text = tfile
            item.SubItems.Add(tdir)
            item.SubItems.Add(a)
            item.ImageIndex = 3
            item.SubItems.Add("3")
            Files.Items.Add(item)
        Next
    End Sub
    ''' <summary>
    ''' Called on every selection change. If nothing is selected, it returns and the earlier values
    ''' stay. Type 0 fills the name box. Type 3 clears both the box and FileName. Other types keep
    ''' the name in FileName but leave the box empty. mFolder is recomputed from mPath in every
    ''' branch.
    ''' </summary>
    Public Sub updatefiles()
        If Files.SelectedIndices.Count = 0 Then Exit Sub
        If Files.Items(Files.SelectedIndices(0)).SubItems(3).Text = "0" Then
            FName.Text = Files.Items(Files.SelectedIndices(0)).Text
            mFileName = Files.Items(Files.SelectedIndices(0)).Text
            mPath = Files.Items(Files.SelectedIndices(0)).SubItems(1).Text
            mFullPath = Files.Items(Files.SelectedIndices(0)).SubItems(2).Text
            mFolder = PPCPuzzle.KR.getfile(mPath)
        ElseIf Files.Items(Files.SelectedIndices(0)).SubItems(3).Text = "3" Then
            FName.Text = ""
            mFileName = ""
            mPath = Files.Items(Files.SelectedIndices(0)).SubItems(1).Text
            mFullPath = Files.Items(Files.SelectedIndices(0)).SubItems(2).Text
            mFolder = PPCPuzzle.KR.getfile(mPath)
        Else
            FName.Text = ""
            mFileName = Files.Items(Files.SelectedIndices(0)).Text
            mPath = Files.Items(Files.SelectedIndices(0)).SubItems(1).Text
            mFullPath = Files.Items(Files.SelectedIndices(0)).SubItems(2).Text
            mFolder = PPCPuzzle.KR.getfile(mPath)
        End If
    End Sub
    ''' <summary>
    ''' In save mode the typed name is used. For example, "game1" with Path "\My Documents" becomes
    ''' "game1.gam" and "\My Documents\game1.gam". In load mode the selected row must be type 0.
    ''' Each failed check returns without setting DialogResult, so the form stays open.
    ''' </summary>
    Public Sub dook()
        Dim msgResult As Integer
        If mDialogType = 1 Then
            If FName.Text = "" Then
                MsgBox("You must enter a save game name", MsgBoxStyle.OKOnly, game.ProgName)
                Exit Sub
            End If
            ' The check looks for ".gam" anywhere in the name, so "x.gam.bak" is left unchanged.
            If InStr(FName.Text, ".gam") = 0 Then FName.Text = FName.Text & ".gam"
            mFileName = FName.Text
            mFullPath = mPath & "\" & FName.Text
            If System.IO.File.Exists(mFullPath) Then
                msgResult = MsgBox("That File Exists.  Do you wish to overwrite it?", MsgBoxStyle.YesNo, "File Exists")
                ' Returning here keeps the dialog open.
                If msgResult = MsgBoxResult.No Then Exit Sub
            End If
        Else
            If Files.SelectedIndices.Count = 0 Then
                MsgBox("You must select a save game File", MsgBoxStyle.OKOnly, game.ProgName)
                Exit Sub
            End If
            If Files.Items(Files.SelectedIndices(0)).SubItems(3).Text <> "0" Then
                MsgBox("You must melect a valid save game file", MsgBoxStyle.OKOnly, game.ProgName)
                Exit Sub
            End If
        End If
        ' Setting DialogResult closes a form shown with ShowDialog and reports OK to the caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' Turns off the input panel that the Load handler switched on.
    ''' </summary>
    Private Sub FileDialog_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        InputPanel1.Enabled = False
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButAction_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButAction.Click
        dook()
    End Sub


    ''' <summary>
    ''' Keeps the properties in step with the list on each selection change.
    ''' </summary>
    Private Sub Files_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Files.SelectedIndexChanged
        updatefiles()
    End Sub

    Private Sub FName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FName.TextChanged

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
    End Sub

    ''' <summary>
    ''' This menu item does the same as the action button.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        dook()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub MenuItem5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Builds a file URL to the help page under the application folder and passes it to runie.
        runie("file://" & apppath() & "\help\SaveGames.htm")
    End Sub
End Class
