''' <summary>Jobs 2 to 8: music folders, tracks, now playing, themes.</summary>
Public Class MusicJobTests

    <Fact>
    Public Sub Job02_adding_a_folder_lists_and_plays_it_and_an_empty_one_is_refused()
        Dim form As Form1 = StartNew()
        ' The files are empty. notes.txt is there to show that non-audio files are left out, while
        ' .mp3, .wav and .flac are all listed.
        Dim folder As String = MusicFolder("Music", "a.mp3", "b.wav", "c.flac", "notes.txt")
        AddFolder(form, folder)
        ' A history line is the folder, a comma, then the index of its remembered track. A newly
        ' added folder starts at track 0.
        Assert.Equal(folder & ",0", File.ReadAllLines(HistoryFile())(0))
        ' The items are sorted before comparing, because this test does not fix the order of the
        ' listing.
        Assert.Equal({"a.mp3", "b.wav", "c.flac"}, form.ComboBox2.Items.Cast(Of String)().OrderBy(Function(n) n).ToArray())
        Assert.True(Playing(form.MediaPlayer_Музыка))

        Dim empty As String = MusicFolder("Empty", "notes.txt")
        ' With subfolders not searched, a folder holding only notes.txt has no audio files at all.
        form.CheckBox_includefolder_snd.Checked = False
        Dim messages As List(Of String) = AddFolder(form, empty)
        ' Assert.Single proves that exactly one message box was shown, and it is the
        ' no-audio-files message.
        Assert.Contains("нет аудиофайлов", Assert.Single(messages))
        ' The refused folder is not written to the history, so the history still has one line.
        Assert.Equal(1, File.ReadAllLines(HistoryFile()).Length)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job03_choosing_a_folder_from_the_history_plays_it_from_the_remembered_track()
        ' The history must be written before the program starts, because the program reads it at
        ' start-up.
        NewHome()
        Dim first As String = MusicFolder("First", "a.mp3")
        Dim second As String = MusicFolder("Second", "a.mp3", "b.mp3", "c.mp3")
        Dim empty As String = MusicFolder("Empty")
        ' ",2" makes the third file the remembered track of the second folder.
        File.WriteAllLines(HistoryFile(), {first & ",0", second & ",2", empty & ",0"})
        Dim form As Form1 = StartProgram()
        form.ComboBox_snd.SelectedIndex = 1
        Pump(200)
        Assert.Equal(3, form.ComboBox2.Items.Count)
        Assert.True(Playing(form.MediaPlayer_Музыка))
        ' The stub's Media.name drops the extension, so the playing track is compared with
        ' ComboBox2's item 2 after its extension is removed.
        Assert.Equal(Path.GetFileNameWithoutExtension(CStr(form.ComboBox2.Items(2))), form.MediaPlayer_Музыка.currentMedia.name)

        form.CheckBox_includefolder_snd.Checked = False
        ' Choosing the empty folder opens a message box, which would block the test unless
        ' Answering reads it and closes it.
        Dim messages As List(Of String) = Answering(Sub() form.ComboBox_snd.SelectedIndex = 2)
        Assert.Contains("нет аудиофайлов", Assert.Single(messages))
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job04_subfolders_three_levels_deep_are_listed_and_the_box_is_saved_at_once()
        Dim form As Form1 = StartNew()
        form.CheckBox_includefolder_snd.Checked = True
        ' The record is read right after the box is checked and before any close, so a True here
        ' shows the setting is saved at once.
        Assert.True(FlagRecord(2))
        Dim folder As String = MusicFolder("Music", "root.mp3", "1/one.mp3", "1/2/two.mp3", "1/2/3/three.mp3", "1/2/3/4/four.mp3")
        AddFolder(form, folder)
        Assert.Equal({"one.mp3", "root.mp3", "three.mp3", "two.mp3"}, form.ComboBox2.Items.Cast(Of String)().OrderBy(Function(n) n).ToArray())
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job05_removing_a_folder_rewrites_the_history_keeps_the_settings_and_clearing_deletes_it()
        Dim form As Form1 = StartNew()
        Dim first As String = MusicFolder("First", "a.mp3")
        Dim second As String = MusicFolder("Second", "b.mp3")
        AddFolder(form, first)
        AddFolder(form, second)
        ' The minus button removes the folder added last (Second). The history file is then
        ' rewritten with First alone.
        Click(form.BtnMinus)
        Assert.Equal({first & ",0"}, File.ReadAllLines(HistoryFile()))
        Assert.Equal({first}, form.ComboBox_snd.Items.Cast(Of String)().ToArray())
        CloseWindow(form)

        ' The restart uses the same Home, so the settings read back here come from the file the
        ' closed window left behind.
        form = StartProgram()
        Assert.Equal("Ctrl+F2", TextRecord(4))
        Assert.True(form.CheckBox_ctrl.Checked)
        Assert.Equal("F2", form.ComboBox_hotkey.Text)
        PlayScenario(form, "key Ctrl+F2")
        Assert.Contains("SimConnect: menu 2: FSX проигрыватель", Output.ToString())

        Click(form.Button_Del_folder_history)
        ' Clearing the history deletes the file rather than emptying it, and it also empties both
        ' lists.
        Assert.False(File.Exists(HistoryFile()))
        Assert.Empty(form.ComboBox_snd.Items)
        Assert.Empty(form.ComboBox2.Items)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job06_a_picked_track_plays_looped_and_the_arrows_step_through_the_list()
        Dim form As Form1 = StartNew()
        ' Subfolders come first, so "a.mp3" is listed before "ba.mp3", whose name holds it.
        AddFolder(form, MusicFolder("Music", "sub/a.mp3", "b.mp3", "ba.mp3"))
        ' The extensions are dropped so that the names can be compared with currentMedia.name,
        ' which the stub gives without an extension.
        Dim tracks As String() = form.ComboBox2.Items.Cast(Of String)().Select(Function(n) Path.GetFileNameWithoutExtension(n)).ToArray()
        form.ComboBox2.SelectedIndex = 0
        Pump(100)
        Assert.Equal(tracks(0), form.MediaPlayer_Музыка.currentMedia.name)
        ' A picked track is the only item in its playlist, so it plays on its own in a loop.
        Assert.Equal(1, form.MediaPlayer_Музыка.currentPlaylist.count)
        Assert.True(Playing(form.MediaPlayer_Музыка))
        ' The player's own next command stays on the same track, since the playlist holds nothing
        ' else. Only the form's arrow buttons step through ComboBox2.
        form.MediaPlayer_Музыка.Ctlcontrols.next()
        Assert.Equal(tracks(0), form.MediaPlayer_Музыка.currentMedia.name)
        Click(form.BtnNext)
        Assert.Equal(tracks(1), form.MediaPlayer_Музыка.currentMedia.name)
        Click(form.BtnPrew)
        Assert.Equal(tracks(0), form.MediaPlayer_Музыка.currentMedia.name)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job07_the_track_playing_is_shown_and_remembered_for_the_next_start()
        NewHome()
        Dim folder As String = MusicFolder("Music")
        For Each file In {"a", "b", "c"}
            ' Each file is CInt(1000 / 36) = 28 frames of 36 bytes, 1008 bytes in all. MediaLength
            ' reads the header FF F3 18 as MPEG-2 layer III at 8 kbit/s, which gives 1008 × 8 \ 8
            ' = 1008 ms.
            SilentMp3(Path.Combine(folder, file & ".mp3"), 1)
        Next
        File.WriteAllLines(HistoryFile(), {folder & ",0"})
        Dim form As Form1 = StartProgram()
        form.ComboBox_snd.SelectedIndex = 0
        Pump(100)
        Dim first As String = form.MediaPlayer_Музыка.currentMedia.name
        ' The first track ends after its second and the next one plays.
        Pump(1200)
        ' By now 1300 ms have passed since the folder was chosen, which is past the first track's
        ' 1008 ms.
        Dim name As String = form.MediaPlayer_Музыка.currentMedia.name
        Assert.NotEqual(first, name)
        Assert.True(Playing(form.MediaPlayer_Музыка))
        Assert.Equal("= " & name & " =", form.TextBox_Название_песни.Text)
        Dim track As Integer = Array.IndexOf(form.ComboBox2.Items.Cast(Of String)().ToArray(), name & ".mp3")
        ' The history line keeps the index in ComboBox2 of the track now playing, so the track
        ' change was saved without closing the window.
        Assert.Equal(folder & "," & track, File.ReadAllLines(HistoryFile())(0))
        CloseWindow(form)

        form = StartProgram()
        form.ComboBox_snd.SelectedIndex = 0
        Pump(100)
        Assert.Equal(name, form.MediaPlayer_Музыка.currentMedia.name)
        form.Dispose()
    End Sub

    <Fact>
    Public Sub Job08_a_theme_button_plays_its_theme_looped_and_a_second_click_stops_it()
        Dim form As Form1 = StartNew()
        AddFolder(form, MusicFolder("Music", "a.mp3"))
        Click(form.Theme3)
        Assert.True(Playing(form.MediaPlayer_ТемыFSX))
        Assert.Equal("FSX03", form.MediaPlayer_ТемыFSX.currentMedia.name)
        ' Starting a theme stops the music player.
        Assert.False(Playing(form.MediaPlayer_Музыка))
        Assert.Equal(Color.LightBlue, form.Theme3.ForeColor)
        Assert.Contains("MediaPlayer_ТемыFSX Playing FSX03.mp3", Output.ToString())
        Click(form.Theme3)
        ' A second click on the same theme button stops its player and sets the button's colour
        ' back to black.
        Assert.Equal(WMPLib.WMPPlayState.wmppsStopped, form.MediaPlayer_ТемыFSX.playState)
        Assert.Equal(Color.Black, form.Theme3.ForeColor)
        ' The output must hold no "handler failed" line, which rules out a failure inside the
        ' click handling.
        Assert.DoesNotContain("handler failed", Output.ToString())
        form.Dispose()
    End Sub
End Class
