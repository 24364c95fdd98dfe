Option Explicit On 
Module Module1
    ''' <summary>
    ''' Flag values for the PlaySound API, combined with Or.
    ''' </summary>
    Public Enum SoundFlags
        SND_SYNC = 0
        SND_ASYNC = 1
        SND_NODEFAULT = 2
        SND_MEMORY = &H4
        SND_LOOP = &H8
        SND_NOSTOP = &H10
        SND_NOWAIT = &H2000
        SND_ALIAS = &H10000
        SND_ALIAS_ID = &H110000
        SND_FILENAME = &H20000
        SND_RESOURCE = &H40004
    End Enum
    Public LastPlayer As String

    ''' <summary>
    ''' 0 means demo mode, in which dosaveas and doloadfile refuse to run.
    ''' </summary>
    Public RegFlg As Integer = 0
    Const VK_LEFT As Integer = 37
    Const VK_RETURN As Integer = 13
    Const VK_ALT As Integer = 18
    Const VK_C As Integer = 67
    Const VK_D As Integer = 68
    Const VK_I As Integer = 73
    Const KEYEVENTF_KEYUP As Integer = 2
    Public grnd As New System.Random
    Public GameCount As Integer = 0
    ''' <summary>
    ''' Random.Next excludes its upper bound, so tmax + 1 makes the range inclusive and rnd(1, 6)
    ''' returns 1 to 6. tmax must be below Integer.MaxValue or the addition overflows.
    ''' </summary>
    Public Function rnd(ByVal tmin As Integer, ByVal tmax As Integer)
        rnd = grnd.Next(tmin, tmax + 1)
    End Function
    Public Function apppath() As String
        ' Location is the plain path of the running executable. The result ends in the platform's
        ' directory separator so a file name can be appended directly, as in apppath() & "scores".
        apppath = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location) & System.IO.Path.DirectorySeparatorChar
    End Function
    ''' <summary>
    ''' Starts iexplore.exe with tpath as its command line.
    ''' </summary>
    Public Sub runie(ByVal tpath As String)
        Dim processinformation As New ProcessInfo
        Dim progstr As String = "iexplore.exe"
        CreateProcess(progstr, tpath, IntPtr.Zero, IntPtr.Zero, 0, 0, IntPtr.Zero, IntPtr.Zero, New Byte(128) {}, processinformation)
    End Sub
    ''' <summary>
    ''' Passed by reference, so CreateProcess fills these four fields in declared order; they must
    ''' stay Integer and in this order.
    ''' </summary>
    <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential)> _
    Class ProcessInfo
        Public Process As Integer
        Public Thread As Integer
        Public ProcessID As Integer
        Public ThreadID As Integer
    End Class
    <System.Runtime.InteropServices.DllImport("coredll.Dll", EntryPoint:="CreateProcess", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Private Function CreateProcess( _
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef strImageName As String, _
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef strCmdLine As String, _
    ByVal pProcessAttributes As IntPtr, _
    ByVal pThreadAttributes As IntPtr, _
    ByVal bInheritsHandle As Integer, _
    ByVal dwCreationFlags As Integer, _
    ByVal pEnvironment As IntPtr, _
    ByVal pCurrentDir As IntPtr, _
    ByVal bArray() As Byte, _
    ByVal oProc As ProcessInfo _
    ) As Integer
    End Function
    ''' <summary>
    ''' tfile is relative to the program folder. SND_FILENAME Or SND_ASYNC is &amp;H20001.
    ''' </summary>
    Public Sub playsound(ByVal tfile As String)
        ' Specify as much path as required here.
        Dim SoundName As String = apppath() & tfile

        ' This call specifies the filename to be played as the first parameter.
        ' .. the second parameter specifies a module or instance handle.... Null here
        ' .. since specific instance handles are required to load only resources.
        ' .. the third parameter specifies various options to control playback.
        ' In this case the asynchronous flag lets the call return while the sound is still playing.
        WCE_PlaySound(SoundName, IntPtr.Zero, SoundFlags.SND_FILENAME Or SoundFlags.SND_ASYNC)
    End Sub
    <Runtime.InteropServices.DllImport("CoreDll.dll", EntryPoint:="PlaySound", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Function WCE_PlaySound(<Runtime.InteropServices.MarshalAs(Runtime.InteropServices.UnmanagedType.VBByRefStr)> ByRef szSound As String, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer
        ' WCE_PlaySound is an existing API for playing WAV files by filename.
    End Function
    <Runtime.InteropServices.DllImport("CoreDll.dll", EntryPoint:="PlaySound", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Function WCE_PlaySoundBytes(ByVal szSound() As Byte, ByVal hMod As IntPtr, ByVal flags As Integer) As Integer
        ' WCE_PlaySoundBytes plays WAV data held as bytes in memory.
    End Function
    <Runtime.InteropServices.DllImport("coredll.dll", EntryPoint:="keybd_event", ExactSpelling:=True, CharSet:=Runtime.InteropServices.CharSet.Ansi, SetLastError:=True)> _
    Public Sub keybd_event(ByVal bVK As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    End Sub
    ''' <summary>
    ''' ShowDialog blocks until the score form closes; the form is disposed afterwards.
    ''' </summary>
    Public Sub dotopscores(ByVal curscore As Integer)
        Dim tscore As New TopScores

        tscore.readscores()
        tscore.currentscore = curscore
        tscore.ShowDialog()
        tscore.Dispose()

    End Sub
    ''' <summary>
    ''' The layout must match the scores file: a 25-character text field (field 0) and an integer
    ''' (field 1), so each record is 31 bytes. FileMode.Open fails on a missing file, so the result
    ''' is then 0.
    ''' </summary>
    Public Function gettopscore() As Integer
        Dim db As New KRDB

        db.AddStringField(25)
        db.AddIntegerField()

        If db.OpenDatabase(apppath() & "scores", IO.FileMode.Open) = 0 Then Exit Function

        ' A missing or deleted record 1 leaves the fields cleared, so the result is then 0.
        db.ReadRecord(1)
        gettopscore = db.IntField(1)
        db.CloseDatabase()

    End Function
    Public Sub dosettings()

    End Sub
    ''' <summary>
    ''' Returns dat up to and including the last backslash or slash, so "\Games\a.gam" gives
    ''' "\Games\" and "/Games/a.gam" gives "/Games/". Without either the loop falls through to the
    ''' label and returns "".
    ''' </summary>
    Public Function getdir(ByVal dat As String) As String
        Dim x As Integer
        On Error GoTo maderror
        For x = Len(dat) To 1 Step -1
            If Mid$(dat, x, 1) = "\" Or Mid$(dat, x, 1) = "/" Then
                getdir = Mid$(dat, 1, x)
                Exit Function
            End If
        Next x
maderror:
        getdir = ""
    End Function
    ''' <summary>
    ''' Returns up to 999 characters after the last backslash or slash, so "\Games\a.gam" and
    ''' "/Games/a.gam" give "a.gam". Without either it returns "", not dat.
    ''' </summary>
    Public Function getfile(ByVal dat As String) As String
        Dim x As Integer
        On Error GoTo maderror
        For x = Len(dat) To 1 Step -1
            If Mid$(dat, x, 1) = "\" Or Mid$(dat, x, 1) = "/" Then
                getfile = Mid(dat, x + 1, 999)
                Exit Function
            End If
        Next x
maderror:
        getfile = ""
    End Function
    Public Function dosaveas() As Integer
        Dim tdialog As New FileDialog
        Dim tname As String

        If RegFlg = 0 Then
            MsgBox("You may not save a game in Demo mode", , "Demo")
            Exit Function
        End If

        tdialog.Text = "Save Game"
        ' DialogType 1 is used here for saving; doloadfile uses 0 for loading.
        tdialog.DialogType = 1
        tdialog.ShowFolders = False
        tdialog.Path = apppath()
        tdialog.MSG.Text = "Enter a name for the game you want to save." & vbCrLf & vbCrLf & "'.gam' will be added if it is not included."
        tdialog.ZeusOnly = True
        If tdialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            ' 1 means cancelled; 0 is returned after game.savegame.
            dosaveas = 1
            tdialog.Dispose()
            Exit Function
        End If

        tname = tdialog.FullPath
        tdialog.Dispose()
        game.savegame(tname)

        dosaveas = 0
    End Function
    Public Function doloadfile() As Integer
        Dim tdialog As New FileDialog
        Dim tname As String
        If RegFlg = 0 Then
            MsgBox("You may not load a game in Demo mode", , "Demo")
            Exit Function
        End If
        tdialog.Text = "Load Game"
        tdialog.DialogType = 0
        tdialog.ShowFolders = False
        tdialog.Path = apppath()
        tdialog.MSG.Text = "Select the saved game you wish to load." & vbCrLf
        tdialog.ZeusOnly = True
        If tdialog.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then
            tdialog.Dispose()
            GoTo gotoend
        End If
        tname = tdialog.FullPath
        tdialog.Dispose()
        game.loadgame(tname)
gotoend:
    End Function
    ''' <summary>
    ''' Any exception from the registration check counts as not registered.
    ''' </summary>
    Public Function CheckReg(ByVal key As String) As Boolean
        Dim sts As Boolean
        Try
            sts = InTheHand.Registration.Check(game.rpn, key)
        Catch
            Return False
        End Try
        Return sts
    End Function
End Module
