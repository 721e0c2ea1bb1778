' Turns a chosen folder of audio files into a looping Windows Media Player playlist, restores and
' saves the track reached for each folder, and writes option changes into a settings file of
' 154-byte random-access records. Список_аудио fills the shared array Файлы_плейлиста and its
' count Число_аудиофайлов_в_папке, and ComboBox2 holds the same files by name at the same indices.
' The playlist builder, the name and path lookups and the PlayStateChange handler all read that
' array, so it must be rebuilt for a new folder before any of them runs. The folder history file
' keeps one "path,position" line per folder.
Imports System.IO
Imports Microsoft.FlightSimulator.SimConnect
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region "Плейлист аудиофайлов"
    ''' <summary>
    ''' Resets the count and ComboBox2, then adds files from up to three folder levels below the
    ''' root when subfolders are included, deepest first: each sub-subfolder, then its subfolder,
    ''' then the top folder, and the root itself last. Anything nested deeper than three levels is
    ''' not read. The array index keeps running across folders, so playlist order is this visiting
    ''' order.
    ''' </summary>
    Private Sub Список_аудио(ByVal список As String)
        Dim Подпапка As String
        Dim Папка As String
        Dim Вложенная_подпапка As String
        ComboBox2.Items.Clear()
        Число_аудиофайлов_в_папке = 0
        If CheckBox_includefolder_snd.Checked Then
            For Each Папка In Directory.GetDirectories(список)
                For Each Подпапка In Directory.GetDirectories(Папка)
                    For Each Вложенная_подпапка In Directory.GetDirectories(Подпапка)
                        Аудио_в_папке(Вложенная_подпапка)
                    Next
                    Аудио_в_папке(Подпапка)
                Next
                Аудио_в_папке(Папка)
            Next
        End If
        Аудио_в_папке(список)
    End Sub
    ''' <summary>
    ''' Appends each audio file at index Число_аудиофайлов_в_папке and then raises the count, which
    ''' keeps the array and ComboBox2.Items in step one to one.
    ''' </summary>
    Private Sub Аудио_в_папке(ByVal список As String)
        Dim файл As String
        For Each файл In Directory.GetFiles(список)
            ' The extension must match one of six exact spellings, so ".mp3" and ".MP3" pass but
            ' ".Mp3" is skipped.
            If Not Path.GetExtension(файл) = ".mp3" And Not Path.GetExtension(файл) = ".MP3" And Not Path.GetExtension(файл) = ".wav" And Not Path.GetExtension(файл) = ".WAV" And Not Path.GetExtension(файл) = ".flac" And Not Path.GetExtension(файл) = ".FLAC" Then Continue For
            Файлы_плейлиста(Число_аудиофайлов_в_папке) = файл
            файл = FileIO.FileSystem.GetName(файл)
            ComboBox2.Items.Add(файл)
            Число_аудиофайлов_в_папке += 1
        Next
    End Sub
    ''' <summary>
    ''' Builds a fresh playlist from the first Число_аудиофайлов_в_папке paths, turns looping on,
    ''' and restores the saved track by stepping forward from the first item, because the control is
    ''' only given next() here.
    ''' </summary>
    Private Sub Создание_плейлиста_из_папки()
        MusicList = MediaPlayer_Музыка.newPlaylist("FSPlayerPlaylist", "")
        Dim Позиция As Integer
        For Позиция = 0 To Число_аудиофайлов_в_папке - 1
            MusicList.appendItem(MediaPlayer_Музыка.newMedia(Файлы_плейлиста(Позиция)))
        Next
        MediaPlayer_Музыка.currentPlaylist = MusicList
        MediaPlayer_Музыка.settings.setMode("Loop", True)
        Сохраненная_позиция_аудио = Позиция_пути(ComboBox_snd.Text, История_папок_snd)
        ' Guards against a folder that now holds fewer files: with 12 files and a saved 15, 15 >
        ' 11 and playback starts at 0.
        If Сохраненная_позиция_аудио > Число_аудиофайлов_в_папке - 1 Then Сохраненная_позиция_аудио = 0
        ' Any nonzero Integer counts as True; a saved 3 calls next() three times and lands on
        ' index 3, the fourth file. A saved -1 is also True, but For 1 To -1 runs no steps, so
        ' playback starts at the first file.
        If Сохраненная_позиция_аудио Then
            For Позиция = 1 To Сохраненная_позиция_аудио
                MediaPlayer_Музыка.Ctlcontrols.next()
            Next
        End If
        MediaPlayer_Музыка.Ctlcontrols.play()

    End Sub
    ''' <summary>
    ''' Reads the history into slots 1 to 60 of Папки, then rewrites the whole file, replacing only
    ''' the line whose path equals Путь with "Путь,Позиция". A path with no line yet is not added
    ''' here, so a folder's line must already exist before its position can be stored. Example: the
    ''' line "D:\Music,2" with Позиция 5 becomes "D:\Music,5".
    ''' </summary>
    Private Sub Запоминаем_позицию(ByVal Путь As String, ByVal Позиция As Integer, ByVal История_папок As String)
        Dim Папки(60) As String
        Dim I As Integer
        Dim Счетчик As Integer = 1
        If File.Exists(История_папок) Then
            Dim Файл_История As New StreamReader(История_папок)
            While Файл_История.Peek <> -1
                Папки(Счетчик) = Файл_История.ReadLine()
                Счетчик += 1
            End While
            Файл_История.Close()
        End If
        ' The reader is closed before this writer opens the same file, and the writer truncates
        ' it, so every kept line has to be written back.
        Dim Запись_файл As New StreamWriter(История_папок)
        For I = 1 To Счетчик - 1
            If Путь = Путь_без_позиции(Папки(I)) Then
                Запись_файл.WriteLine(Путь & "," & Позиция)
            Else
                Запись_файл.WriteLine(Папки(I))
            End If
        Next
        Запись_файл.Close()
    End Sub
    ''' <summary>
    ''' Turns a name shown in ComboBox2 back into the full path stored by Аудио_в_папке, looking
    ''' only at the entries filled for the current folder.
    ''' </summary>
    Private Function URL_из_имени_файла(ByVal Имя_файла As String) As String
        Dim КВ As String = ""
        For I = 0 To Число_аудиофайлов_в_папке - 1
            ' The file's whole name must match; the last match wins and no match returns an empty
            ' string.
            If FileIO.FileSystem.GetName(Файлы_плейлиста(I)) = Имя_файла Then
                КВ = Файлы_плейлиста(I)
            End If
        Next
        Return КВ
    End Function
    ''' <summary>
    ''' Returns the text before the first comma, or the whole line when there is no comma. A path
    ''' that itself contains a comma is therefore compared only up to that comma.
    ''' </summary>
    Private Function Путь_без_позиции(ByVal Строка As String) As String
        Dim разделитель As String = ","
        Dim Буфер() As String = Строка.Split(разделитель)
        Return Буфер(0)
    End Function
    ''' <summary>
    ''' Scans every history line; when several lines match Путь, the last one sets the result. No
    ''' file or no match returns 0. Example: "D:\Music,4" gives 4.
    ''' </summary>
    Private Function Позиция_пути(ByVal Путь As String, ByVal История_папок As String) As Integer
        Dim КВ As Integer
        Dim разделитель As String = ","
        Dim Строка As String
        Dim Буфер() As String
        If File.Exists(История_папок) Then
            Dim Чтение_файл As New StreamReader(История_папок)
            While Чтение_файл.Peek <> -1
                Строка = Чтение_файл.ReadLine()
                If Путь = Путь_без_позиции(Строка) Then
                    Буфер = Строка.Split(разделитель)
                    КВ = CInt(Буфер(1))
                End If
            End While
            Чтение_файл.Close()
        End If
        Return КВ
    End Function
    ''' <summary>
    ''' Gives the array index of an exact full-path match. A path that is not in the list also gives
    ''' 0, the same as the first entry.
    ''' </summary>
    Private Function Позиция_аудио(ByVal Путь As String) As Integer
        Dim КВ As Integer = 0
        For I = 0 To Число_аудиофайлов_в_папке - 1
            If Путь = Файлы_плейлиста(I) Then
                КВ = I
            End If
        Next
        Return КВ
    End Function
    ''' <summary>
    ''' Computes the drop-down width from the longest path in the history, with a floor of 30
    ''' characters scaled by 5.8. A longest path of 50 characters gives 290; shorter paths give 174.
    ''' When there is no file, the unscaled 30 is returned.
    ''' </summary>
    Private Function Длина_выпадающего_списка(ByVal файл As String) As Integer
        Dim Длины(60) As Integer
        Dim счетчик As Integer = 0
        Dim КВ As Integer = 30
        If File.Exists(файл) Then
            Dim Чтение_файл As New StreamReader(файл)
            While Чтение_файл.Peek <> -1
                Длины(счетчик) = Len(Путь_без_позиции(Чтение_файл.ReadLine()))
                счетчик += 1
            End While
            Чтение_файл.Close()
            ' Only the счетчик slots actually read are compared; the rest of Длины stays 0.
            For I = 0 To счетчик - 1
                If Длины(I) > КВ Then КВ = Длины(I)
            Next
            КВ = CInt(КВ * 5.8)
        End If

        Return КВ
    End Function
    ''' <summary>
    ''' Counts audio files directly inside папка, using the same six-extension rule as
    ''' Аудио_в_папке; subfolders are not counted.
    ''' </summary>
    Private Function количество_аудио_файлов_в_папке(ByVal папка As String) As Integer
        Dim файл As String
        Dim КВ As Integer = 0
        For Each файл In Directory.GetFiles(папка)
            If Not Path.GetExtension(файл) = ".mp3" And Not Path.GetExtension(файл) = ".MP3" And Not Path.GetExtension(файл) = ".wav" And Not Path.GetExtension(файл) = ".WAV" And Not Path.GetExtension(файл) = ".flac" And Not Path.GetExtension(файл) = ".FLAC" Then Continue For
            КВ += 1
        Next
        Return КВ
    End Function
    ''' <summary>
    ''' Lets the user pick a folder, opening in My Music only when no folder has been used yet.
    ''' </summary>
    Private Sub Кнопка_Добавить_папку_Аудио(ByVal sender As Object, ByVal e As EventArgs) Handles AddFolder.Click
        FolderBrowserDialog_snd.ShowNewFolderButton = False
        FolderBrowserDialog_snd.Description = Nothing
        If Последняя_папка_аудио = "" Then
            FolderBrowserDialog_snd.SelectedPath = FileIO.SpecialDirectories.MyMusic
        End If
        If FolderBrowserDialog_snd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A folder with no audio at its own level is refused only while subfolders are
            ' excluded, since with them included its nested folders may still hold files.
            If количество_аудио_файлов_в_папке(FolderBrowserDialog_snd.SelectedPath) = 0 And Not CheckBox_includefolder_snd.Checked Then
                MsgBox("В выбранной папке нет аудиофайлов допустимого формата (*.mp3, *.wav, *.flac)." & vbNewLine & "Содержимое вложенных папок не рассматривается.", MsgBoxStyle.Information, "Внимание!")
                Exit Sub
            End If
            Добавление_папки_с_аудио(FolderBrowserDialog_snd.SelectedPath)
        End If
    End Sub
    ''' <summary>
    ''' With more than one folder in the list, removes the current one from both the history file
    ''' and ComboBox_snd; otherwise it forgets every folder.
    ''' </summary>
    Private Sub Кнопка_Удалить_папку_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnMinus.Click
        If ComboBox_snd.Items.Count > 1 Then
            Dim счетчик As Integer = 0
            Dim папки(60) As String
            Dim Файл_История As New StreamReader(История_папок_snd)
            While Файл_История.Peek <> -1
                папки(счетчик) = Файл_История.ReadLine()
                счетчик += 1
            End While
            Файл_История.Close()
            ' The list is emptied first and rebuilt from the history lines that survive, so it
            ' always matches the rewritten file.
            ComboBox_snd.Items.Clear()
            Dim Запись_файл As New StreamWriter(История_папок_snd)
            For I = 0 To счетчик - 1
                ' The empty Then branch drops the line whose path equals the current folder; every
                ' other line is written back and listed.
                If ComboBox_snd.Text = Путь_без_позиции(папки(I)) Then
                Else
                    Запись_файл.WriteLine(папки(I))
                    ComboBox_snd.Items.Add(Путь_без_позиции(папки(I)))
                End If
            Next
            Запись_файл.Close()
            ' The settings file is written again, and the first remaining folder becomes the
            ' current one.
            Dim Чтение_файл As New StreamReader(История_папок_snd)
            ComboBox_snd.Text = Путь_без_позиции(Чтение_файл.ReadLine())
            Чтение_файл.Close()
            Сохраняем_настройки_в_файл()
            ' The width is recomputed because the longest remaining path may be shorter.
            ComboBox_snd.DropDownWidth = Длина_выпадающего_списка(История_папок_snd)
        Else
            ' With one folder or none left, the whole history goes, like
            ' Button_Очистить_историю_папок_аудио.
            If File.Exists(История_папок_snd) Then File.Delete(История_папок_snd)
            ComboBox_snd.Items.Clear()
            ComboBox2.Items.Clear()
            ComboBox_snd.Text = ""
            ' Opens the settings file with 154-byte records and blanks record 1; the other records
            ' are left unchanged.
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, "", 1)
            FileClose(1)
        End If

    End Sub
    ''' <summary>
    ''' Moves the selection one item down and stops at the last item without wrapping; the change
    ''' raises ComboBox2_SelectedValueChanged, which plays the file. With nothing selected (-1),
    ''' this selects the first item.
    ''' </summary>
    Private Sub Кнопка_следующий_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnNext.Click
        If ComboBox2.SelectedIndex < (ComboBox2.Items.Count) - 1 Then
            ComboBox2.SelectedIndex = ComboBox2.SelectedIndex + 1
        End If
    End Sub
    ''' <summary>
    ''' Moves one item up and does nothing at the first item or when nothing is selected.
    ''' </summary>
    Private Sub Кнопка_предыдущий_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtnPrew.Click
        If ComboBox2.SelectedIndex > 0 Then
            ComboBox2.SelectedIndex = ComboBox2.SelectedIndex - 1
        End If
    End Sub
    ''' <summary>
    ''' Forgets every audio folder: deletes the history, empties both lists and blanks settings
    ''' record 1.
    ''' </summary>
    Private Sub Button_Очистить_историю_папок_аудио(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Del_folder_history.Click
        If File.Exists(История_папок_snd) Then File.Delete(История_папок_snd)
        ComboBox_snd.Items.Clear()
        ComboBox2.Items.Clear()
        ComboBox_snd.Text = ""
        FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
        FilePut(1, "", 1)
        FileClose(1)
    End Sub
#End Region
#Region "Проверка наличия новой версии"
    ''' <summary>
    ''' Any difference between the downloaded text and assemblyVersion counts as a new version,
    ''' since the compare is exact. Any exception, such as a failed download, shows the general
    ''' message.
    ''' </summary>
    Private Sub Button_check_new_version_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_check_new_version.Click
        Try
            If webClient.DownloadString(Адрес_файла_новой_версии) <> assemblyVersion Then
                Dim Проверка As MsgBoxResult = MsgBox("Доступна новая версия!" & vbNewLine & "Перейти на страницу программы?", MsgBoxStyle.Information + MsgBoxStyle.YesNoCancel, "Внимание!")
                If Проверка = MsgBoxResult.Yes Then System.Diagnostics.Process.Start("http://audioplayer.example/crewfsx")
            Else
                MsgBox("У вас последняя версия программы!")
            End If
        Catch ex As Exception
            MsgBox("По какой-то причине проверка наличия новой версии на данный момент недоступна. Попробуйте повторить проверку позже.")
        End Try
    End Sub
#End Region
#Region "Назначение хоткея"
    ''' <summary>
    ''' Record 4 is written twice: first with 19 spaces, then with the new combination. Example:
    ''' Ctrl and Shift checked with "F5" chosen stores "Ctrl+Shift+F5".
    ''' </summary>
    Private Sub Button_hotkey_применить_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_hotkey_применить.Click
        Hotkey_menu = "                   "
        FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
        FilePut(1, Hotkey_menu, 4)
        FileClose(1)
        Hotkey_menu = ""
        If CheckBox_ctrl.Checked Then Hotkey_menu = "Ctrl+"
        If CheckBox_shift.Checked Then Hotkey_menu &= "Shift+"
        Hotkey_menu &= ComboBox_hotkey.Text
        FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
        FilePut(1, Hotkey_menu, 4)
        FileClose(1)
        MsgBox("Для вызова меню в симуляторе назначена(ы) клавиша(и) " & Chr(34) & Hotkey_menu & Chr(34))
    End Sub
#End Region
#Region "Вызов инструкции и страницы поддержки программы"
    ''' <summary>
    ''' The folder path is wrapped in quotes so that a start-up path with spaces reaches Explorer as
    ''' one argument.
    ''' </summary>
    Private Sub Кнопка_запуск_Инструкция(ByVal sender As Object, ByVal e As EventArgs) Handles Button15.Click
        Shell("explorer.exe """ + Application.StartupPath + """", AppWinStyle.NormalFocus)
    End Sub
    Private Sub Button2_Поблагодарить(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        System.Diagnostics.Process.Start("http://audioplayer.example/Donate")
    End Sub
    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("http://audioplayer.example/FSXAudioplayer")
    End Sub
#End Region
#Region "Выбираем аудиофайл для воспроизведения"
    ''' <summary>
    ''' Switches music to the selected folder. A folder with no audio at its own level is refused
    ''' when subfolders are excluded, and nothing else changes.
    ''' </summary>
    Private Sub ComboBox_snd_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox_snd.SelectedValueChanged
        If количество_аудио_файлов_в_папке(ComboBox_snd.Text) = 0 And Not CheckBox_includefolder_snd.Checked Then
            MsgBox("В выбранной папке нет аудиофайлов допустимого формата (*.mp3, *.wav, *.flac)." & vbNewLine & "Содержимое вложенных папок не рассматривается.", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If
        ' The order matters: the file list must be filled before the playlist is built from it,
        ' and the settings are saved after Последняя_папка_аудио changes.
        FolderBrowserDialog_snd.SelectedPath = ComboBox_snd.Text
        Последняя_папка_аудио = ComboBox_snd.Text
        Список_аудио(ComboBox_snd.Text)
        Создание_плейлиста_из_папки()
        Сохраняем_настройки_в_файл()
        ' Clears the shown name; playback comes from the playlist, not from a ComboBox2 selection.
        ComboBox2.Text = ""
    End Sub
    ''' <summary>
    ''' Plays the chosen file by assigning its full path to URL, and looping repeats that one file.
    ''' The name lookup returns an empty string when no stored path has that name.
    ''' </summary>
    Private Sub ComboBox2_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox2.SelectedValueChanged
        MediaPlayer_Музыка.URL = URL_из_имени_файла(ComboBox2.Text)
        MediaPlayer_Музыка.settings.setMode("Loop", True)
        ' The control is kept at a fixed height of 44 each time a file is chosen.
        MediaPlayer_Музыка.Height = 44
        MediaPlayer_Музыка.Ctlcontrols.play()
    End Sub
#End Region
#Region "Служебных файлы"
    ''' <summary>
    ''' Runs its body only when music starts playing: the theme player is stopped so the two never
    ''' play together, the track number is found, its name is shown, and the position is saved for
    ''' the current folder.
    ''' </summary>
    Private Sub MediaPlayer_Музыка_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles MediaPlayer_Музыка.PlayStateChange
        If MediaPlayer_Музыка.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
            Сброс_цвета_кнопок()
            номер_трека = 0
            ' Gives a 1-based number by exact path match, with 0 when nothing matches. The third
            ' file gives 3 and is saved as 2, so the next restore calls next() twice.
            For I = 0 To Число_аудиофайлов_в_папке - 1
                ' A file picked from ComboBox2 has the same path as its array entry, so its
                ' position is saved as well.
                If MediaPlayer_Музыка.currentMedia.sourceURL = Файлы_плейлиста(I) Then номер_трека = I + 1
            Next
            TextBox_Название_песни.Text = "= " & MediaPlayer_Музыка.currentMedia.name & " ="
            ' Without a connection there is no simulator to tell, and the position is still saved.
            If CheckBox_Информация_о_музыке.Checked And fsx_simconnect IsNot Nothing Then fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Сейчас играет: " & MediaPlayer_Музыка.currentMedia.name)
            Запоминаем_позицию(ComboBox_snd.Text, номер_трека - 1, История_папок_snd)

        End If
    End Sub
    ''' <summary>
    ''' Updates the title on every state change of the theme player, not only when it starts.
    ''' </summary>
    Private Sub MediaPlayer_ТемыFSX_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles MediaPlayer_ТемыFSX.PlayStateChange
        TextBox_Название_песни.Text = "= " & MediaPlayer_ТемыFSX.currentMedia.name & " ="
        If CheckBox_Информация_о_музыке.Checked And fsx_simconnect IsNot Nothing Then fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Сейчас играет: " & MediaPlayer_ТемыFSX.currentMedia.name)
    End Sub
#End Region
#Region "Включение/выключение подпапок"
    ''' <summary>
    ''' Each option check box writes its Checked value to its own settings record: 2 here, then 3,
    ''' 11 and 12, with 5, 6, 14 and 15 below; record 10 holds the language and record 4 the hotkey.
    ''' Nothing is written while Форма_загрузилась is False, so Checked values set before then are
    ''' not written back.
    ''' </summary>
    Private Sub CheckBox_includefolder_snd_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_includefolder_snd.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_includefolder_snd.Checked, 2)
            FileClose(1)
        End If
    End Sub
#End Region
#Region "Автоматически_подключаться_к_симулятору"
    Private Sub CheckBox_Автоматически_подключаться_к_симулятору_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_Автоматически_подключаться_к_симулятору.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_Автоматически_подключаться_к_симулятору.Checked, 3)
            FileClose(1)
        End If
    End Sub
#End Region
#Region "Автозавершение программы"
    Private Sub CheckBox_Автозавершение_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_автозавершение.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_автозавершение.Checked, 11)
            FileClose(1)
        End If
    End Sub
#End Region
#Region "Запускать свернутым"
    Private Sub CheckBox_Запускать_свернутым_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_запускать_свернутым.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_запускать_свернутым.Checked, 12)
            FileClose(1)
        End If
    End Sub
#End Region
#Region "Язык"
    ''' <summary>
    ''' Both radio buttons share this handler, so one switch of language raises it twice, once from
    ''' each button. The second run gives the same record and strings.
    ''' </summary>
    Private Sub RadioButton_English_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButton_Русский.CheckedChanged, RadioButton_English.CheckedChanged
        If Форма_загрузилась = False Then Exit Sub
        ' Record 10 stores whether Russian is chosen; English is the False case.
        FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
        FilePut(1, RadioButton_Русский.Checked, 10)
        FileClose(1)
        ' Each menu is vbNullChar-separated: the title, then the prompt, then the items. SimConnect
        ' reports a choice by position, so both languages keep the same item count and order.
        If RadioButton_Русский.Checked Then
            Главное_меню = "FSX проигрыватель" & vbNullChar & "Выберите пункт:" & vbNullChar & "Музыка (вкл./выкл.)" & vbNullChar & "Следующий трек" & vbNullChar & "Предыдущий трек" & vbNullChar & "Музыкальные темы FSX" & vbNullChar & "Звуки окружения" & vbNullChar & "Изменить громкость музыки" & vbNullChar & "Изменить громкость звуков окружения" & vbNullChar & "Выйти"
            Меню_темы_FSX = "FSX проигрыватель - Музыкальные темы FSX" & vbNullChar & "Выберите пункт:" & vbNullChar & "Тема 1. На встречу приключениям!" & vbNullChar & "Тема 2. Грозный небосвод" & vbNullChar & "Тема 3. Погожий денек" & vbNullChar & "Тема 4" & vbNullChar & "Тема 5" & vbNullChar & "Тема 6" & vbNullChar & "Тема 7" & vbNullChar & "Тема 8" & vbNullChar & "Остановить проигрывание" & vbNullChar & "В главное меню"
            Меню_Звуки_окружения = "FSX проигрыватель - Звуки окружения" & vbNullChar & "Выберите пункт:" & vbNullChar & "Шумы в аэропорту (вкл./выкл.)" & vbNullChar & "Пение птиц (вкл./выкл.)" & vbNullChar & "Объявления на аэровокзале (вкл./выкл.)" & vbNullChar & "Гром (вкл./выкл)" & vbNullChar & "Радиообмен (вкл./выкл.)" & vbNullChar & "В пассажирском салоне (вкл./выкл.)" & vbNullChar & "В главное меню"
            Меню_Громкость = "FSX проигрыватель - Изменить громкость" & vbNullChar & "Выберите пункт:" & vbNullChar & "20%" & vbNullChar & "30%" & vbNullChar & "40%" & vbNullChar & "50%" & vbNullChar & "60%" & vbNullChar & "70%" & vbNullChar & "80%" & vbNullChar & "90%" & vbNullChar & "100%"
        Else
            Главное_меню = "FSX Audioplayer" & vbNullChar & "Select item:" & vbNullChar & "Music (on/off)" & vbNullChar & "Next track" & vbNullChar & "previous track" & vbNullChar & "Musical themes FSX" & vbNullChar & "Environment sounds" & vbNullChar & "Change music volume" & vbNullChar & "Change environment sound volume" & vbNullChar & "Exit"
            Меню_темы_FSX = "FSX Audioplayer - Musical themes FSX" & vbNullChar & "Select item:" & vbNullChar & "Theme 1. To meet adventures!" & vbNullChar & "Theme 2. Thunder sky" & vbNullChar & "Theme 3. A lovely day" & vbNullChar & "Theme 4" & vbNullChar & "Theme 5" & vbNullChar & "Theme 6" & vbNullChar & "Theme 7" & vbNullChar & "Theme 8" & vbNullChar & "Stop playing" & vbNullChar & "Main menu"
            Меню_Звуки_окружения = "FSX Audioplayer - Environment sounds" & vbNullChar & "Select item:" & vbNullChar & "Airport noise (on/off)" & vbNullChar & "The birds (on/off)" & vbNullChar & "Ads on the terminal (on/off)" & vbNullChar & "Thunder (on/off)" & vbNullChar & "radio talks (on/off)" & vbNullChar & "Рassenger cabin (on/off)" & vbNullChar & "Main menu"
            Меню_Громкость = "FSX Audioplayer - Change volume" & vbNullChar & "Select item:" & vbNullChar & "20%" & vbNullChar & "30%" & vbNullChar & "40%" & vbNullChar & "50%" & vbNullChar & "60%" & vbNullChar & "70%" & vbNullChar & "80%" & vbNullChar & "90%" & vbNullChar & "100%"
        End If
    End Sub
#End Region
#Region "Автозвук"
    ''' <summary>
    ''' Writes CheckBox_Автогроза to record 5.
    ''' </summary>
    Private Sub CheckBox_Автогроза_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_Автогроза.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_Автогроза.Checked, 5)
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Writes CheckBox_Автошумы to record 6.
    ''' </summary>
    Private Sub CheckBox_Автошумы_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_Автошумы.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_Автошумы.Checked, 6)
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Writes CheckBox_Пение_птиц to record 14.
    ''' </summary>
    Private Sub CheckBox_Пение_птиц_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_Пение_птиц.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_Пение_птиц.Checked, 14)
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Writes CheckBox_Шумы_в_салоне to record 15, the highest record number written in this file.
    ''' </summary>
    Private Sub CheckBox_Шумы_в_салоне_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox_Шумы_в_салоне.CheckedChanged
        If Форма_загрузилась Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_Шумы_в_салоне.Checked, 15)
            FileClose(1)
        End If
    End Sub

#End Region

End Class
