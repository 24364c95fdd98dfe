''' <summary>
''' Exercises the game's forms by calling their handlers and methods directly, with no user input,
''' and checks what each writes to disk or to its controls. Several tests go through files that
''' outlive the form: the score table and last name in the application folder, and the demo date
''' record under the root windows folder. These files let a later instance see what an earlier one
''' saved. Tests that use these files delete them first or afterwards, so each starts from a known
''' state.
''' </summary>
Public Class FormTests
    <Fact>
    Public Sub ScoresAndLastNameCarryToTheNextForm()
        ' Deleting the score file makes readscores start from an empty table, so only the two
        ' inserted entries appear.
        File.Delete(apppath() & "scores")
        Dim first As New TopScores
        first.readscores()
        first.insertscore("Ann", 300, 1)
        first.insertscore("Bob", 500, 1)
        first.writescores()
        first.writeLastName("Bob")

        Dim nxt As New TopScores
        nxt.readscores()
        ' Slot 0 of both arrays stays unused (Nothing and 0), ranks start at 1 sorted highest
        ' first, so Bob's 500 sits above Ann's 300 although it was inserted later, and an empty
        ' name with score 0 follows the last entry.
        Assert.Equal({Nothing, "Bob", "Ann", ""}, CType(Peek(nxt, "names"), String()).Take(4))
        Assert.Equal({0, 500, 300, 0}, CType(Peek(nxt, "scorevalues"), Integer()).Take(4))
        Assert.Equal("Bob", nxt.readLastName())
    End Sub

    <Fact>
    Public Sub PictureLoaderListsPicturesNotCursors()
        Dim dialog As New PictureLoader
        dialog.Path = apppath()
        dialog.Show()
        Dim names = dialog.Files.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
        dialog.Close()
        ' The application folder is expected to list only the one jpg picture, so other files
        ' there, such as cursors, are filtered out.
        Assert.Equal({"Statue1.jpg"}, names)
    End Sub

    <Fact>
    Public Sub SaveDialogAddsTheExtension()
        Dim dialog As New FileDialog
        dialog.DialogType = 1
        ' A fresh folder under the temp path means no existing file can affect the save.
        dialog.Path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        dialog.FName.Text = "level1"
        ' dook runs the OK step directly; the typed "level1" gains the ".gam" extension, and the
        ' dialog result is set to OK.
        dialog.dook()
        Assert.Equal("level1.gam", dialog.FileName)
        Assert.Equal(DialogResult.OK, dialog.DialogResult)
    End Sub

    <Fact>
    Public Sub ResetLeavesChildControlsDrawable()
        Dim win As New PPCForm
        win.ZeusAddLabel(0, 0, 0, 100, 20, "Score")
        win.Reset()
        Using bm As New Bitmap(100, 20)
            ' The test passes if drawing a label after Reset raises no exception.
            win.ZeusLabelArray(0).DrawToBitmap(bm, New Rectangle(0, 0, 100, 20))
        End Using
    End Sub

    ''' <summary>
    ''' Writes a date record of today minus daysAgo, padded to 30 characters, then 20 blank
    ''' characters and a short 1, each string length-prefixed by BinaryWriter.
    ''' </summary>
    Private Sub WriteDateFile(ByVal daysAgo As Integer)
        Using w As New BinaryWriter(New FileStream("\windows\" & regname, FileMode.Create))
            w.Write(Now.Date.AddDays(-daysAgo).ToString().PadRight(30))
            w.Write("".PadRight(20))
            w.Write(CShort(1))
        End Using
    End Sub

    <Fact>
    Public Sub DemoDaysRunFromTheDateFile()
        Dim main As New MainForm
        Dim key As String = ""
        Try
            File.Delete("\windows\" & regname)
            ' With no date file the full 15 days remain.
            Assert.Equal("Demo, 15 Days Left", main.CheckRegdat(key))
            WriteDateFile(10)
            ' A date 10 days ago leaves 15 - 10 = 5 days.
            Assert.Equal("Demo, 5 Days Left", main.CheckRegdat(key))
            WriteDateFile(16)
            ' At 16 days the 15-day demo period is over.
            Assert.Equal("Demo Expired", main.CheckRegdat(key))
        Finally
            File.Delete("\windows\" & regname)
        End Try
    End Sub
End Class
