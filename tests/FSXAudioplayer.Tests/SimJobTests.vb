''' <summary>Jobs 9 to 21: the simulator, played by the SimConnect stand-in's scenarios.</summary>
Public Class SimJobTests

    ' After one pick the menu leaves the screen while the program still counts it as shown, so
    ' the hotkey first clears and then shows the main menu again.
    Private Shared Function Pick(submenu As Integer, item As Integer) As String()
        ' For example, Pick(4, 9) sends the hotkey twice, opens main-menu item 4, and then chooses
        ' item 9 of that submenu.
        Return {"key Ctrl+F2", "key Ctrl+F2", "menu " & submenu, "menu " & item}
    End Function

    <Fact>
    Public Sub Job09_connecting_shows_connected_and_disables_the_button_or_reports_no_simulator()
        Dim form As Form1 = StartNew()
        ' With no scenario running, connecting fails and the status bar says so. Once a scenario
        ' runs, the status turns green, and the button is disabled so a second connection cannot
        ' be started.
        Click(form.Button_Подключиться)
        Assert.Equal("Соединение не удалось", form.ToolStripStatusLabel1.Text)
        PlayScenario(form)
        Assert.Equal("Подключен", form.ToolStripStatusLabel1.Text)
        Assert.Equal(Color.Green, form.ToolStripStatusLabel1.ForeColor)
        Assert.False(form.Button_Подключиться.Enabled)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job10_the_hotkey_shows_the_main_menu_and_clears_it_and_its_items_work()
        Dim form As Form1 = StartNew()
        AddFolder(form, MusicFolder("Music", "a.mp3", "b.mp3"))
        Dim first As String = form.MediaPlayer_Музыка.currentMedia.name
        ' The first hotkey press shows menu 2, the main menu, with the music toggle and next-track
        ' items, and the second press removes it.
        PlayScenario(form, "key Ctrl+F2", "key Ctrl+F2")
        Assert.Contains("SimConnect: menu 2: FSX проигрыватель | Выберите пункт: | 1. Музыка (вкл./выкл.) | 2. Следующий трек", Output.ToString())
        Assert.Contains("SimConnect: menu 2 removed", Output.ToString())
        ' Item 1 toggles music off. The next sequence toggles it back on with item 1, then item 2
        ' skips to another track, so the media name changes from the first one.
        PlayScenario(form, "key Ctrl+F2", "menu 1")
        Assert.False(Playing(form.MediaPlayer_Музыка))
        PlayScenario(form, "key Ctrl+F2", "key Ctrl+F2", "menu 1", "key Ctrl+F2", "key Ctrl+F2", "menu 2")
        Assert.True(Playing(form.MediaPlayer_Музыка))
        Assert.NotEqual(first, form.MediaPlayer_Музыка.currentMedia.name)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job11_the_themes_menu_plays_and_stops_a_theme_and_goes_back()
        Dim form As Form1 = StartNew()
        ' Main item 4 opens the themes menu as menu 3, and its item 3 plays FSX03.
        PlayScenario(form, "key Ctrl+F2", "menu 4", "menu 3")
        Assert.Contains("SimConnect: menu 3: FSX проигрыватель - Музыкальные темы FSX", Output.ToString())
        Assert.True(Playing(form.MediaPlayer_ТемыFSX))
        Assert.Equal("FSX03", form.MediaPlayer_ТемыFSX.currentMedia.name)
        ' Theme item 9 stops the theme player, and item 10 goes back. The output is cleared first,
        ' so EndsWith sees only the main menu with all eight items.
        PlayScenario(form, Pick(4, 9))
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, form.MediaPlayer_ТемыFSX.playState)
        Output.GetStringBuilder().Clear()
        PlayScenario(form, Pick(4, 10))
        Assert.EndsWith("SimConnect: menu 2: FSX проигрыватель | Выберите пункт: | 1. Музыка (вкл./выкл.) | 2. Следующий трек | 3. Предыдущий трек | 4. Музыкальные темы FSX | 5. Звуки окружения | 6. Изменить громкость музыки | 7. Изменить громкость звуков окружения | 8. Выйти", Output.ToString().Trim())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job12_the_environment_menu_toggles_each_sound_and_birds_only_by_day()
        Dim form As Form1 = StartNew()
        ' At 3600 seconds, 01:00, it is night. Toggling environment items 1 to 6 starts airport
        ' noise, terminal, thunder, radio and cabin, while item 2 leaves the birds silent.
        PlayScenario(form, {"set General Eng Combustion:1 = 1", "set Local Time = 3600", "wait 1", "key Ctrl+F2", "menu 5", "menu 1"}.Concat(Pick(5, 2)).Concat(Pick(5, 3)).Concat(Pick(5, 4)).Concat(Pick(5, 5)).Concat(Pick(5, 6)).ToArray())
        Assert.True(Playing(form.MediaPlayer_Шумы_в_аэропорту))
        Assert.False(Playing(form.MediaPlayer_Пение_птиц))
        Assert.True(Playing(form.MediaPlayer_Терминал))
        Assert.True(Playing(form.MediaPlayer_Гром))
        Assert.True(Playing(form.MediaPlayer_Радиообмен))
        Assert.True(Playing(form.MediaPlayer_Салон))
        ' At 43200 seconds, noon, item 2 can now start the birds. After item 1 is chosen twice
        ' more, airport noise ends stopped.
        PlayScenario(form, {"set Local Time = 43200", "wait 2"}.Concat(Pick(5, 2)).Concat(Pick(5, 1)).Concat(Pick(5, 1)).ToArray())
        Assert.True(Playing(form.MediaPlayer_Пение_птиц))
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, form.MediaPlayer_Шумы_в_аэропорту.playState)
        Output.GetStringBuilder().Clear()
        ' Environment item 7 returns to the main menu.
        PlayScenario(form, Pick(5, 7))
        Assert.Contains("SimConnect: menu 2: FSX проигрыватель", Output.ToString())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job13_the_volume_menus_set_music_and_themes_or_the_six_ambient_players()
        Dim form As Form1 = StartNew()
        ' Main item 6, then its item 1, sets music and themes to 20 percent. Pick(7, 9) sets six
        ' ambient players to 100 percent, while the creak player stays at 50, outside that group.
        PlayScenario(form, {"key Ctrl+F2", "menu 6", "menu 1"}.Concat(Pick(7, 9)).ToArray())
        Assert.Equal(20, form.MediaPlayer_Музыка.settings.volume)
        Assert.Equal(20, form.MediaPlayer_ТемыFSX.settings.volume)
        Assert.Contains("SimConnect: message: Громкость музыки установлена на 20%", Output.ToString())
        For Each player In {form.MediaPlayer_Гром, form.MediaPlayer_Радиообмен, form.MediaPlayer_Салон, form.MediaPlayer_Терминал, form.MediaPlayer_Шумы_в_аэропорту, form.MediaPlayer_Пение_птиц}
            Assert.Equal(100, player.settings.volume)
        Next
        Assert.Equal(50, form.MediaPlayer_скрип.settings.volume)
        Assert.Contains("SimConnect: message: Громкость звуков установлена на 100%", Output.ToString())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job14_the_track_playing_is_named_in_the_simulator()
        Dim form As Form1 = StartNew()
        PlayScenario(form)
        AddFolder(form, MusicFolder("Music", "song.mp3"))
        ' The announced name drops the file extension: song.mp3 becomes "song", and the first
        ' theme becomes FSX01.
        Assert.Contains("SimConnect: message: Сейчас играет: song", Output.ToString())
        Click(form.Theme1)
        Assert.Contains("SimConnect: message: Сейчас играет: FSX01", Output.ToString())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job15_engine_off_starts_airport_noise_and_announcements_and_engine_on_stops_them()
        Dim form As Form1 = StartNew()
        ' With the engine off at noon, airport noise, terminal and birds all start. Turning the
        ' engine on stops all three by the next data update.
        PlayScenario(form, "set General Eng Combustion:1 = 0", "set Local Time = 43200", "wait 1")
        Assert.True(Playing(form.MediaPlayer_Шумы_в_аэропорту))
        Assert.True(Playing(form.MediaPlayer_Терминал))
        Assert.True(Playing(form.MediaPlayer_Пение_птиц))
        PlayScenario(form, "set General Eng Combustion:1 = 1", "wait 2")
        Assert.False(Playing(form.MediaPlayer_Шумы_в_аэропорту))
        Assert.False(Playing(form.MediaPlayer_Терминал))
        Assert.False(Playing(form.MediaPlayer_Пение_птиц))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job16_a_thunderstorm_report_plays_thunder_and_keeps_the_birds_quiet()
        Dim form As Form1 = StartNew()
        ' A heavy thunderstorm report plays thunder and keeps the birds silent even at noon. A
        ' later CAVOK report with the engine off stops thunder and lets the birds sing.
        PlayScenario(form, "set General Eng Combustion:1 = 1", "set Local Time = 43200", "metar UUEE 121200Z 27005MPS 9999 +TSRA BKN020CB 20/15 Q1010", "wait 1")
        Assert.True(Playing(form.MediaPlayer_Гром))
        Assert.False(Playing(form.MediaPlayer_Пение_птиц))
        PlayScenario(form, "set General Eng Combustion:1 = 0", "metar UUEE 121200Z 27005MPS CAVOK 20/15 Q1010", "wait 2")
        Assert.False(Playing(form.MediaPlayer_Гром))
        Assert.True(Playing(form.MediaPlayer_Пение_птиц))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job17_cockpit_and_outside_views_silence_and_restore_sounds()
        Dim form As Form1 = StartNew()
        form.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked = True
        ' With the cockpit box on, the outside view 3 keeps airport noise playing, view 1 silences
        ' it, and view 3 brings it back.
        PlayScenario(form, "set General Eng Combustion:1 = 0", "system View 3", "wait 1")
        Assert.True(Playing(form.MediaPlayer_Шумы_в_аэропорту))
        PlayScenario(form, "system View 1")
        Assert.False(Playing(form.MediaPlayer_Шумы_в_аэропорту))
        PlayScenario(form, "system View 3")
        Assert.True(Playing(form.MediaPlayer_Шумы_в_аэропорту))

        form.MediaPlayer_Салон.Ctlcontrols.play()
        ' Cabin noise is silent after an outside view and returns only with view 2.
        PlayScenario(form, "system View 1", "system View 3")
        Assert.False(Playing(form.MediaPlayer_Салон))
        PlayScenario(form, "system View 2")
        Assert.True(Playing(form.MediaPlayer_Салон))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job18_pause_sim_stop_and_sound_off_pause_the_sounds_and_resume_them()
        Dim form As Form1 = StartNew()
        Click(form.Theme1)
        ' Each pair first sends a value that must pause the theme and then one that must resume
        ' it: pause 1 and 0, sim 0 and 1, sound 0 and 1.
        For Each change In {({"system Pause 1"}, {"system Pause 0"}), ({"system Sim 0"}, {"system Sim 1"}), ({"system Sound 0"}, {"system Sound 1"})}
            PlayScenario(form, change.Item1)
            Assert.Equal(WMPLib.WMPPlayState.wmppsPaused, form.MediaPlayer_ТемыFSX.playState)
            PlayScenario(form, change.Item2)
            Assert.True(Playing(form.MediaPlayer_ТемыFSX))
        Next
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job19_bank_or_g_changes_at_speed_play_a_creak()
        Dim form As Form1 = StartNew()
        ' The bank grows every second for twelve seconds, six data updates.
        Dim lines As New List(Of String) From {"set General Eng Combustion:1 = 1", "set ground velocity = 200"}
        For second As Integer = 1 To 12
            ' The bank rises by 0.05 each second, from 0.05 to 0.6, and is written with the
            ' invariant culture so the decimal point is a dot.
            lines.Add("set PLANE BANK DEGREES = " & (second * 0.05).ToString(Globalization.CultureInfo.InvariantCulture))
            lines.Add("wait 1")
        Next
        PlayScenario(form, lines.ToArray())
        ' Each creak plays to its end, so a later one can start; none within four updates of the last.
        Dim updates As New List(Of Integer)
        Dim count As Integer = 0
        ' Counts the data lines seen so far, so each creak start is tagged with the number of the
        ' update it followed. Consecutive tags must then be at least four apart.
        For Each line As String In Output.ToString().Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
            If line.StartsWith("SimConnect: data 1:") Then count += 1
            If line.StartsWith("MediaPlayer_скрип Playing") AndAlso count > 0 Then updates.Add(count)
        Next
        Assert.True(updates.Count >= 2, String.Join(",", updates))
        For i As Integer = 1 To updates.Count - 1
            Assert.True(updates(i) - updates(i - 1) >= 4, String.Join(",", updates))
        Next
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job20_boarding_starts_cabin_noise_and_an_open_door_stops_it_two_seconds_later()
        Dim form As Form1 = StartNew()
        ' With the engine on, the boarding event starts cabin noise.
        PlayScenario(form, "set General Eng Combustion:1 = 1", "simevent EVENT.BOARDING")
        Assert.True(Playing(form.MediaPlayer_Салон))
        ' The door opens from 0 to 100. Cabin noise is still playing at the end of the two-second
        ' wait and has stopped after a further 2.5 seconds.
        PlayScenario(form, "set Exit open:0 = 0", "wait 1", "set Exit open:0 = 100", "wait 2")
        Assert.True(Playing(form.MediaPlayer_Салон))
        Pump(2500)
        Assert.False(Playing(form.MediaPlayer_Салон))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job21_the_simulator_quitting_closes_the_connection_and_with_auto_close_the_program()
        Dim form As Form1 = StartNew()
        ' With auto close off, quitting only resets the status, re-enables the button and leaves
        ' the form shown. With it on, the form must be closed or hidden.
        form.CheckBox_автозавершение.Checked = False
        PlayScenario(form, "quit")
        Assert.Equal("Нет соединения", form.ToolStripStatusLabel1.Text)
        Assert.True(form.Button_Подключиться.Enabled)
        Assert.True(form.Visible)
        form.CheckBox_автозавершение.Checked = True
        PlayScenario(form, "quit")
        Assert.True(form.IsDisposed OrElse Not form.Visible)
        form.Dispose()
    End Sub
End Class
