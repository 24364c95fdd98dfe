''' <summary>
''' Hosts the game window and menus, and gates some options on a registration state kept in a small
''' binary file under \windows\. On load, CheckRegdat asks CheckDateFile for the stored first-run
''' date and key. It then either reports the copy as registered or counts the demo days left, and
''' that result decides whether gwin is shown and sets RegFlg. The game itself starts on the first
''' GameTimer tick, and fileloading ensures InitGame runs once. Menu handlers pass a mode to
''' ResetGame, set useboarders, and leave saving, loading, peeking and scores to shared routines.
''' The register dialog stores keys through WriteReg.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' Set to 1 at the end of Load and cleared on the first tick, so it marks a game start that is
    ''' still pending.
    ''' </summary>
    Private fileloading As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub MiQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MiQuit.Click
        Application.Exit()
    End Sub

    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ddd, tregval As String


        Me.Text = ProgName
        gwin.Left = 0
        gwin.Top = 0
        Me.Controls.Add(gwin)
        ddd = Me.CheckRegdat(tregval)
        If ddd <> "Registered" Then
            MsgBox(ddd, , ProgName & " Demo")
        End If
        ' An expired demo keeps the game window hidden. Every other result, including a registered
        ' one, shows it.
        If ddd = "Demo Expired" Then
            gwin.Visible = False
        Else
            gwin.Visible = True
        End If
        If ddd = "Registered" Then
            RegFlg = 1
        End If

        ' Starting the game from the timer lets Load return first. Clearing the flag and disabling
        ' the timer on the first tick means InitGame runs only once.
        fileloading = 1
        GameTimer.Enabled = True

    End Sub

    Private Sub GameTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GameTimer.Tick
        If fileloading = 1 Then
            fileloading = 0
            GameTimer.Enabled = False
            InitGame()
        End If
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ResetGame(0)
    End Sub

    Private Sub MiNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiNew.Click
        If RegFlg = 0 Then
            MsgBox("This Option is not available in Demo mode", , "Demo")
            Exit Sub
        End If
        useboarders = 0
        ResetGame(1)
    End Sub

    Private Sub mitop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mitop.Click
        dotopscores(0)
    End Sub

    ''' <summary>
    ''' Registration comes first: a key that CheckReg accepts returns "Registered" without looking
    ''' at the date. Otherwise the gap in days between the stored date and today, taken as an
    ''' absolute value, is compared with a 15-day trial.
    ''' </summary>
    Function CheckRegdat(ByRef tregval As String) As String
        Dim tdate As Date
        Dim treg As String
        tdate = CheckDateFile(treg)
        tregval = treg
        If CheckReg(treg) = True Then
            CheckRegdat = "Registered"
            Exit Function
        End If

        Dim difday, diffdates As Integer
        Dim numofdays As Double
        Dim temp As Long
        temp = System.Math.Abs(DateDiff(DateInterval.Day, tdate.Date, Now.Date))

        difday = CInt(temp.ToString)
        ' For example, a date stored 4 days ago gives "Demo, 11 Days Left". At exactly 15 days the
        ' text is "Demo, 0 Days Left", and from 16 days on it is "Demo Expired".
        If difday > 15 Then
            CheckRegdat = "Demo Expired"
            Exit Function
        End If
        diffdates = difday
        numofdays = 15 - CDbl(diffdates.ToString)
        CheckRegdat = "Demo, " & numofdays.ToString & " Days Left"
    End Function

    ''' <summary>
    ''' Returns the first-run date and passes the stored key out through treg. Any failure while
    ''' opening or reading the file falls to the Catch. The Catch creates the file with today's date
    ''' and a blank key, then reads both back so the caller sees the same values a later run would.
    ''' </summary>
    Function CheckDateFile(ByRef treg As String) As Date
        Dim fs As System.IO.FileStream
        Dim file As System.IO.BinaryWriter
        Dim filer As System.IO.BinaryReader
        Dim tempstr As String
        Dim tdate As Date
        Dim filever As Short
        filever = 1
        tdate = Now()
        Try

            fs = New System.IO.FileStream("\windows\" & regname, IO.FileMode.Open)
            filer = New System.IO.BinaryReader(fs)
            filer.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            tempstr = filer.ReadString.TrimEnd
            treg = filer.ReadString.TrimEnd
            filer.Close()
            fs.Close()
            tdate = CDate(tempstr)
        Catch
            fs = New System.IO.FileStream("\windows\" & regname, IO.FileMode.Create)
            filer = New System.IO.BinaryReader(fs)
            file = New System.IO.BinaryWriter(fs)

            tempstr = tdate.Date.ToString()
            file.BaseStream.Seek(0, IO.SeekOrigin.End)
            ' Each field is a length-prefixed string padded to a fixed width: 30 characters for
            ' the date and 20 for the key, followed by a Short version number. The padding is
            ' trimmed off when the fields are read.
            file.Write(tempstr.PadRight(30, Chr(32)))
            tempstr = ""
            file.Write(tempstr.PadRight(20, Chr(32)))
            file.Write(filever)
            filer.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            tempstr = filer.ReadString.TrimEnd
            tdate = CDate(tempstr)

            treg = filer.ReadString.TrimEnd
            file.Flush()
            filer.Close()
            file.Close()
            fs.Close()

        End Try
        CheckDateFile = tdate
    End Function

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim dialog As New About
        Dim treg, chk As String
        chk = CheckRegdat(treg)
        dialog.DemoLab.Text = chk
        dialog.Button1.Visible = False
        dialog.ShowDialog()
        dialog.Dispose()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim dialog As New About
        Dim reg, treg As String
        dialog.Panel2.Visible = True
        Dim Owner As New InTheHand.Owner
        dialog.RegName.Text = Owner.Name
        reg = CheckRegdat(treg)
        dialog.DemoLab.Text = reg
        dialog.KeyBox.Text = treg
        dialog.Text = "Register"
        dialog.ShowDialog()

        Dim temp As String

        ' A result of 1 is DialogResult.OK. The entered key is stored whether or not CheckReg
        ' accepts it, and RegFlg follows the result of the check.
        If dialog.DialogResult = 1 Then
            If CheckReg(dialog.KeyBox.Text) = True Then
                RegFlg = 1
                temp = dialog.KeyBox.Text
                WriteReg(temp)
                MsgBox("Registration Successful")
            Else
                RegFlg = 0
                temp = dialog.KeyBox.Text
                WriteReg(temp)
                MsgBox("Registration UnSuccessful")
            End If
        End If

        dialog.Dispose()

    End Sub
    ''' <summary>
    ''' Overwrites the key field in place. A one-byte length prefix plus 30 single-byte date
    ''' characters puts the key field at offset 31. Errors, such as a missing file, are swallowed.
    ''' </summary>
    Sub WriteReg(ByVal treg As String)
        Try
            Dim fs As System.IO.FileStream
            Dim file As System.IO.BinaryWriter
            fs = New System.IO.FileStream("\windows\" & regname, IO.FileMode.Open)
            file = New System.IO.BinaryWriter(fs)

            file.BaseStream.Seek(31, IO.SeekOrigin.Begin)
            file.Write(treg.PadRight(20, Chr(32)))
            file.Close()
            fs.Close()
        Catch
        End Try
    End Sub

    Private Sub MiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiSave.Click
        dosaveas()
    End Sub

    Private Sub MiLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiLoad.Click
        doloadfile()
    End Sub


    Private Sub MiHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MiHelp.Click
        runie("file://" & apppath() & "\help\Main.htm")
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Before a game has started, this menu item only plays a sound and no points are taken.
        If gamestart = 0 Then
            playsound("bulp.wav")
            Exit Sub
        End If
        dopeek()
        ' A peek costs three tile scores, for example 300 points when tilescore is 100. It only
        ' happens once a game has started.
        score = score - (tilescore * 3)
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        If RegFlg = 0 Then
            MsgBox("This Option is not available in Demo mode", , "Demo")
            Exit Sub
        End If
        useboarders = 0
        ResetGame(2)
    End Sub
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        doloadpicture()
    End Sub

    ''' <summary>
    ''' Starts the same mode as MiNew, but with useboarders set to 1.
    ''' </summary>
    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        useboarders = 1
        ResetGame(1)
    End Sub

    ''' <summary>
    ''' The useboarders = 1 counterpart of MenuItem11, starting mode 2.
    ''' </summary>
    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        useboarders = 1
        ResetGame(2)
    End Sub
End Class
