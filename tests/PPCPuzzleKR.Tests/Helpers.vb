Imports System.Reflection

' Module state is shared, so no two tests run at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Friend Module Helpers
    ''' <summary>
    ''' Reads a private field of an object, or of the game module when obj is Nothing.
    ''' </summary>
    Function Peek(ByVal obj As Object, ByVal name As String) As Object
        Dim t As Type = If(obj Is Nothing, GetType(game), obj.GetType())
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance).GetValue(obj)
    End Function

    Private loaded As Boolean = False

    ''' <summary>
    ''' Starts a bordered game at the given level, loading the pictures as the main window does first.
    ''' </summary>
    Sub NewGame(ByVal level As Integer)
        If Not loaded Then
            InitGame()
            loaded = True
        End If
        useboarders = 1
        ResetGame(level)
    End Sub

    ''' <summary>
    ''' The home column and row of the piece in each cell of the board in play.
    ''' </summary>
    Function Board() As String
        Dim rx As Byte(,) = Peek(Nothing, "rgridx"), ry As Byte(,) = Peek(Nothing, "rgridy")
        Dim s As String = ""
        For y As Integer = 0 To Peek(Nothing, "gridct")
            For x As Integer = 0 To Peek(Nothing, "gridct")
                s &= rx(x, y) & "," & ry(x, y) & " "
            Next
        Next
        Return s
    End Function

    ''' <summary>
    ''' Taps the middle of a cell of a 25-piece board.
    ''' </summary>
    Sub Tap(ByVal x As Integer, ByVal y As Integer)
        gwin_MDOWN(x * 48 + 24, y * 48 + 24)
    End Sub
End Module
