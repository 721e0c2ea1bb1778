Imports System.Diagnostics

''' <summary>Job 1 and jobs 22 to 28: start, settings, tray, simulator start-up entry, About tab.</summary>
Public Class ProgramJobTests

    <Fact>
    Public Sub Job01_start_writes_the_default_settings_loads_the_players_stopped_and_opens_five_tabs()
        ' RunProgram starts a separate mono process in a new folder. With no settings file there,
        ' the program writes its defaults.
        Home = NewFolder()
        Dim printed As String = RunProgram(Home)
        ' Records are 154 bytes long, so 3850 bytes is at least 3850 / 154 = 25 records.
        Assert.True(New FileInfo(SettingsFile()).Length >= 3850)
        Assert.Equal("Ctrl+F2", TextRecord(4))
        Assert.Equal(50, NumberRecord(18))
        For Each sound In {"Шумы_в_аэропорту AirportEnvironment", "Пение_птиц Birds", "скрип Creak", "Гром Thunder", "Салон CruiseSound", "Терминал Terminal", "Радиообмен Radio"}
            Dim player As String = "MediaPlayer_" & sound.Split(" "c)(0)
            ' Assert.Matches reads the expected text as a regular expression, and each pair gives
            ' the player's name and the file it plays.
            Assert.Matches(player & " Playing " & sound.Split(" "c)(1), printed)
            ' The last printed line of each player must say Stopped, so every sound is stopped
            ' once loading ends.
            Assert.Contains(" Stopped ", printed.Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries).Last(Function(l) l.StartsWith(player & " ")))
        Next

        ' This start runs inside the test process with default settings. At start-up it fails to
        ' connect to the simulator.
        Dim form As Form1 = StartNew()
        Assert.Equal(5, form.TabControl1.TabPages.Count)
        Assert.Equal("Соединение не удалось", form.ToolStripStatusLabel1.Text)
        form.Dispose()
        ' With record 3 set to False, the restarted program shows "Нет соединения" ("no
        ' connection") in place of the failed-connection text.
        WriteRecord(3, False)
        form = StartProgram()
        Assert.Equal("Нет соединения", form.ToolStripStatusLabel1.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job22_a_new_hotkey_is_saved_named_used_at_the_next_connection_and_read_at_start()
        Dim form As Form1 = StartNew()
        form.CheckBox_ctrl.Checked = False
        form.CheckBox_shift.Checked = True
        form.ComboBox_hotkey.SelectedItem = "Q"
        Dim messages As List(Of String) = Answering(Sub() Click(form.Button_hotkey_применить))
        ' The one message box names the new hotkey in quotes.
        Assert.Contains("""Shift+Q""", Assert.Single(messages))
        Assert.Equal("Shift+Q", TextRecord(4))
        ' The form is not yet connected, so PlayScenario connects here. The menu opening on
        ' Shift+Q shows that the new hotkey is used at this connection.
        PlayScenario(form, "key Shift+Q")
        Assert.Contains("SimConnect: menu 2: FSX проигрыватель", Output.ToString())
        form.Dispose()

        form = StartProgram()
        ' After a restart, the two modifier boxes and the key are set again from the text stored
        ' in record 4.
        Assert.False(form.CheckBox_ctrl.Checked)
        Assert.True(form.CheckBox_shift.Checked)
        Assert.Equal("Q", form.ComboBox_hotkey.Text)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job23_english_makes_the_menus_english_and_is_saved()
        Dim form As Form1 = StartNew()
        form.RadioButton_English.Checked = True
        ' Record 10 reads False as soon as English is checked, so the language choice is written
        ' at once.
        Assert.False(FlagRecord(10))
        PlayScenario(form, "key Ctrl+F2", "menu 4")
        ' The menu opened by the hotkey, and the themes menu that follows the scenario line "menu
        ' 4", are both printed in English.
        Assert.Contains("SimConnect: menu 2: FSX Audioplayer | Select item: | 1. Music (on/off)", Output.ToString())
        Assert.Contains("SimConnect: menu 3: FSX Audioplayer - Musical themes FSX", Output.ToString())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job24_settings_are_saved_at_once_or_on_close_and_restored_at_the_next_start()
        Dim form As Form1 = StartNew()
        form.CheckBox_Автогроза.Checked = False
        Assert.False(FlagRecord(5))
        form.CheckBox_Скрип_обшивки.Checked = False
        ' Both volumes are inside 0 to 100, so the stub's clamping leaves them unchanged.
        form.MediaPlayer_Гром.settings.volume = 70
        form.MediaPlayer_Музыка.settings.volume = 30
        CloseWindow(form)

        form = StartProgram()
        Assert.False(form.CheckBox_Автогроза.Checked)
        Assert.False(form.CheckBox_Скрип_обшивки.Checked)
        Assert.Equal(70, form.MediaPlayer_Гром.settings.volume)
        ' The 30 set on the music player comes back on the themes player, so both players take one
        ' saved volume.
        Assert.Equal(30, form.MediaPlayer_ТемыFSX.settings.volume)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job25_starting_minimised_hides_the_window_until_the_tray_icon_is_clicked()
        Dim form As Form1 = StartNew()
        form.CheckBox_запускать_свернутым.Checked = True
        ' The form is disposed without Close, and the next start still starts minimised, so the
        ' box is saved as soon as it is checked.
        form.Dispose()
        form = StartProgram()
        ' Started as the program starts; once it runs, the tray icon is clicked and the window closed.
        Dim hiddenAtStart, shownByTray As Boolean
        Dim stateByTray As FormWindowState
        Dim timer As New Timer With {.Interval = 500}
        AddHandler timer.Tick, Sub()
                                   ' The timer stops first so that the handler runs only once.
                                   timer.Stop()
                                   hiddenAtStart = Not form.Visible
                                   ' NotifyIcon.OnClick is not public, so reflection raises the
                                   ' tray icon's click as a user's click would.
                                   GetType(NotifyIcon).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(form.NotifyIcon1, {EventArgs.Empty})
                                   shownByTray = form.Visible
                                   stateByTray = form.WindowState
                                   ' Closing the form ends Application.Run, so the assertions run
                                   ' only after this handler has finished.
                                   form.Close()
                               End Sub
        timer.Start()
        ' Application.Run shows the form as a program start does. A form that was only created has
        ' not yet had the chance to hide itself.
        Application.Run(form)
        timer.Dispose()
        Assert.True(hiddenAtStart)
        Assert.True(shownByTray)
        Assert.Equal(FormWindowState.Normal, stateByTray)
    End Sub

    <Fact>
    Public Sub Job26_starting_with_the_simulator_adds_and_removes_the_exe_xml_entry_of_each_simulator()
        NewHome()
        ' Under Mono the application-data folder follows XDG_CONFIG_HOME, which NewHome set to
        ' Home. The two simulator folders are made under it.
        Dim fsx As String = Path.Combine(Home, "Microsoft", "FSX")
        Dim p3d As String = Path.Combine(Home, "Lockheed Martin", "Prepar3D v4")
        Directory.CreateDirectory(fsx)
        Directory.CreateDirectory(p3d)
        Dim form As Form1 = StartProgram()
        Assert.False(form.CheckBox_Старт_вместе_с_симом.Checked)
        form.CheckBox_Старт_вместе_с_симом.Checked = True
        For Each folder In {fsx, p3d}
            ' Single proves that exactly one Launch.Addon entry was written, and it points at this
            ' program's executable.
            Dim entry As XElement = XDocument.Load(Path.Combine(folder, "exe.xml")).Root.Elements("Launch.Addon").Single()
            Assert.Equal(Application.ExecutablePath, entry.Element("Path").Value)
            Assert.Equal("False", entry.Element("Disabled").Value)
            Assert.Equal("False", entry.Element("ManualLoad").Value)
        Next
        form.Dispose()

        form = StartProgram()
        Assert.True(form.CheckBox_Старт_вместе_с_симом.Checked)
        form.CheckBox_Старт_вместе_с_симом.Checked = False
        ' Unchecking removes the entries but keeps each exe.xml file, which must still load.
        Assert.Empty(XDocument.Load(Path.Combine(fsx, "exe.xml")).Root.Elements("Launch.Addon"))
        Assert.Empty(XDocument.Load(Path.Combine(p3d, "exe.xml")).Root.Elements("Launch.Addon"))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job27_the_version_check_reports_the_latest_a_new_or_an_unavailable_version()
        Dim form As Form1 = StartNew()
        Dim version As String = Path.Combine(Home, "version.txt")
        File.WriteAllText(version, "2.0.5")
        ' The program reaches the server through the http_proxy set by NewHome. The server is
        ' given the path of version.txt.
        Dim server As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(ProgramFolder, "UpdateServer.exe") & """ " & UpdatePort & " """ & version & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' The first line from the server is awaited, so no check runs before the server is
            ' listening.
            server.StandardOutput.ReadLine()
            Assert.Equal({"У вас последняя версия программы!"}, Answering(Sub() Click(form.Button_check_new_version)))
            ' The file is rewritten between checks. The next check then reports a new version, and
            ' No turns down the offer.
            File.WriteAllText(version, "2.1.0")
            Assert.StartsWith("Доступна новая версия!", Assert.Single(Answering(Sub() Click(form.Button_check_new_version), DialogResult.No)))
            ' A new start checks too, and offers the new version in a message box.
            Assert.StartsWith("Доступна новая версия!", Assert.Single(Answering(Sub() StartProgram().Dispose(), DialogResult.No)))
        Finally
            ' The server is stopped even when an assertion above fails, so the port is free for
            ' the tests that follow.
            server.Kill()
            server.WaitForExit()
        End Try
        ' Nothing listens on the port now. A check by the button reports the update server as
        ' "недоступна" (unavailable).
        Assert.Contains("недоступна", Assert.Single(Answering(Sub() Click(form.Button_check_new_version))))
        ' When the server cannot be reached, a check at start-up shows no message box at all.
        Assert.Empty(Answering(Sub() StartProgram().Dispose()))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job28_help_opens_the_programs_folder_in_explorer()
        Dim form As Form1 = StartNew()
        Dim log As String = Path.Combine(Home, "explorer.log")
        ' This path climbs five folders from the test output to the stub explorer. The folder is
        ' put first in PATH so the program runs the stub.
        Dim stubs As String = Path.GetFullPath(Path.Combine(ProgramFolder, "..", "..", "..", "..", "..", "stubs", "explorer"))
        Environment.SetEnvironmentVariable("EXPLORER_LOG", log)
        Environment.SetEnvironmentVariable("PATH", stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Click(form.Button15)
        Dim deadline As Date = Date.Now.AddSeconds(10)
        ' The stub runs as its own process, so the log is awaited for up to 10 seconds before it
        ' is read.
        While Not File.Exists(log) AndAlso Date.Now < deadline
            Pump(50)
        End While
        Pump(200)
        Assert.Equal("explorer: " & Application.StartupPath, File.ReadAllLines(log)(0))
        form.Dispose()
    End Sub
End Class
