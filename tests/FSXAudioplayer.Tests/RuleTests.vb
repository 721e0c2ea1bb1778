Imports System.Reflection
Imports Microsoft.FlightSimulator.SimConnect

''' <summary>The rules, branches and error paths that the jobs rest on.</summary>
Public Class RuleTests

    ''' <summary>
    ''' Finds a Form1 member by exact name, public or not, and calls it through reflection, so tests
    ''' can drive private handlers and helpers directly. A misspelt name, including the Cyrillic
    ''' ones, makes GetMethod return Nothing, and the call then fails with NullReferenceException.
    ''' </summary>
    Private Shared Function Invoke(form As Form1, method As String, ParamArray args As Object()) As Object
        Return GetType(Form1).GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(form, args)
    End Function

    Private Shared Sub SimEvent(form As Form1, id As Integer, data As UInteger)
        ' Passes a Nothing sender and an event record to the event handler, which acts on the id
        ' and data pair. For example, id 8 with data 0 pauses the theme player in the pause test
        ' below.
        Invoke(form, "fsx_simconnect_OnRecvEvent", Nothing, New SIMCONNECT_RECV_EVENT With {.uEventID = CUInt(id), .dwData = data})
    End Sub

    Private Shared Sub Weather(form As Form1, metar As String)
        ' Passes a METAR to the weather observation handler as a record with request id 2 and a
        ' Nothing sender.
        Invoke(form, "fsx_simconnect_OnRecvWeatherObservation", Nothing, New SIMCONNECT_RECV_WEATHER_OBSERVATION With {.dwRequestID = 2, .szMetar = metar})
    End Sub

    <Fact>
    Public Sub Thunderstorm_rule_takes_only_heavy_rain_storm_tokens_and_twenty_character_groups()
        Dim form As Form1 = StartNew()
        ' These four inputs must be accepted: a +TSRA token; a +VCTSRA token after a double space;
        ' and a twenty-character group whose sixteenth character is R or F, as in
        ' 123456789012345R6789.
        For Each metar In {"UUEE 121200Z +TSRA BKN020CB", "UUEE 121200Z  +VCTSRA", "UUEE 123456789012345R6789", "UUEE 123456789012345F6789"}
            Assert.True(CBool(Invoke(form, "Гром", metar)), metar)
        Next
        ' These must be rejected: TSRA without the plus, light -TSRA, +TS without rain, an
        ' eighteen-character group, a twenty-character group with X in the sixteenth place, and
        ' the empty string. The empty string must give False rather than throw.
        For Each metar In {"UUEE 121200Z TSRA", "UUEE -TSRA", "UUEE +TS", "UUEE 12345678901234R678", "UUEE 123456789012345X6789", ""}
            Assert.False(CBool(Invoke(form, "Гром", metar)), metar)
        Next
        ' Automatic thunder is switched off and the player is started first. The final assertion
        ' therefore shows that a storm report then leaves thunder not playing, even though it was
        ' playing before the report.
        form.CheckBox_Автогроза.Checked = False
        form.MediaPlayer_Гром.Ctlcontrols.play()
        Weather(form, "UUEE +TSRA")
        Assert.False(Playing(form.MediaPlayer_Гром))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Folder_history_is_newest_first_at_most_ten_without_duplicates_and_drops_vanished_paths()
        Dim form As Form1 = StartNew()
        ' Eleven folders, each holding one file, which is one more than the history keeps, so the
        ' first folder added must drop off.
        Dim folders As String() = Enumerable.Range(1, 11).Select(Function(i) MusicFolder("F" & i, "a.mp3")).ToArray()
        For Each folder In folders
            Invoke(form, "Добавление_папки_с_аудио", folder)
            Pump(50)
        Next
        Dim lines As String() = File.ReadAllLines(HistoryFile())
        ' The expected file lists the newest folder first: F11 down to F2, ten lines. Each line is
        ' the path plus ",0" as its stored position, and F1 has been pushed out.
        Assert.Equal(folders.Skip(1).Reverse().Select(Function(f) f & ",0").ToArray(), lines)

        ' Adding F5 again, a path already in the history, must leave the file exactly as it was:
        ' no duplicate line and no move to the top.
        Invoke(form, "Добавление_папки_с_аудио", folders(4))
        Pump(50)
        Assert.Equal(lines, File.ReadAllLines(HistoryFile()))
        ' Storing position 3 for F5 rewrites its own line in place. F5 sits at index 6, since F11
        ' is at 0, F10 at 1, and so on. Позиция_пути then reads the 3 back.
        Invoke(form, "Запоминаем_позицию", folders(4), 3, HistoryFile())
        Assert.Equal(folders(4) & ",3", File.ReadAllLines(HistoryFile())(6))
        Assert.Equal(3, CInt(Invoke(form, "Позиция_пути", folders(4), HistoryFile())))
        form.Dispose()

        ' folders(6) is F7, deleted while the program is closed. On the next start its line is
        ' dropped from the file, and nine of the ten entries reach the combo box.
        Directory.Delete(folders(6), True)
        form = StartProgram()
        Assert.DoesNotContain(folders(6) & ",0", File.ReadAllLines(HistoryFile()))
        Assert.Equal(9, form.ComboBox_snd.Items.Count)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub A_settings_file_shorter_than_its_last_record_is_rebuilt_with_the_defaults()
        Home = NewFolder()
        Directory.CreateDirectory(Path.GetDirectoryName(SettingsFile()))
        ' New Byte(3848) gives 3849 zero bytes, one short of the 3850 the last record needs.
        ' Startup must rebuild the file at full length with the defaults: Ctrl+F2 in text record 4
        ' and flag record 26 set.
        File.WriteAllBytes(SettingsFile(), New Byte(3848) {})
        RunProgram(Home)
        Assert.True(New FileInfo(SettingsFile()).Length >= 3850)
        Assert.Equal("Ctrl+F2", TextRecord(4))
        Assert.True(FlagRecord(26))
    End Sub

    <Fact>
    Public Sub The_stored_hotkey_is_split_into_ctrl_shift_and_key()
        ' Each tuple holds the stored hotkey text, the expected Ctrl box, the expected Shift box
        ' and the expected key. Alt+F7 turns on the Shift box, so an Alt prefix lands in that box.
        For Each hotkey In {("F6", False, False, "F6"), ("Ctrl+F9", True, False, "F9"), ("Alt+F7", False, True, "F7"), ("Ctrl+Shift+F8", True, True, "F8")}
            NewHome()
            WriteRecord(4, hotkey.Item1)
            Dim form As Form1 = StartProgram()
            Assert.Equal(hotkey.Item2, form.CheckBox_ctrl.Checked)
            Assert.Equal(hotkey.Item3, form.CheckBox_shift.Checked)
            Assert.Equal(hotkey.Item4, form.ComboBox_hotkey.Text)
            form.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub Sim_sound_and_pause_values_pause_and_resume_only_what_played()
        Dim form As Form1 = StartNew()
        ' Clicking the first theme makes the theme player play, so the pause and resume cases have
        ' something to act on.
        Click(form.Theme1)
        Dim theme As AxWMPLib.AxWindowsMediaPlayer = form.MediaPlayer_ТемыFSX
        ' Event 8 pauses on 0, resumes only on 1, and ignores 2. Event 9 pauses on 0 and resumes
        ' on 5. Event 11 pauses on 1 or 2 and resumes on 0, and 0 while already playing changes
        ' nothing. Thunder was never started, so no resume starts it.
        For Each change In {(8, 2UI, WMPLib.WMPPlayState.wmppsPlaying), (8, 0UI, WMPLib.WMPPlayState.wmppsPaused), (8, 2UI, WMPLib.WMPPlayState.wmppsPaused), (8, 1UI, WMPLib.WMPPlayState.wmppsPlaying),
                            (9, 0UI, WMPLib.WMPPlayState.wmppsPaused), (9, 5UI, WMPLib.WMPPlayState.wmppsPlaying),
                            (11, 0UI, WMPLib.WMPPlayState.wmppsPlaying), (11, 1UI, WMPLib.WMPPlayState.wmppsPaused), (11, 2UI, WMPLib.WMPPlayState.wmppsPaused), (11, 0UI, WMPLib.WMPPlayState.wmppsPlaying)}
            SimEvent(form, change.Item1, change.Item2)
            Assert.Equal(change.Item3, theme.playState)
        Next
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, form.MediaPlayer_Гром.playState)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub View_codes_one_and_two_are_the_cockpit_and_the_others_outside()
        Dim form As Form1 = StartNew()
        form.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked = True
        For Each player In {form.MediaPlayer_Шумы_в_аэропорту, form.MediaPlayer_Пение_птиц, form.MediaPlayer_Терминал}
            player.Ctlcontrols.play()
        Next
        ' With the cockpit box on, view code 2 stops airport noise and terminal but only pauses
        ' the birds. Code 0 then brings all three back to playing.
        SimEvent(form, 10, 2)
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, form.MediaPlayer_Шумы_в_аэропорту.playState)
        Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, form.MediaPlayer_Пение_птиц.playState)
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, form.MediaPlayer_Терминал.playState)
        SimEvent(form, 10, 0)
        Assert.True({form.MediaPlayer_Шумы_в_аэропорту, form.MediaPlayer_Пение_птиц, form.MediaPlayer_Терминал}.All(AddressOf Playing))

        form.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked = False
        form.CheckBox_Шумы_в_салоне_только_в_кабине.Checked = False
        form.MediaPlayer_Салон.Ctlcontrols.play()
        ' With both boxes off, view codes 1 and 5 leave all four players, cabin included, playing.
        SimEvent(form, 10, 1)
        SimEvent(form, 10, 5)
        Assert.True({form.MediaPlayer_Шумы_в_аэропорту, form.MediaPlayer_Пение_птиц, form.MediaPlayer_Терминал, form.MediaPlayer_Салон}.All(AddressOf Playing))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Creaks_start_at_most_once_in_four_updates_and_only_above_fifty_with_the_box_on()
        Dim form As Form1 = StartNew()
        PlayScenario(form)
        Dim creaks As New List(Of Integer)
        For update As Integer = 1 To 10
            ' The creak player is stopped before each update, so Playing reports only a start
            ' caused by that update.
            form.MediaPlayer_скрип.Ctlcontrols.stop()
            If update = 10 Then form.CheckBox_Скрип_обшивки.Checked = False
            ' G-force alternates 2 and 0, so every update is a change. Update 1 creaks, and 2 to 4
            ' fall inside the four-update gap. Update 5 creaks, and 6 to 8 are again inside the
            ' gap. Update 9 is at speed 50, which is not above fifty. Update 10 has the box off.
            ' The result is {1, 5}.
            Dim aircraft As New Struct_dataaircraft With {.Engine = 1, .Velocity = If(update = 9, 50, 100), .G_force = (update Mod 2) * 2}
            Invoke(form, "fsx_simconnect_OnRecvSimobjectData", Nothing, New SIMCONNECT_RECV_SIMOBJECT_DATA With {.dwRequestID = 1, .dwData = {aircraft}})
            If Playing(form.MediaPlayer_скрип) Then creaks.Add(update)
        Next
        Assert.Equal({1, 5}, creaks)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Birds_sing_only_from_five_to_nineteen_hours_sim_time()
        Dim form As Form1 = StartNew()
        form.CheckBox_Автогроза.Checked = False
        ' 18000 seconds is 05:00 and 68400 is 19:00. Both bounds count as day, and one second
        ' outside either counts as night. A clear weather report and event 4 with data 1 must both
        ' apply this same window.
        For Each moment In {(17999.0, False), (18000.0, True), (68400.0, True), (68401.0, False)}
            SetField(form, "s1", New Struct_dataaircraft With {.localtime = moment.Item1})
            form.MediaPlayer_Пение_птиц.Ctlcontrols.stop()
            Weather(form, "UUEE 121200Z CAVOK")
            Assert.Equal(moment.Item2, Playing(form.MediaPlayer_Пение_птиц))
            form.MediaPlayer_Пение_птиц.Ctlcontrols.stop()
            SimEvent(form, 4, 1)
            Assert.Equal(moment.Item2, Playing(form.MediaPlayer_Пение_птиц))
        Next
        form.Dispose()
    End Sub

    <Fact>
    Public Sub The_exe_xml_entry_keeps_other_add_ons_is_added_once_and_no_file_is_made_to_remove_it()
        NewHome()
        Dim fsx As String = Path.Combine(Home, "Microsoft", "FSX")
        Dim p3d As String = Path.Combine(Home, "Lockheed Martin", "Prepar3D v2")
        Directory.CreateDirectory(fsx)
        Directory.CreateDirectory(p3d)
        ' The FSX exe.xml starts with one other add-on, and the Prepar3D folder is empty, so the
        ' test can check that the entry is merged and that the folder has no file yet.
        Dim other As New XElement("Launch.Addon", New XElement("Name", "Other"), New XElement("Path", "C:\Other\other.exe"))
        Dim document As New XDocument(New XElement("SimBase.Document", New XAttribute("Type", "Launch"), other))
        document.Save(Path.Combine(fsx, "exe.xml"))
        Dim form As Form1 = StartProgram()
        form.CheckBox_Старт_вместе_с_симом.Checked = False
        ' Turning the option off when no entry exists must not create an exe.xml.
        Assert.False(File.Exists(Path.Combine(p3d, "exe.xml")))
        form.CheckBox_Старт_вместе_с_симом.Checked = True
        form.CheckBox_Старт_вместе_с_симом.Checked = False
        form.CheckBox_Старт_вместе_с_симом.Checked = True
        Dim entries As String() = XDocument.Load(Path.Combine(fsx, "exe.xml")).Root.Elements("Launch.Addon").Select(Function(e) e.Element("Path").Value).ToArray()
        ' After switching on, off and on, the other add-on is kept first and the program's path
        ' appears exactly once after it.
        Assert.Equal({"C:\Other\other.exe", Application.ExecutablePath}, entries)
        ' For Prepar3D the file is created from scratch, with the Type attribute set to Launch.
        Assert.Equal("Launch", XDocument.Load(Path.Combine(p3d, "exe.xml")).Root.Attribute("Type").Value)
        form.Dispose()
    End Sub
End Class
