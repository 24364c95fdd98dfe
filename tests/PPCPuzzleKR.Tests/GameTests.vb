''' <summary>
''' Tests the puzzle's board rules through the game module's shared state: path splitting,
''' shuffling, tap handling with scoring, saving and loading, and remembering the last picture.
''' Private module fields are read by reflection, and tests run one at a time because they share the
''' same board.
''' </summary>
Public Class GameTests
    <Fact>
    Public Sub GetdirAndGetfileSplitAtEitherSeparator()
        ' getdir keeps the trailing separator, and both '/' and '\' work as separators.
        Assert.Equal("/games/", getdir("/games/a.gam"))
        Assert.Equal("a.gam", getfile("/games/a.gam"))
        Assert.Equal("\Games\", getdir("\Games\a.gam"))
        Assert.Equal("a.gam", getfile("\Games\a.gam"))
    End Sub

    <Theory>
    <InlineData(1, 25)>
    <InlineData(2, 100)>
    Public Sub NewGameLeavesNoPieceAtHome(ByVal level As Integer, ByVal pieces As Integer)
        ' Level 1 gives a 5 by 5 board (25 pieces) and level 2 gives a 10 by 10 board (100
        ' pieces); gridct is the highest index, so the loops include it.
        NewGame(level)
        Dim rx As Byte(,) = Peek(Nothing, "rgridx"), ry As Byte(,) = Peek(Nothing, "rgridy")
        Dim ct As Integer = Peek(Nothing, "gridct")
        For x As Integer = 0 To ct
            For y As Integer = 0 To ct
                ' rgridx and rgridy hold the home column and row of the piece in each cell, so a
                ' shuffled board must have no piece starting at home.
                Assert.False(rx(x, y) = x And ry(x, y) = y)
            Next
        Next
        Assert.Equal(pieces, Peek(Nothing, "tilesleft"))
        Assert.Equal(0, score)
    End Sub

    <Fact>
    Public Sub TapsSelectCancelSwapAndLock()
        NewGame(1)
        Dim rx As Byte(,) = Peek(Nothing, "rgridx"), ry As Byte(,) = Peek(Nothing, "rgridy")
        ' A first tap selects the cell: selected becomes 1 and the cell is marked 1.
        Tap(0, 0)
        Assert.Equal(1, selected)
        Assert.Equal(1, sgrid(0, 0))
        Tap(0, 0)
        Assert.Equal(0, selected)
        Assert.Equal(0, sgrid(0, 0))

        ' Move the piece in cell 0,0 to its home; the piece there may land home in 0,0 too.
        Dim hx As Integer = rx(0, 0), hy As Integer = ry(0, 0)
        ' If the piece at the target's home belongs in 0,0, the swap places both pieces, giving
        ' 200 rather than 100; e.g. home 3,1 holding a piece whose home is 0,0.
        Dim landed As Integer = If(rx(hx, hy) = 0 And ry(hx, hy) = 0, 2, 1)
        Tap(0, 0)
        Tap(hx, hy)
        ' A placed piece is marked 2 (locked) and is worth 100; only completed swaps count as
        ' clicks.
        Assert.Equal(2, sgrid(hx, hy))
        Assert.Equal(100 * landed, score)
        Assert.Equal(1, Peek(Nothing, "totalclicks"))

        ' A swap that places neither piece costs a tenth of a piece's value.
        Dim pair = (From p In Enumerable.Range(0, 25) From q In Enumerable.Range(0, 25)
                    Let px = p Mod 5, py = p \ 5, qx = q Mod 5, qy = q \ 5
                    Where p <> q And sgrid(px, py) = 0 And sgrid(qx, qy) = 0 _
                        And Not (rx(px, py) = qx And ry(px, py) = qy) And Not (rx(qx, qy) = px And ry(qx, qy) = py)
                    Select p, q).First()
        ' The chosen pair has two unlocked cells, and neither piece would land home after the
        ' swap.
        Tap(pair.p Mod 5, pair.p \ 5)
        Tap(pair.q Mod 5, pair.q \ 5)
        Assert.Equal(100 * landed - 10, score)
        Assert.Equal(2, Peek(Nothing, "totalclicks"))

        ' A locked piece ignores taps.
        Tap(hx, hy)
        Assert.Equal(0, selected)
        Assert.Equal(2, sgrid(hx, hy))
        Assert.Equal(100 * landed - 10, score)
    End Sub

    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    Public Sub SavedGameLoadsBackTheSame(ByVal level As Integer)
        Dim f As String = Path.Combine(Path.GetTempPath(), "test.gam")
        NewGame(level)
        Tap(0, 0)
        ' These two taps make one swap, so one click is saved.
        Tap(1, 0)
        ' An arbitrary score shows the score is read back from the file, not recomputed.
        score = 1234
        Dim saved As String = Board()
        savegame(f)

        ' Loading into a game of the other level (3 - level swaps 1 and 2) shows the file restores
        ' the level and board size.
        NewGame(3 - level)
        ' Clearing useboarders before loading proves the saved file carries its value of 1.
        useboarders = 0
        loadgame(f)
        Assert.Equal(saved, Board())
        Assert.Equal(1234, score)
        Assert.Equal(1, Peek(Nothing, "totalclicks"))
        Assert.Equal(level, Peek(Nothing, "GameLevel"))
        Assert.Equal(1, useboarders)
        Assert.Equal("Statue1.jpg", Peek(Nothing, "PicName"))
        File.Delete(f)
    End Sub

    <Fact>
    Public Sub LastPictureIsRemembered()
        savelastfile("Other.jpg")
        Assert.Equal("Other.jpg", getlastfile())
        ' Without the LastPuzzle file getlastfile falls back to Statue1.jpg.
        File.Delete(apppath() & "LastPuzzle")
        Assert.Equal("Statue1.jpg", getlastfile())
    End Sub
End Class
