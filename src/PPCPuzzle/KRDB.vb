Option Explicit On 

Imports PPCPuzzle.KR
Namespace Global.PPCPuzzle
''' <summary>
''' Fixed-length record file. Each record is one status byte (1 live, 0 deleted) followed by the
''' fields in the order they were added. Record N, counted from 1, starts at byte RecordLen * (N -
''' 1), while fields are counted from 0. Build the layout with the Add...Field calls before any read
''' or write, and make it match the layout the file was written with.
''' </summary>
Public Class KRDB


    '
    '      Constructor
    '
    Sub New()
    End Sub
    ''' <summary>
    ''' Resets every defined field to empty or zero and marks the current record as live; the file
    ''' is not touched.
    ''' </summary>
    Public Sub ClearRecord()
        Dim tmax As Integer
        Dim xx As Integer

        RecordDeleted = 0

        tmax = FieldIndex - 1
        For xx = 0 To tmax
            Select Case FieldType(xx)
                Case 1
                    CurRecordStrings(xx) = ""
                Case 2
                    CurRecordIntegers(xx) = 0
                Case 3
                    CurRecordSingles(xx) = 0
            End Select
        Next xx

    End Sub
    '      File parameters
    Public FileName As String                                                    ' filename for the open file
    ''' <summary>
    ''' RecordRead and RecordWrite both wrap this one stream, so they share a single position; that
    ''' is why every read or write below seeks first.
    ''' </summary>
    Private KRDBFileSystem As System.IO.FileStream                               ' stream that actually reads from the record file
    Public RecordRead As System.IO.BinaryReader                                  ' reader object for record file
    Public RecordWrite As System.IO.BinaryWriter                                 ' writer object for record file
    Public FileOpen As Integer = 0                                               ' current state of record file I/O
    Public IDXFileSystem As System.IO.FileStream                                 ' stream that actually reads from the IDX file.
    Public IDXRead As System.IO.BinaryReader                                     ' reader object for IDX file
    Public IDXWrite As System.IO.BinaryWriter                                    ' writeer object for IDX file
    Public IDXFileOpen As Integer = 0                                            ' current state of IDX file
    '      Record structure parameters
    Private FieldLens(20) As Integer                                             ' record field size, in bytes
    Private FieldType(20) As Integer                                             ' record field types
    Private FieldPos(20) As Integer                                              ' record field positions in bytes
    Private FieldIndex As Integer = 0                                            ' number of fields in a record
    ''' <summary>
    ''' Starts at 1 to leave room for the status byte at the front of each record.
    ''' </summary>
    Private FieldOffset As Integer = 1                                           ' offset to the end of the record field structure
    '      Current record variables
    Private CurRecordStrings(20) As String                                       ' current record string fields
    Private CurRecordIntegers(20) As Integer                                     ' current record integer fields
    Private CurRecordSingles(20) As Single                                       ' current record single fields
    Private RecordDeleted As Integer                                             ' whether the current record has been deleted
    Private RecordLen As Integer = 1                                             ' record length

    '
    '       Database Construction procedures
    '
    Public Sub AddStringField(ByVal tLen As Integer)                             ' add a new string field to the record
        ' The extra byte is the length prefix that BinaryWriter.Write(String) puts before the
        ' text. That prefix is one byte only while the text is under 128 bytes, and the padded
        ' text fills tLen bytes only while each character encodes as one byte. So tLen must stay
        ' below 128. Example: AddStringField(25) takes 26 bytes.
        FieldType(FieldIndex) = 1
        FieldPos(FieldIndex) = FieldOffset
        FieldLens(FieldIndex) = tLen + 1
        FieldOffset = FieldOffset + tLen + 1
        FieldIndex = FieldIndex + 1
        RecordLen = RecordLen + tLen + 1
    End Sub
    ''' <summary>
    ''' Int32 and Single values are each written as 4 bytes.
    ''' </summary>
    Public Sub AddIntegerField()                                       ' add a new integer field the record
        FieldType(FieldIndex) = 2
        FieldPos(FieldIndex) = FieldOffset
        FieldLens(FieldIndex) = 4
        FieldOffset = FieldOffset + 4
        FieldIndex = FieldIndex + 1
        RecordLen = RecordLen + 4
    End Sub
    Public Sub AddSingleField()                                        ' add a new single field to the record
        FieldType(FieldIndex) = 3
        FieldPos(FieldIndex) = FieldOffset
        FieldLens(FieldIndex) = 4
        FieldOffset = FieldOffset + 4
        FieldIndex = FieldIndex + 1
        RecordLen = RecordLen + 4
    End Sub
    ''' <summary>
    ''' tmode is a System.IO.FileMode value from 1 (CreateNew) to 6 (Append); 3 is Open, which fails
    ''' when the file is missing, and 4 (OpenOrCreate) is the default. 6 opens the file write-only, so
    ''' it cannot be read and the stream is closed again. Returns 1 on success, or when a file is
    ''' already open (the new name is then ignored), and 0 otherwise.
    ''' </summary>
    Public Function OpenDatabase(ByVal fname As String, Optional ByVal tmode As Byte = 4) As Integer
        If FileOpen = 1 Then Return 1
        If tmode <= 0 Or tmode > 6 Then Return 0
        Try
            KRDBFileSystem = New System.IO.FileStream(fname, CType(tmode, System.IO.FileMode))
            RecordRead = New System.IO.BinaryReader(KRDBFileSystem)
        Catch
            If KRDBFileSystem IsNot Nothing Then KRDBFileSystem.Close()
            FileOpen = 0
            Return 0
        End Try
        RecordWrite = New System.IO.BinaryWriter(KRDBFileSystem)
        FileName = fname
        FileOpen = 1
        Return 1
    End Function
    ''' <summary>
    ''' Same rules as OpenDatabase, for the index file; FileName is left unchanged.
    ''' </summary>
    Public Function OpenIDX(ByVal fname As String, ByVal tmode As Byte) As Integer
        If IDXFileOpen = 1 Then Return 1
        If tmode <= 0 Or tmode > 6 Then Return 0
        Try
            IDXFileSystem = New System.IO.FileStream(fname, CType(tmode, System.IO.FileMode))
            IDXRead = New System.IO.BinaryReader(IDXFileSystem)
        Catch
            If IDXFileSystem IsNot Nothing Then IDXFileSystem.Close()
            IDXFileOpen = 0
            Return 0
        End Try
        IDXWrite = New System.IO.BinaryWriter(IDXFileSystem)
        IDXFileOpen = 1
        Return 1
    End Function
    Public Function CloseDatabase() As Integer
        If FileOpen = 0 Then Exit Function
        ' Flush first so buffered writes reach the file before the shared stream is closed. The
        ' function returns 0 in every case.
        KRDBFileSystem.Flush()
        RecordRead.Close()
        RecordWrite.Close()
        KRDBFileSystem.Close()
        FileOpen = 0
    End Function
    Public Function CloseIDX() As Integer
        If IDXFileOpen = 0 Then Exit Function
        IDXFileSystem.Flush()
        IDXRead.Close()
        IDXWrite.Close()
        IDXFileSystem.Close()
        IDXFileOpen = 0
    End Function

    '
    '      current record accessors
    '
    Default Public Property StrField(ByVal Index As Integer) As String          ' current record field accessor
        Get
            ' returns a string
            If Index > FieldIndex Then
                Return ""
            End If
            Select Case FieldType(Index)
                Case 1
                    Return CurRecordStrings(Index)
                Case 2
                    Return CurRecordIntegers(Index).ToString
                Case 3
                    Return CurRecordSingles(Index).ToString
                Case Else
            End Select
        End Get

        Set(ByVal Value As String)
            ' sets a current record field
            If Index > FieldIndex Then Exit Property
            Select Case FieldType(Index)
                Case 1
                    ' Text longer than the field keeps only its first tLen characters, so the
                    ' padded write stays exactly field-sized. With tLen 25, a 30-character name
                    ' keeps its first 25.
                    If Value.Length > FieldLens(Index) - 1 Then
                        CurRecordStrings(Index) = Mid(Value, 1, FieldLens(Index) - 1)
                    Else
                        CurRecordStrings(Index) = Value
                    End If
                Case 2
                    ' Val reads the leading number and gives 0 for non-numeric text, so
                    ' Val("12abc") is 12. Assigning to Integer rounds half to even, so "2.5"
                    ' stores 2.
                    CurRecordIntegers(Index) = Val(Value)
                Case 3
                    CurRecordSingles(Index) = Val(Value)
                Case Else
            End Select
        End Set
    End Property
    Public Property IntField(ByVal Index As Integer) As Integer
        Get
            If Index > FieldIndex Then
                Return 0
            End If
            ' Text fields are parsed with Val and Single fields are rounded to the nearest
            ' integer.
            Select Case FieldType(Index)
                Case 1
                    Return Val(CurRecordStrings(Index))
                Case 2
                    Return CurRecordIntegers(Index)
                Case 3
                    Return CurRecordSingles(Index)
                Case Else
            End Select
        End Get

        Set(ByVal Value As Integer)
            If Index > FieldIndex Then Exit Property
            Select Case FieldType(Index)
                Case 1
                    ' A number stored in a text field is kept in its ToString form.
                    CurRecordStrings(Index) = Value.ToString
                Case 2
                    CurRecordIntegers(Index) = Value
                Case 3
                    CurRecordSingles(Index) = Value
                Case Else
            End Select
        End Set
    End Property
    Public Property SngField(ByVal Index As Integer) As Single
        Get
            If Index > FieldIndex Then
                Return 0
            End If
            Select Case FieldType(Index)
                Case 1
                    Return Val(CurRecordStrings(Index))
                Case 2
                    Return CurRecordIntegers(Index)
                Case 3
                    Return CurRecordSingles(Index)
                Case Else
            End Select
        End Get

        Set(ByVal Value As Single)
            If Index > FieldIndex Then Exit Property
            Select Case FieldType(Index)
                Case 1
                    CurRecordStrings(Index) = Value.ToString
                Case 2
                    CurRecordIntegers(Index) = Value
                Case 3
                    CurRecordSingles(Index) = Value
                Case Else
            End Select
        End Set
    End Property
    '
    '      Database actions
    '
    Public Function AddCurrentRecord() As Integer
        ' writes the current record to the first available free spot in the db
        ' Reuses the first deleted slot, otherwise appends. RecordCount is read once when the loop
        ' starts, and each GetRecordStatus call moves the shared position, so the writer seeks
        ' again before the status byte.
        Dim RecordLives As Byte = 1
        Dim nextrecord, xx, ndx As Integer
        If FileOpen = 0 Then Return 0
        ndx = 0
        For xx = 1 To RecordCount
            If GetRecordStatus(xx) = 0 Then
                ' With RecordLen 31, record 3 starts at byte 62. The fields are written straight
                ' after the status byte, relying on the position this write leaves.
                RecordWrite.BaseStream.Seek((RecordLen * xx) - RecordLen, System.IO.SeekOrigin.Begin)
                RecordWrite.Write(RecordLives)
                ndx = xx
                Exit For
            End If
        Next
        If ndx = 0 Then
            ' No deleted slot was found, so the record goes at the end of the file.
            RecordWrite.BaseStream.Seek(0, System.IO.SeekOrigin.End)
            RecordWrite.Write(RecordLives)
            ndx = RecordCount + 1
        End If
        For nextrecord = 0 To FieldIndex - 1                          ' write the current record
            Select Case FieldType(nextrecord)
                Case 1      ' write a string
                    ' PadRight fills with nulls up to exactly tLen characters, and ReadRecord
                    ' strips them. It never shortens text, which is why the StrField setter
                    ' truncates.
                    RecordWrite.Write(CurRecordStrings(nextrecord).PadRight((FieldLens(nextrecord) - 1), CType(vbNullChar, Char)))
                Case 2
                    RecordWrite.Write(CurRecordIntegers(nextrecord))
                Case 3
                    RecordWrite.Write(CurRecordSingles(nextrecord))
                Case Else
            End Select
        Next
        ' Flush pushes the whole record through to the file before returning.
        RecordWrite.Flush()
        Return ndx
        ' return the index of the record we overwrote
    End Function
    ''' <summary>
    ''' Appends even when a deleted slot exists, so the new record is always the last one.
    ''' </summary>
    Public Sub AddCurrentRecordToEnd()                                                ' adds new record always to the end
        Dim RecordLives As Byte = 1
        Dim nextrecord As Integer
        If FileOpen = 0 Then Exit Sub
        RecordWrite.BaseStream.Seek(0, System.IO.SeekOrigin.End)
        RecordWrite.Write(RecordLives)
        For nextrecord = 0 To FieldIndex - 1                          ' write the current record
            Select Case FieldType(nextrecord)
                Case 1      ' write a string
                    RecordWrite.Write(CurRecordStrings(nextrecord).PadRight((FieldLens(nextrecord) - 1), CType(vbNullChar, Char)))
                Case 2
                    RecordWrite.Write(CurRecordIntegers(nextrecord))
                Case 3
                    RecordWrite.Write(CurRecordSingles(nextrecord))
                Case Else
            End Select
        Next
        RecordWrite.Flush()
    End Sub
    ''' <summary>
    ''' Overwrites record Record and marks it live.
    ''' </summary>
    Public Sub WriteCurrentRecord(ByVal Record As Integer)                        ' writes the current record to the specified record location
        Dim RecordLives As Byte = 1
        Dim nextrecord As Integer
        If Record < 1 Then Exit Sub
        If FileOpen = 0 Then Exit Sub
        RecordWrite.BaseStream.Seek((RecordLen * (Record) - RecordLen), System.IO.SeekOrigin.Begin)
        RecordWrite.Write(RecordLives)
        For nextrecord = 0 To FieldIndex - 1                          ' write the current record
            Select Case FieldType(nextrecord)
                Case 1      ' write a string
                    RecordWrite.Write(CurRecordStrings(nextrecord).PadRight((FieldLens(nextrecord) - 1), CType(vbNullChar, Char)))
                Case 2
                    RecordWrite.Write(CurRecordIntegers(nextrecord))
                Case 3
                    RecordWrite.Write(CurRecordSingles(nextrecord))
                Case Else
            End Select
        Next
        RecordWrite.Flush()
    End Sub

    '
    '   REMEMBER TO SETUP RECORD, INCLUDING THE EXTRA BYTE FOR STATUS!!!!!!!
    '
    Public Function ReadRecord(ByVal Record As Integer) As Integer
        ' Loads record Record into the current fields. Returns 1 for a live record. Returns 0 with
        ' all fields cleared for a deleted record or when the status byte cannot be read, for
        ' example past the end of the file. Returns 0 with the fields untouched when Record < 1 or
        ' no file is open.
        Dim x As Integer
        Dim tdel As Byte
        If Record < 1 Then Exit Function
        If FileOpen = 0 Then Exit Function

        ' -- Read status byte --

        RecordRead.BaseStream.Seek((RecordLen * Record) - RecordLen, System.IO.SeekOrigin.Begin)
        Try
            tdel = RecordRead.ReadByte
        Catch
            For x = 0 To FieldIndex - 1
                Select Case FieldType(x)
                    Case 1
                        CurRecordStrings(x) = ""
                    Case 2
                        CurRecordIntegers(x) = 0
                    Case 3
                        CurRecordSingles(x) = 0
                    Case Else
                End Select
            Next
            Return 0
        End Try

        If tdel = 0 Then
            ' -1 marks a deleted record; a failed read leaves RecordDeleted as it was.
            RecordDeleted = -1
            For x = 0 To FieldIndex - 1
                Select Case FieldType(x)
                    Case 1
                        CurRecordStrings(x) = ""
                    Case 2
                        CurRecordIntegers(x) = 0
                    Case 3
                        CurRecordSingles(x) = 0
                    Case Else
                End Select
            Next
            Return 0
        Else
            RecordDeleted = 0
            For x = 0 To FieldIndex - 1
                Select Case FieldType(x)
                    Case 1      ' read a string
                        ' ReadString reads the one-byte prefix and then all tLen stored
                        ' characters, padding included, so the next field starts in the right
                        ' place; the nulls are removed afterwards.
                        CurRecordStrings(x) = Replace(RecordRead.ReadString(), vbNullChar, "")
                    Case 2
                        CurRecordIntegers(x) = RecordRead.ReadInt32()
                    Case 3
                        CurRecordSingles(x) = RecordRead.ReadSingle()
                    Case Else
                End Select
            Next
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Returns 1 for a live record and 0 for a deleted one, for Record &lt; 1, or with no open
    ''' file. Record must not exceed RecordCount, because a read past the end is not caught here.
    ''' </summary>
    Public Function GetRecordStatus(ByVal Record As Integer) As Integer
        Dim tdel As Byte
        If Record < 1 Then Return 0
        If FileOpen = 0 Then Return 0

        RecordRead.BaseStream.Seek((RecordLen * Record) - RecordLen, System.IO.SeekOrigin.Begin)
        tdel = RecordRead.ReadByte
        If tdel = 0 Then
            Return 0
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Only the status byte is set to 0. The field bytes stay and the file keeps its length, so
    ''' RecordCount still counts the slot until AddCurrentRecord reuses it.
    ''' </summary>
    Public Sub DeleteRecord(ByVal Record As Integer)
        Dim RecordDeleted As Byte = 0
        If Record < 1 Then Exit Sub
        If FileOpen = 0 Then Exit Sub
        RecordWrite.BaseStream.Seek((RecordLen * Record) - RecordLen, System.IO.SeekOrigin.Begin)
        RecordWrite.Write(RecordDeleted)            ' delete byte always 0 for deleted record
    End Sub
    ''' <summary>
    ''' Deleted slots are counted too.
    ''' </summary>
    Public ReadOnly Property RecordCount() As Integer                             ' returns the number of extant records
        Get
            If FileOpen = 0 Then Return 0
            ' Seeking to the end moves the shared position, so callers must seek before their next
            ' read or write.
            RecordRead.BaseStream.Seek(0, System.IO.SeekOrigin.End)
            ' Floating division rounded to the nearest integer: 93 bytes with RecordLen 31 gives
            ' 3.
            Return (RecordRead.BaseStream.Position / RecordLen)
        End Get
    End Property
    '
    '       Index procedures
    '
    Public Property Index(ByVal IDXNum As Integer) As Integer                     ' Index accessor
        Get
            ' The index file is a flat array of Int32 values numbered from 1. Entry N is at byte 4
            ' * (N - 1), so entry 3 is at byte 8. OpenIDX must have succeeded first.
            IDXRead.BaseStream.Seek((4 * IDXNum) - 4, System.IO.SeekOrigin.Begin)
            Return (IDXRead.ReadInt32)
        End Get
        Set(ByVal Value As Integer)
            IDXWrite.BaseStream.Seek((4 * IDXNum) - 4, System.IO.SeekOrigin.Begin)
            IDXWrite.Write(Value)
        End Set
    End Property

End Class
End Namespace
