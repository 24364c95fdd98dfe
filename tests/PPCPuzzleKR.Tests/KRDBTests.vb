Imports PPCPuzzle

Public Class KRDBTests
    ''' <summary>
    ''' Both fields must be defined before opening, and the same layout must be used each time the
    ''' file is opened: a 25-character string, then an integer. OpenDatabase returns 1 on success.
    ''' </summary>
    Private Function Open(ByVal f As String) As KRDB
        Dim db As New KRDB
        db.AddStringField(25)
        db.AddIntegerField()
        Assert.Equal(1, db.OpenDatabase(f))
        Return db
    End Function

    <Fact>
    Public Sub RecordsAreWrittenReadDeletedAndTheSlotReused()
        Dim f As String = Path.GetTempFileName()
        ' GetTempFileName creates the file, so it is deleted to make OpenDatabase start an empty
        ' database.
        File.Delete(f)
        Dim db As KRDB = Open(f)
        For i As Integer = 1 To 3
            db.StrField(0) = "name" & i
            db.IntField(1) = i * 10
            ' AddCurrentRecord returns the new record's 1-based number.
            Assert.Equal(i, db.AddCurrentRecord())
        Next
        Assert.Equal(3, db.RecordCount)
        Assert.Equal(1, db.ReadRecord(2))
        Assert.Equal("name2", db.StrField(0))
        Assert.Equal(20, db.IntField(1))

        db.DeleteRecord(2)
        ' A deleted record reads back 0 with cleared fields, yet RecordCount stays 3 because the
        ' slot remains.
        Assert.Equal(0, db.ReadRecord(2))
        Assert.Equal("", db.StrField(0))
        Assert.Equal(3, db.RecordCount)

        db.StrField(0) = "again"
        db.IntField(1) = 99
        ' The next add reuses free slot 2 instead of appending a fourth record.
        Assert.Equal(2, db.AddCurrentRecord())
        Assert.Equal(3, db.RecordCount)
        db.CloseDatabase()

        ' Reopening reads the reused slot and the untouched record 3 back from disk.
        db = Open(f)
        db.ReadRecord(2)
        Assert.Equal("again", db.StrField(0))
        Assert.Equal(99, db.IntField(1))
        db.ReadRecord(3)
        Assert.Equal("name3", db.StrField(0))
        db.CloseDatabase()

        ' Append mode cannot be read, so it fails and leaves the file free to open again.
        Assert.Equal(0, db.OpenDatabase(f, FileMode.Append))
        Assert.Equal(1, db.OpenDatabase(f, FileMode.Open))
        db.CloseDatabase()
        File.Delete(f)
    End Sub
End Class
