Imports System.Diagnostics
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as a user does, each test in a folder of its own, plays the simulator
''' stand-in's scenarios and answers the program's dialogs.
''' </summary>
Friend Module Helpers
    Friend ReadOnly ProgramFolder As String = AppDomain.CurrentDomain.BaseDirectory
    ' The update check goes to the update server stand-in on this port; nothing listens there
    ' unless a test starts it.
    Friend Const UpdatePort As Integer = 18931
    Private _defaults As Byte()

    Friend Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "fsxap-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Runs FSXAudioplayer.exe under Mono with its settings under home until its players have stopped; returns what it printed.</summary>
    Friend Function RunProgram(home As String) As String
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(ProgramFolder, "FSXAudioplayer.exe") & """") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("XDG_CONFIG_HOME") = home
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        info.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & UpdatePort
        Dim output As New Text.StringBuilder
        Using program As Process = Process.Start(info)
            AddHandler program.OutputDataReceived, Sub(s, e)
                                                       SyncLock output
                                                           output.AppendLine(e.Data)
                                                       End SyncLock
                                                   End Sub
            program.BeginOutputReadLine()
            Dim deadline As Date = Date.Now.AddSeconds(30)
            Do
                Thread.Sleep(100)
                SyncLock output
                    If output.ToString().Contains("MediaPlayer_Радиообмен Stopped") Then Exit Do
                End SyncLock
            Loop While Date.Now < deadline
            program.Kill()
            program.WaitForExit()
        End Using
        Return output.ToString()
    End Function

    ''' <summary>The settings file that the program writes with its defaults at its first start.</summary>
    Friend Function DefaultSettings() As Byte()
        If _defaults Is Nothing Then
            Dim home As String = NewFolder()
            RunProgram(home)
            _defaults = File.ReadAllBytes(Path.Combine(home, "FSXAudioplayer", "Settings.dat"))
        End If
        Return _defaults
    End Function

    Friend Property Home As String
    Friend Property Output As StringWriter

    Friend Function SettingsFile() As String
        Return Path.Combine(Home, "FSXAudioplayer", "Settings.dat")
    End Function

    Friend Function HistoryFile() As String
        Return Path.Combine(Home, "FSXAudioplayer", "History_snd.txt")
    End Function

    ''' <summary>
    ''' A new settings folder holding the program's defaults, but for the program's folder (record
    ''' 13), which points at the test's output, where the program's Sound folder is.
    ''' </summary>
    Friend Sub NewHome()
        Home = NewFolder()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Home)
        Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:" & UpdatePort)
        Environment.SetEnvironmentVariable("SIMCONNECT_SCENARIO", Nothing)
        Directory.CreateDirectory(Path.GetDirectoryName(SettingsFile()))
        File.WriteAllBytes(SettingsFile(), DefaultSettings())
        FileOpen(1, SettingsFile(), OpenMode.Random, , , 154)
        FilePut(1, ProgramFolder.TrimEnd("/"c) & "\", 13)
        FileClose(1)
    End Sub

    ''' <summary>Starts the program in the current settings folder, as a user does, and lets its start-up timers run.</summary>
    Friend Function StartProgram() As Form1
        Output = New StringWriter
        Console.SetOut(Output)
        Console.SetError(Output)
        Dim form As New Form1
        Pump(300)
        Return form
    End Function

    Friend Function StartNew() As Form1
        NewHome()
        Return StartProgram()
    End Function

    Friend Sub Pump(milliseconds As Integer)
        Dim deadline As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While Date.Now < deadline
    End Sub

    Friend Function Field(form As Object, name As String) As Object
        Return form.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(form)
    End Function

    Friend Sub SetField(form As Object, name As String, value As Object)
        form.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(form, value)
    End Sub

    ''' <summary>Clicks a button as a user does: its tab page is brought to the front first.</summary>
    Friend Sub Click(button As Button)
        Dim page As Control = button.Parent
        While page IsNot Nothing AndAlso Not TypeOf page Is TabPage
            page = page.Parent
        End While
        If page IsNot Nothing Then DirectCast(page.Parent, TabControl).SelectedTab = DirectCast(page, TabPage)
        button.PerformClick()
        Pump(150)
    End Sub

    ''' <summary>
    ''' Connects the program to the simulator stand-in playing these scenario lines and pumps
    ''' Windows messages until the scenario has ended.
    ''' </summary>
    Friend Sub PlayScenario(form As Form1, ParamArray lines As String())
        Dim sim As Object = Field(form, "fsx_simconnect")
        If sim Is Nothing Then
            Dim scenario As String = Path.Combine(Home, "scenario.txt")
            File.WriteAllLines(scenario, lines)
            Environment.SetEnvironmentVariable("SIMCONNECT_SCENARIO", scenario)
            Click(form.Button_Подключиться)
        Else
            ' Already connected: the simulator goes on with these lines.
            For Each line As String In lines
                DirectCast(Field(sim, "_lines"), Queue(Of String)).Enqueue(line)
            Next
            sim.GetType().GetMethod("RunLines", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(sim, Nothing)
        End If
        Dim deadline As Date = Date.Now.AddSeconds(60)
        While Date.Now < deadline AndAlso Not ScenarioEnded(form)
            Pump(20)
        End While
        Pump(200)
    End Sub

    Private Function ScenarioEnded(form As Form1) As Boolean
        Dim sim As Object = Field(form, "fsx_simconnect")
        If sim Is Nothing Then Return True
        Return DirectCast(Field(sim, "_lines"), ICollection).Count = 0 AndAlso DirectCast(Field(sim, "_queue"), ICollection).Count = 0 AndAlso CInt(Field(sim, "_waitLeft")) = 0
    End Function

    ''' <summary>
    ''' Runs the action while the program's dialogs are answered: each message box is read and
    ''' answered, and a folder dialog picks the folder given.
    ''' </summary>
    Friend Function Answering(action As Action, Optional answer As DialogResult = DialogResult.OK, Optional folder As String = Nothing, Optional dialog As FolderBrowserDialog = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each shown As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If shown.GetType().Name = "MessageBoxForm" Then
                                           texts.Add(CStr(Field(shown, "msgbox_text")))
                                           shown.DialogResult = answer
                                       ElseIf dialog IsNot Nothing AndAlso shown.Text = "Browse For Folder" Then
                                           dialog.SelectedPath = folder
                                           shown.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                       End If
                                   Next
                               End Sub
        timer.Start()
        action()
        Pump(200)
        timer.Stop()
        timer.Dispose()
        Return texts
    End Function

    ''' <summary>"+" and the folder picked in the dialog; returns the messages shown.</summary>
    Friend Function AddFolder(form As Form1, folder As String) As List(Of String)
        Return Answering(Sub() Click(form.AddFolder), folder:=folder, dialog:=form.FolderBrowserDialog_snd)
    End Function

    ''' <summary>A folder in the test's own folder holding these (empty) files.</summary>
    Friend Function MusicFolder(name As String, ParamArray files As String()) As String
        Dim folder As String = Path.Combine(Home, name)
        Directory.CreateDirectory(folder)
        For Each file As String In files
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(folder, file)))
            IO.File.WriteAllText(Path.Combine(folder, file), "")
        Next
        Return folder
    End Function

    ''' <summary>A silent MP3 of about this many seconds: MPEG-2 layer III frames of 36 ms at 8 kbit/s.</summary>
    Friend Sub SilentMp3(file As String, seconds As Double)
        Dim frame(35) As Byte
        frame(0) = &HFF : frame(1) = &HF3 : frame(2) = &H18 : frame(3) = &HC0
        Using stream As FileStream = IO.File.Create(file)
            For i As Integer = 1 To CInt(seconds * 1000 / 36)
                stream.Write(frame, 0, frame.Length)
            Next
        End Using
    End Sub

    Friend Function TextRecord(number As Integer) As String
        Dim value As String = Nothing
        FileOpen(1, SettingsFile(), OpenMode.Random, , , 154)
        FileGet(1, value, number)
        FileClose(1)
        Return value
    End Function

    Friend Function FlagRecord(number As Integer) As Boolean
        Dim value As Boolean
        FileOpen(1, SettingsFile(), OpenMode.Random, , , 154)
        FileGet(1, value, number)
        FileClose(1)
        Return value
    End Function

    Friend Function NumberRecord(number As Integer) As Integer
        Dim value As Integer
        FileOpen(1, SettingsFile(), OpenMode.Random, , , 154)
        FileGet(1, value, number)
        FileClose(1)
        Return value
    End Function

    Friend Sub WriteRecord(number As Integer, value As Boolean)
        FileOpen(1, SettingsFile(), OpenMode.Random, , , 154)
        FilePut(1, value, number)
        FileClose(1)
    End Sub

    Friend Sub WriteRecord(number As Integer, value As String)
        FileOpen(1, SettingsFile(), OpenMode.Random, , , 154)
        FilePut(1, value, number)
        FileClose(1)
    End Sub

    Friend Function Playing(player As AxWMPLib.AxWindowsMediaPlayer) As Boolean
        Return player.playState = WMPLib.WMPPlayState.wmppsPlaying
    End Function

    ''' <summary>Closes the window as a user does.</summary>
    Friend Sub CloseWindow(form As Form1)
        form.Close()
        Pump(100)
        form.Dispose()
    End Sub
End Module
