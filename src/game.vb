' Runs a picture-swap puzzle on a 240-pixel square board: readsettings cuts the current picture
' into a 5x5 or 10x10 grid and deals the pieces so none starts at home, and gwin_MDOWN treats one
' tap as a selection and the next as a swap. redraw paints every cell from the module arrays,
' locks pieces that have reached home, scores them and returns how many are left, and the game
' ends when that count is zero. rgridx and rgridy record which piece sits in each cell and sgrid
' records each cell's state, while gridsz, gridct and targrect must change together whenever the
' level changes. Games are saved and loaded as KRDB files, and the last picture name is stored so
' the next start reopens it.
Imports System.IO
Imports System.Xml.Serialization
Imports System.Math
Imports System.Reflection
Imports System.Timers
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.Win32

Partial Module game


    Public WithEvents gwin As New PPCForm
    ''' <summary>
    ''' Pixel side of one cell; readsettings and loadgame set it to 48 at level 1 and 24 otherwise,
    ''' so the board spans 240 pixels either way.
    ''' </summary>
    Dim gridsz As Integer = 24
    ''' <summary>
    ''' Highest cell index, not the count: 4 gives a 5x5 board and 9 a 10x10 board, so loops run 0
    ''' To gridct and the (10, 10) arrays fit both.
    ''' </summary>
    Dim gridct As Integer = 9 '24x24 9x9

    Public ProgName As String = "PocketPuzzle"
    Public regname As String = "ppzwin.dll"
    Public rpn() As Byte = New Byte(55) {}

    Public score As Integer = 0
    ''' <summary>
    ''' Pixel origin of each piece's square in the source picture, set to index times gridsz; the
    ''' largest value, 9 * 24 = 216 or 4 * 48 = 192, fits in a Byte.
    ''' </summary>
    Dim gridx(10, 10) As Byte
    Dim gridy(10, 10) As Byte
    ''' <summary>
    ''' For the screen cell (x, y), the home column and row of the piece now shown there; a cell is
    ''' solved where rgridx(x, y) = x and rgridy(x, y) = y. While dealing, 255 marks a cell as
    ''' empty.
    ''' </summary>
    Dim rgridx(10, 10) As Byte
    Dim rgridy(10, 10) As Byte
    ''' <summary>
    ''' Cell state: 0 free, 1 selected, 2 locked at home. Locked cells can be neither selected nor
    ''' swapped into.
    ''' </summary>
    Public sgrid(10, 10) As Byte
    Dim GameLevel As Integer = 1
    Dim Animation As Integer = 1
    ''' <summary>
    ''' selected is 1 while a first tap at (selectx, selecty) waits for its partner.
    ''' </summary>
    Public selectx, selecty, selected As Byte
    Dim tilesleft As Integer = 0
    Public tilescore As Integer = 100
    Dim totalclicks As Integer = 0
    Public gamestart As Integer = 0
    ''' <summary>
    ''' Set to 1 by dopeek, so that the next tap in gwin_MDOWN is read against the solved view it
    ''' drew.
    ''' </summary>
    Dim PeekMode As Integer = 0
    Dim PicName As String
    Public useboarders As Integer = 1
    ''' <summary>
    ''' Destination rectangle shared by DrawBitmap and DrawCurs, which move only its corner; its
    ''' size must be reset to gridsz whenever the level changes.
    ''' </summary>
    Dim targrect As New Rectangle

    Public Sub gwin_MDOWN(ByVal mx As Integer, ByVal my As Integer) Handles gwin.MDown
        Dim x, y As Integer

        ' Taps at pixel row 240 or lower fall on the score strip that drawscore paints, not on the
        ' board.
        If my >= 240 Then Exit Sub

        ' gamestart is 0 while displaypicture shows a preview, so the board refuses taps until a
        ' game is dealt.
        If gamestart = 0 Then
            playsound("thud.wav")
            Exit Sub
        End If

        ' Converts pixels to a cell; with gridsz 48, a tap at mx 100 gives column 2.
        x = Fix(mx / gridsz)
        y = Fix(my / gridsz)

        ' In the peek view each square shows a piece's home, so this branch finds the screen cell
        ' whose piece belongs at (x, y), selects it, and redraws the scrambled board with the
        ' cursor on that cell.
        If PeekMode = 1 And selected = 0 Then
            ' A piece locked at home is the one in the tapped cell, and it stays locked.
            If sgrid(x, y) = 2 Then
                playsound("thud.wav")
                Exit Sub
            End If
            playsound("click.wav")
            For x1 As Byte = 0 To gridct
                For y1 As Byte = 0 To gridct
                    If rgridx(x1, y1) = x And rgridy(x1, y1) = y Then
                        selectx = x1
                        selecty = y1
                    End If
                Next
            Next
            selected = 1
            redraw()
            DrawCurs(1, selectx * gridsz, selecty * gridsz)
            gwin.BlitScreen()
            sgrid(selectx, selecty) = 1
            PeekMode = 0
            Exit Sub
        End If

        If selected = 0 Then
            If sgrid(x, y) = 2 Then
                playsound("thud.wav")
                Exit Sub
            End If
            playsound("click.wav")
            DrawCurs(1, x * gridsz, y * gridsz)
            gwin.BlitScreen()
            sgrid(x, y) = 1
            selectx = x
            selecty = y
            selected = 1
            Exit Sub
        End If

        ' A second tap after peeking still swaps with the tapped screen cell; clearing PeekMode
        ' stops a later first tap from being read against the peek view.
        If PeekMode = 1 Then
            PeekMode = 0
        End If

        If sgrid(x, y) = 2 Then
            playsound("thud.wav")
            Exit Sub
        End If

        ' Tapping the selected cell again cancels the selection, and redraw erases its cursor.
        If x = selectx And y = selecty Then
            playsound("click.wav")
            selected = 0
            sgrid(selectx, selecty) = 0
            redraw()
            Exit Sub
        End If

        ' Each swap costs a tenth of tilescore, 10 points at level 1 and 30 at level 2, and the
        ' score never drops below 0.
        totalclicks = totalclicks + 1
        score -= tilescore / 10
        If score < 0 Then score = 0
        playsound("click.wav")
        Dim x2, y2 As Byte
        ' Exchanges the pieces of the two cells. Neither cell can be locked here, because locked
        ' cells refuse both selection and targeting.
        x2 = rgridx(x, y)
        y2 = rgridy(x, y)
        rgridx(x, y) = rgridx(selectx, selecty)
        rgridy(x, y) = rgridy(selectx, selecty)
        rgridx(selectx, selecty) = x2
        rgridy(selectx, selecty) = y2

        sgrid(selectx, selecty) = 0
        selected = 0
        ' redraw locks and scores any piece the swap brought home and returns how many cells are
        ' still wrong; zero means the picture is complete.
        tilesleft = redraw()
        If tilesleft = 0 Then
            redraw()
            MsgBox("!!! Congratulations!!!  You Completed the puzzle in " + totalclicks.ToString + " Turns", 0, "!!! Winner !!!")
            Call dotopscores(score)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Paints every cell into the back buffer and, during play, overlays the dark cursor on each
    ''' cell whose piece is away from home, returning their count. A piece found home for the first
    ''' time gets sgrid 2 and adds tilescore, doubled when borders are off, so each piece scores
    ''' once. In preview (gamestart 0) nothing is locked or counted and 0 is returned.
    ''' </summary>
    Function redraw() As Integer
        Dim landed As Integer = 0, x, c, y As Integer
        c = 0
        For y = 0 To gridct
            For x = 0 To gridct
                Call DrawBitmap(x * gridsz, y * gridsz, rgridx(x, y), rgridy(x, y))
                If gamestart = 1 Then
                    If rgridx(x, y) = x And rgridy(x, y) = y Then
                        If sgrid(x, y) <> 2 Then
                            sgrid(x, y) = 2
                            ' landed keeps the sound to once per redraw, even when several pieces
                            ' land at once.
                            If landed = 0 Then playsound("big.wav")
                            If useboarders = 1 Then score = score + tilescore Else score = score + tilescore * 2
                            landed = 1
                        End If
                    Else
                        Call DrawCurs(2, x * gridsz, y * gridsz)
                        c = c + 1
                    End If
                End If
            Next
        Next
        tilesleft = c
        ' The grey name strip during preview, the score strip during play.
        If gamestart = 0 Then drawscore(0) Else drawscore(1)
        gwin.BlitScreen()
        Return c
    End Function

    Public Sub drawscore(ByVal mode As Integer)
        If score < 0 Then score = 0
        ' Mode 0 shows the picture name for preview; any other mode shows score, turns and pieces
        ' left.
        If mode = 0 Then
            gwin.FormBrushColor = Color.FromArgb(200, 200, 200)
            gwin.FillRectangle(0, 241, 240, 40)
            gwin.DrawTextCenter(115, 240, "Picture")
            gwin.DrawTextCenter(115, 254, PicName)
            Exit Sub
        End If
        gwin.FormBrushColor = Color.FromArgb(255, 200, 150)
        gwin.FillRectangle(0, 241, 240, 40)
        ' Format pads with zeros, so a score of 1200 shows as 001200.
        gwin.DrawTextCenter(115, 240, "Score " + Format(score, "000000"))
        gwin.DrawText(5, 254, "Turns " + Format(totalclicks, "00000"))
        gwin.DrawText(120, 254, "Pieces Left " + tilesleft.ToString)
    End Sub

    Public Sub InitGame()
        ' The pictures must be in image slots 0 to 2 before readsettings deals, because dealing
        ' draws from them.
        LoadPics()
        gwin.UpdateAuto = 0
        gwin.SetFont("-", 9, 1)
        readsettings()
        gwin.cls()
        redraw()
    End Sub

    Public Sub ResetGame(ByVal stlvl As Integer)
        GameLevel = stlvl
        ' A fresh copy of the picture is read from apppath() + PicName before the border and the
        ' new deal are applied.
        gwin.ZeusImageArray(0).img.Dispose()
        gwin.ZeusImageArray(0).img = New Bitmap(apppath() + PicName)
        ' The border is painted into the source picture itself, a 3-pixel band on each edge of the
        ' 240-pixel square outlined in black, so the edge pieces carry it.
        If useboarders = 1 Then
            Dim mg As Graphics = Graphics.FromImage(gwin.ZeusImageArray(0).img)
            Dim br As New SolidBrush(Color.FromArgb(202, 192, 40))
            Dim pn As New Pen(Color.Black)
            mg.FillRectangle(br, 0, 0, 240, 3)
            mg.FillRectangle(br, 0, 0, 3, 240)
            mg.FillRectangle(br, 237, 0, 3, 240)
            mg.FillRectangle(br, 0, 237, 240, 3)
            mg.DrawRectangle(pn, 0, 0, 239, 239)
            mg.DrawRectangle(pn, 3, 3, 233, 233)
            pn.Dispose()
            br.Dispose()
            mg.Dispose()
        End If
        readsettings()
        redraw()
    End Sub

    Public Sub LoadPics()
        gwin.SetFont("-", 12, 1)
        gwin.DrawText(10, 20, "Loading Images ....")
        gwin.BlitScreen()
        ' Slot 0 holds the puzzle picture named by getlastfile, slot 1 the selection cursor and
        ' slot 2 the out-of-place cursor.
        Dim tst As String = getlastfile()
        gwin.AddBitmap(0, tst)
        PicName = tst
        gwin.AddBitmap(1, "BlackYellowCurs.bmp")
        gwin.AddBitmap(2, "BlackCurs.bmp")
        If useboarders = 1 Then
            Dim mg As Graphics = Graphics.FromImage(gwin.ZeusImageArray(0).img)
            Dim br As New SolidBrush(Color.FromArgb(202, 192, 40))
            Dim pn As New Pen(Color.Black)
            mg.FillRectangle(br, 0, 0, 240, 3)
            mg.FillRectangle(br, 0, 0, 3, 240)
            mg.FillRectangle(br, 237, 0, 3, 240)
            mg.FillRectangle(br, 0, 237, 240, 3)
            mg.DrawRectangle(pn, 0, 0, 239, 239)
            mg.DrawRectangle(pn, 3, 3, 233, 233)
            pn.Dispose()
            br.Dispose()
            mg.Dispose()
        End If
        gwin.SetBitmapColor(1, 248, 252, 248)
        gwin.SetBitmapColor(2, 248, 252, 248)
        gwin.SetFont("-", 9, 1)

    End Sub

    ''' <summary>
    ''' Deals a new game at GameLevel: it resets the counters, sets the cell size, grid size and
    ''' base score, clears sgrid, computes each piece's pixel origin and then shuffles.
    ''' </summary>
    Public Sub readsettings()
        gamestart = 1
        totalclicks = 0
        score = 0

        If GameLevel = 1 Then
            gridsz = 48
            gridct = 4
            tilesleft = 25
            tilescore = 100

        Else
            gridsz = 24
            gridct = 9
            tilesleft = 100
            tilescore = 300
        End If

        targrect.Width = gridsz
        targrect.Height = gridsz

        Dim x, y, tx, ty As Integer
        For y = 0 To gridct
            For x = 0 To gridct
                sgrid(x, y) = 0
            Next
        Next
        For y = 0 To gridct
            For x = 0 To gridct
                gridx(x, y) = x * gridsz
                gridy(x, y) = y * gridsz
            Next
        Next
' Every cell gets the empty mark 255 again each time the deal has to restart.
tryagain:
        For x = 0 To gridct
            For y = 0 To gridct
                rgridx(x, y) = 255
                rgridy(x, y) = 255
            Next
        Next
        For y = 0 To gridct
            For x = 0 To gridct
' Picks a free cell for the piece whose home is (x, y). A pick equal to the home is mirrored
' across the diagonal, so (2, 3) becomes (3, 2); on the diagonal the mirror is the same cell, as
' with (2, 2), so the whole deal restarts. Taken cells are retried, so no piece starts at home and
' no cell gets two pieces.
tryxy:
                tx = rnd(0, gridct)
                ty = rnd(0, gridct)
                If tx = x And ty = y Then
                    tx = y
                    ty = x
                End If
                If tx = x And ty = y Then GoTo tryagain
                If rgridx(tx, ty) <> 255 Then GoTo tryxy
                rgridx(tx, ty) = x
                rgridy(tx, ty) = y
                ' Draws each piece under the dark cursor as it is dealt and shows each row once it
                ' is done; InitGame and ResetGame then repaint the board with redraw.
                Call DrawBitmap(x * gridsz, y * gridsz, tx, ty)
                Call DrawCurs(2, x * gridsz, y * gridsz)
            Next
            gwin.BlitScreen()
        Next
    End Sub

    ''' <summary>
    ''' Copies the gridsz square of piece (tgridx, tgridy) from the picture into the back buffer at
    ''' the given pixel corner; callers call gwin.BlitScreen after drawing.
    ''' </summary>
    Public Sub DrawBitmap(ByVal xpos As Integer, ByVal ypos As Integer, ByVal tgridx As Integer, ByVal tgridy As Integer)
        targrect.X = xpos
        targrect.Y = ypos
        gwin.bmg.DrawImage(gwin.ZeusImageArray(0).img, targrect, gridx(tgridx, tgridy), gridy(tgridx, tgridy), gridsz, gridsz, GraphicsUnit.Pixel, gwin.ZeusImageArray(0).ia)
    End Sub

    ''' <summary>
    ''' Always reads a 24-pixel square from the cursor image and scales it to targrect, so at level
    ''' 1 the cursor is stretched to 48 pixels.
    ''' </summary>
    Public Sub DrawCurs(ByVal idx As Integer, ByVal xpos As Integer, ByVal ypos As Integer)
        targrect.X = xpos
        targrect.Y = ypos
        gwin.bmg.DrawImage(gwin.ZeusImageArray(idx).img, targrect, 0, 0, 24, 24, GraphicsUnit.Pixel, gwin.ZeusImageArray(idx).ia)
    End Sub

    ''' <summary>
    ''' Records 1 to 7 hold the settings and counters. From record 8, each cell's home column and
    ''' row follow as a pair, in row-major order.
    ''' </summary>
    Public Sub loadgame(ByVal tfil As String)
        Dim db As New KRDB
        db.AddIntegerField()
        If db.OpenDatabase(tfil, IO.FileMode.Open) = 0 Then
            MsgBox("Save Game not Found", 0, ProgName)
            Exit Sub
        End If
        totalclicks = 0
        score = 0
        gamestart = 0
        selectx = 0
        selecty = 0
        selected = 0
        db.ReadRecord(1)
        ' The saved gridsz and gridct bound the cell loop below, so the pairs are read with the
        ' board size the file was written with; both are set again from GameLevel afterwards. For
        ' a 10x10 board the pairs fill records 8 to 207.
        gridsz = db.IntField(0)
        db.ReadRecord(2)
        gridct = db.IntField(0)
        db.ReadRecord(3)
        GameLevel = db.IntField(0)
        db.ReadRecord(4)
        score = db.IntField(0)
        db.ReadRecord(5)
        totalclicks = db.IntField(0)
        db.ReadRecord(6)
        tilesleft = db.IntField(0)
        db.ReadRecord(7)
        useboarders = db.IntField(0)
        Dim x, y, c As Integer
        c = 8
        For y = 0 To gridct
            For x = 0 To gridct
                db.ReadRecord(c)
                rgridx(x, y) = db.IntField(0)
                c += 1
                db.ReadRecord(c)
                rgridy(x, y) = db.IntField(0)
                c += 1
                ' Pieces that are already home are locked again, so they cannot be moved and do
                ' not score a second time in redraw.
                If rgridx(x, y) = x And rgridy(x, y) = y Then sgrid(x, y) = 2 Else sgrid(x, y) = 0
            Next
        Next
        ' The picture name is field 1 of record 25 once a 40-character string field is added,
        ' matching savegame.
        db.AddStringField(40)
        db.ReadRecord(25)
        PicName = db.StrField(1)
        savelastfile(PicName)
        db.CloseDatabase()
        ' The saved name is opened from the application folder and given its border again, as in
        ' ResetGame.
        gwin.ZeusImageArray(0).img.Dispose()
        gwin.ZeusImageArray(0).img = New Bitmap(apppath() + PicName)
        If useboarders = 1 Then
            Dim mg As Graphics = Graphics.FromImage(gwin.ZeusImageArray(0).img)
            Dim br As New SolidBrush(Color.FromArgb(202, 192, 40))
            Dim pn As New Pen(Color.Black)
            mg.FillRectangle(br, 0, 0, 240, 3)
            mg.FillRectangle(br, 0, 0, 3, 240)
            mg.FillRectangle(br, 237, 0, 3, 240)
            mg.FillRectangle(br, 0, 237, 240, 3)
            mg.DrawRectangle(pn, 0, 0, 239, 239)
            mg.DrawRectangle(pn, 3, 3, 233, 233)
            pn.Dispose()
            br.Dispose()
            mg.Dispose()
        End If


        selected = 0
        gamestart = 1
        If GameLevel = 1 Then
            gridsz = 48
            gridct = 4
            tilescore = 100
        Else
            gridsz = 24
            gridct = 9
            tilescore = 300
        End If
        For y = 0 To gridct
            For x = 0 To gridct
                gridx(x, y) = x * gridsz
                gridy(x, y) = y * gridsz
            Next
        Next

        targrect.Width = gridsz
        targrect.Height = gridsz
        redraw()
    End Sub

    ''' <summary>
    ''' Writes the file loadgame reads, record for record.
    ''' </summary>
    Public Sub savegame(ByVal tfil As String)
        Dim db As New KRDB
        db.AddIntegerField()
        ' If the file cannot be created, nothing is written and no message is shown.
        If db.OpenDatabase(tfil, IO.FileMode.Create) = 0 Then Exit Sub
        Dim x, y, c As Integer
        c = 1
        ' This order is the order loadgame reads back from records 1 to 7.
        For Each tn As Integer In New Integer() {gridsz, gridct, GameLevel, score, totalclicks, tilesleft, useboarders}
            db.IntField(0) = tn
            db.WriteCurrentRecord(c)
            c += 1
        Next
        c = 8
        For y = 0 To gridct
            For x = 0 To gridct
                db.IntField(0) = rgridx(x, y)
                db.WriteCurrentRecord(c)
                c += 1
                db.IntField(0) = rgridy(x, y)
                db.WriteCurrentRecord(c)
                c += 1
            Next
        Next
        db.AddStringField(40)
        db.StrField(1) = PicName
        db.WriteCurrentRecord(25)
        db.CloseDatabase()
    End Sub

    Public Function getlastfile() As String
        Dim db As New KRDB
        db.AddStringField(40)
        ' When the LastPuzzle file cannot be opened, Statue1.jpg is stored and returned as the
        ' last picture.
        If db.OpenDatabase(apppath() + "LastPuzzle", IO.FileMode.Open) = 0 Then
            savelastfile("Statue1.jpg")
            Return "Statue1.jpg"
        End If
        db.ReadRecord(1)
        db.CloseDatabase()
        Return db.StrField(0)
    End Function

    ''' <summary>
    ''' Stores the picture name where getlastfile reads it, so the next start opens it.
    ''' </summary>
    Public Sub savelastfile(ByVal tname As String)
        Dim db As New KRDB
        db.AddStringField(40)
        If db.OpenDatabase(apppath() + "LastPuzzle", IO.FileMode.OpenOrCreate) = 0 Then Exit Sub
        db.StrField(0) = tname
        db.WriteCurrentRecord(1)
        db.CloseDatabase()
    End Sub

    Public Sub doloadpicture()
        Dim dialog As New PictureLoader
        dialog.Text = "Load Picture"
        dialog.DialogType = 0
        dialog.ShowFolders = False
        dialog.Path = apppath()
        dialog.ZeusOnly = True
        ' Cancel leaves the current game untouched; otherwise the chosen path goes to
        ' displaypicture.
        If dialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        Dim tstr As String = dialog.FullPath
        dialog.Dispose()
        displaypicture(tstr)
    End Sub


    ''' <summary>
    ''' Shows a picture as a preview: counters and selection are cleared, gamestart is 0, every
    ''' piece sits at home with sgrid cleared, and redraw paints the whole picture with its name
    ''' strip. Play begins only when a deal sets gamestart to 1.
    ''' </summary>
    Public Sub displaypicture(ByVal tpic As String)
        totalclicks = 0
        score = 0
        gamestart = 0
        selectx = 0
        selecty = 0
        selected = 0
        gwin.ZeusImageArray(0).img.Dispose()
        gwin.ZeusImageArray(0).img = New Bitmap(tpic)
        If useboarders = 1 Then
            Dim mg As Graphics = Graphics.FromImage(gwin.ZeusImageArray(0).img)
            Dim br As New SolidBrush(Color.FromArgb(202, 192, 40))
            Dim pn As New Pen(Color.Black)
            mg.FillRectangle(br, 0, 0, 240, 3)
            mg.FillRectangle(br, 0, 0, 3, 240)
            mg.FillRectangle(br, 237, 0, 3, 240)
            mg.FillRectangle(br, 0, 237, 240, 3)
            mg.DrawRectangle(pn, 0, 0, 239, 239)
            mg.DrawRectangle(pn, 3, 3, 233, 233)
            pn.Dispose()
            br.Dispose()
            mg.Dispose()
        End If
        ' Only the name that getfile returns is kept, and ResetGame and loadgame later open it as
        ' apppath() + PicName.
        PicName = getfile(tpic)
        savelastfile(PicName)
        Dim x, y As Integer
        For y = 0 To gridct
            For x = 0 To gridct
                rgridx(x, y) = x
                rgridy(x, y) = y
                sgrid(x, y) = 0
            Next
        Next
        redraw()

    End Sub

    ''' <summary>
    ''' Draws the solved picture, with the dark cursor on each square whose piece is elsewhere and
    ''' the selection cursor on the selected piece's home, and returns how many pieces are away. It
    ''' returns 0 and draws nothing when RegFlg is 0 or during a preview. It leaves tilesleft
    ''' unchanged.
    ''' </summary>
    Public Function dopeek() As Integer
        Dim x, y, c As Integer
        c = 0
        If RegFlg = 0 Then
            MsgBox("You may not peek in Demo mode", 0, "Demo")
            Exit Function
        End If
        If gamestart = 0 Then Exit Function
        PeekMode = 1
        For y = 0 To gridct
            For x = 0 To gridct
                Call DrawBitmap(x * gridsz, y * gridsz, x, y)
                If gamestart = 1 Then
                    If rgridx(x, y) = x And rgridy(x, y) = y Then
                    Else
                        Call DrawCurs(2, x * gridsz, y * gridsz)
                        c = c + 1
                    End If
                End If
                If selected = 1 AndAlso rgridx(selectx, selecty) = x AndAlso rgridy(selectx, selecty) = y Then DrawCurs(1, x * gridsz, y * gridsz)
            Next
        Next
        Call drawscore(1)
        gwin.BlitScreen()
        Return c
    End Function


End Module
