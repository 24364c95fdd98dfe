''' <summary>
''' Keeps a ten-entry high score table in memory, loads it from a "scores" file of fixed records and
''' saves it back, and lets the player enter a name for a qualifying score. readscores fills slots 1
''' to 10 of names and scorevalues and draws them. Setting currentscore then uses checkscores to
''' find a place, kept in mtplace. The save button uses that place to fill or insert the entry, then
''' re-sorts the list highest first. Record 11 of the same file holds the last name typed, which
''' prefills the name box, and closing writes the list back after asking if a qualifying score is
''' unsaved.
''' </summary>
Public Class TopScores

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Only slots 1 to 10 are used and index 0 is never read or written; names and scorevalues are
    ''' parallel, so any move must change both at the same index.
    ''' </summary>
    Dim names(10) As String
    Dim scorevalues(10) As Integer
    Dim mcurrentscore As Integer
    ''' <summary>
    ''' Place for the current score from checkscores: positive is an empty slot to fill, negative is
    ''' minus the slot to insert at, and 0 means there is nothing to save.
    ''' </summary>
    Dim mtplace As Integer = 0


    Private Sub TopScores_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        wgwin.Top = 75
        wgwin.Left = 4
        wgwin.Width = 230
        wgwin.Height = 150
        wgwin.UpdateAuto = 0
        Controls.Add(wgwin)
        ' Prefills the name box with the last saved name from record 11.
        TextBox1.Text = readLastName()
    End Sub
    Public Property currentscore() As Integer
        Get
            Return mcurrentscore
        End Get
        Set(ByVal Value As Integer)
            mcurrentscore = Value
            Label1.Text = Value.ToString
            If Value = 0 Then
                Button2.Visible = False
                Label1.Visible = False
                TextBox1.Visible = False
                Label2.Visible = False
                Label3.Visible = True
            Else
                Button2.Visible = True
                Label1.Visible = True
                TextBox1.Visible = True
                Label2.Visible = True
                Label3.Visible = False
                ' checkscores reads the in-memory list, so readscores should have loaded it first;
                ' for example, a full list whose lowest score is 50 gives 0 for a score of 40,
                ' which hides the name box and the save button.
                mtplace = checkscores(Value)
                If mtplace = 0 Then
                    TextBox1.Visible = False
                    Button2.Visible = False
                End If
            End If
        End Set
    End Property
    

    Public Sub readscores()
        Dim i As Integer
        Dim tscore As New KRDB
        tscore.AddStringField(25)
        tscore.AddIntegerField()
        ' The field layout, a 25-character string then an integer, is declared before opening and
        ' must match in every routine that opens this file.
        tscore.OpenDatabase(apppath() & "scores")
        For i = 1 To 10
            tscore.ReadRecord(i)
            names(i) = tscore.StrField(0)
            scorevalues(i) = tscore.IntField(1)
        Next i
        tscore.CloseDatabase()
        displayscores()

    End Sub

    ''' <summary>
    ''' Writes the list back as records 1 to 10, in readscores' layout.
    ''' </summary>
    Public Sub writescores()
        Dim i As Integer
        Dim tscore As New KRDB
        tscore.AddStringField(25)
        tscore.AddIntegerField()
        tscore.OpenDatabase(apppath() & "scores")
        For i = 1 To 10
            tscore.StrField(0) = names(i)
            tscore.IntField(1) = scorevalues(i)
            tscore.WriteCurrentRecord(i)
        Next i
        tscore.CloseDatabase()
    End Sub

    Public Sub displayscores()
        Dim i As Integer
        wgwin.cls()
        For i = 1 To 10
            ' Rows are 15 pixels apart from y 0, so row 10 sits at y 135 inside the 150-high area;
            ' columns start at x 5, 25 and 175.
            wgwin.DrawTextClear(5, (i * 15) - 15, i.ToString)
            If names(i) = "" Then
                wgwin.DrawTextClear(25, (i * 15) - 15, "--------------------")
                wgwin.DrawTextClear(175, (i * 15) - 15, "-------")
            Else
                wgwin.DrawTextClear(25, (i * 15) - 15, names(i))
                wgwin.DrawTextClear(175, (i * 15) - 15, scorevalues(i).ToString)
            End If
        Next i
        wgwin.Rectangle(0, 0, wgwin.Width, wgwin.Height)
        wgwin.BlitScreen()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        ' A nonzero mtplace means a qualifying score has not been saved.
        If mtplace Then
            i = MsgBox("You have not saved you score.  Are you sure you want to exit?", MsgBoxStyle.YesNo, ProgName)
            If i <> MsgBoxResult.Yes Then Exit Sub
        End If
        ' Saves the in-memory list as it stands, so a cleared list or a declined save is written
        ' too.
        writescores()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim i, j As Integer
        Dim hname, sname As String
        If RegFlg = 0 Then
            MsgBox("You may not save scores in Demo mode", MsgBoxStyle.OKOnly, "Demo")

        Else
            sname = TextBox1.Text
            ' A blank name becomes a space so that checkscores and displayscores do not treat the
            ' filled slot as empty.
            If sname = "" Then sname = " "
            writeLastName(sname)
            If mtplace Then
                If mtplace > 0 Then
                    replacescore(sname, mcurrentscore, mtplace)
                Else
                    insertscore(sname, mcurrentscore, System.Math.Abs(mtplace))
                End If

                ' Resetting makes a second click do nothing and stops the exit prompt about an
                ' unsaved score.
                mtplace = 0
                ' Sorts slots 1 to 10 by score ascending, carrying each name with its score; the
                ' loop below then reverses them to highest first by swapping 1 with 10, 2 with 9,
                ' through 5 with 6.
                Array.Sort(scorevalues, names, 1, 10, New CaseInsensitiveComparer)
                For i = 1 To 5
                    j = scorevalues(11 - i)
                    hname = names(11 - i)
                    scorevalues(11 - i) = scorevalues(i)
                    names(11 - i) = names(i)
                    scorevalues(i) = j
                    names(i) = hname
                Next i
                displayscores()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Overwrites one slot in place, with no shifting, for the empty-slot case.
    ''' </summary>
    Public Sub replacescore(ByVal tname As String, ByVal tscore As Integer, ByVal tindex As Integer)
        names(tindex) = tname
        scorevalues(tindex) = tscore
    End Sub
    ''' <summary>
    ''' Shifts slots tindex to 9 down by one, dropping slot 10, then writes the new entry; for
    ''' example, tindex 3 moves 9 to 10, 8 to 9, down to 3 to 4.
    ''' </summary>
    Public Sub insertscore(ByVal tname As String, ByVal tscore As Integer, ByVal tindex As Integer)
        Dim j As Integer
        For j = 9 To tindex Step -1
            names(j + 1) = names(j)
            scorevalues(j + 1) = scorevalues(j)
        Next
        names(tindex) = tname
        scorevalues(tindex) = tscore
    End Sub
    ''' <summary>
    ''' Returns the first empty slot as a positive index; otherwise returns minus the first slot,
    ''' scanning from 1, whose score is below tscore, or 0 if none is lower. For example, scores 90,
    ''' 80, 70 and tscore 75 give -3.
    ''' </summary>
    Public Function checkscores(ByVal tscore As Integer) As Integer
        Dim i As Integer
        For i = 1 To 10
            If names(i) = "" Or names(i) = Nothing Then
                checkscores = i
                Exit Function
            End If
        Next i
        For i = 1 To 10
            If tscore > scorevalues(i) Then
                checkscores = i * -1
                Exit Function
            End If
        Next i
        checkscores = 0
    End Function
    Public Function readLastName() As String
        Dim db As New KRDB
        Dim s As String
        db.AddStringField(25)
        db.AddIntegerField()
        db.OpenDatabase(apppath() & "scores")
        ' Record 11, past the ten score records, holds only the last name entered.
        db.ReadRecord(11)
        s = db.StrField(0)
        db.CloseDatabase()
        readLastName = s
    End Function
   
    Public Sub writeLastName(ByVal tname As String)
        Dim db As New KRDB
        db.AddStringField(25)
        db.AddIntegerField()
        db.OpenDatabase(apppath() & "scores")
        db.StrField(0) = tname
        ' Only the string field is set before record 11 is written.
        db.WriteCurrentRecord(11)
        db.CloseDatabase()
    End Sub

    Private Sub miclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles miclear.Click
        Dim i As Integer
        i = MsgBox("YAre you sure you want to clear all the scores?", MsgBoxStyle.YesNo, ProgName)
        If i <> MsgBoxResult.Yes Then Exit Sub
        ' Clears memory only; the file changes when closing calls writescores.
        For i = 1 To 10
            names(i) = ""
            scorevalues(i) = 0
        Next
        mtplace = 0
        ' Reassigning reruns the visibility rules against the cleared list, and for a nonzero
        ' score sets mtplace again.
        currentscore = mcurrentscore
        displayscores()
    End Sub

    Private Sub MiClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiClose.Click
        Dim i As Integer
        If mtplace Then
            i = MsgBox("You have not saved you score.  Are you sure you want to exit?", MsgBoxStyle.YesNo, ProgName)
            If i <> MsgBoxResult.Yes Then Exit Sub
        End If
        writescores()
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub MiHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MiHelp.Click
        runie("file://" & apppath() & "\help\Scores.htm")
    End Sub

End Class
