' Builds the main window's startup state. It reads the folder-history file into the folder combo
' box, creates or checks the settings file, and loads each settings record into checkboxes, paths
' and player volumes. It then sets up the hotkey controls, the menu texts, the update check and
' the environment-sound players. Settings use VB random-access file number 1 with 154-byte
' records, and the constructor sets Файл_настроек_освобожден only after loading, so
' Сохраняем_настройки_в_файл writes nothing before then. Minimising hides the window, and the tray
' icon restores it.
Imports System.IO
Imports System.Reflection
Imports Microsoft.FlightSimulator.SimConnect
Imports System.Net
Imports System.ComponentModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        If System.IO.File.Exists(История_папок_snd) Then 'читаем историю путей выбранных папок
            Удаление_несуществующих_путей_из_файла_истории(История_папок_snd)
            ' The dropdown width is computed from the history file after stale paths have been
            ' removed, so it matches the lines about to be added.
            ComboBox_snd.DropDownWidth = Длина_выпадающего_списка(История_папок_snd)
            ' Each history line is stored as a path followed by a position suffix (",0" when
            ' written by Добавление_папки_с_аудио). Only the part from Путь_без_позиции is shown
            ' in the list.
            Dim reader As New System.IO.StreamReader(История_папок_snd)
            While reader.Peek() <> -1
                Выбранная_папка = Путь_без_позиции(reader.ReadLine)
                ComboBox_snd.Items.Add(Выбранная_папка)
            End While
            reader.Close()
        End If
        If System.IO.File.Exists(файл_настроек) Then
            Dim dinfo As FileInfo
            dinfo = New FileInfo(файл_настроек)
            ' 25 records of 154 bytes give 3850 bytes, so a file that ends before record 26 is
            ' treated as incomplete. It is deleted and rebuilt with defaults below.
            If dinfo.Length < 3850 Then 'файл удаляется если имеет размер меньше чем при записи в него изначально
                System.IO.File.Delete(файл_настроек)
            End If
        End If
        If System.IO.File.Exists(файл_настроек) = False Then 'если файла настроек нет - то записываем в него значения по умолчанию
            System.IO.Directory.CreateDirectory(Папка_для_хранения_настроек)
            ' The record length of 154 must match every FileOpen on this file. Each value goes to
            ' a fixed record number, so a record means the same setting wherever it is read or
            ' written.
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154) ' размер записываемых данных у нас 154
            ' Record 1 is the last audio folder, empty by default. Record 4 holds the menu hotkey
            ' as text, and record 13 holds the program folder with a trailing backslash.
            FilePut(1, "", 1)
            FilePut(1, True, 2)
            FilePut(1, True, 3)
            FilePut(1, "Ctrl+F2", 4)
            FilePut(1, True, 5)
            FilePut(1, True, 6)
            FilePut(1, True, 7)
            FilePut(1, True, 8)
            FilePut(1, True, 9)
            FilePut(1, True, 10)
            FilePut(1, True, 11)
            FilePut(1, False, 12)
            FilePut(1, Application.StartupPath & "\", 13)
            FilePut(1, True, 14)
            FilePut(1, True, 15)
            FilePut(1, True, 16)
            FilePut(1, False, 17)
            ' Records 18–25 are player volumes, all defaulting to 50.
            FilePut(1, 50, 18)
            FilePut(1, 50, 19)
            FilePut(1, 50, 20)
            FilePut(1, 50, 21)
            FilePut(1, 50, 22)
            FilePut(1, 50, 23)
            FilePut(1, 50, 24)
            FilePut(1, 50, 25)
            FilePut(1, True, 26)
            FileClose(1)
        End If
        ' Records are read back in the same numbering the defaults use. Passing a control property
        ' such as Checked lets FileGet assign the loaded value straight to the control.
        FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
        FileGet(1, Последняя_папка_аудио, 1)
        FileGet(1, CheckBox_includefolder_snd.Checked, 2)
        FileGet(1, CheckBox_Автоматически_подключаться_к_симулятору.Checked, 3)
        FileGet(1, Hotkey_menu, 4)
        FileGet(1, CheckBox_Автогроза.Checked, 5)
        FileGet(1, CheckBox_Автошумы.Checked, 6)
        FileGet(1, CheckBox_Автотерминал.Checked, 7)
        FileGet(1, CheckBox_Информация_о_музыке.Checked, 8)
        FileGet(1, CheckBox_Autocheck_newver.Checked, 9)
        FileGet(1, RadioButton_Русский.Checked, 10)
        FileGet(1, CheckBox_автозавершение.Checked, 11)
        FileGet(1, CheckBox_запускать_свернутым.Checked, 12)
        FileGet(1, Путь_к_папке_программы, 13)
        FileGet(1, CheckBox_Пение_птиц.Checked, 14)
        FileGet(1, CheckBox_Шумы_в_салоне.Checked, 15)
        FileGet(1, CheckBox_Шумы_в_салоне_только_в_кабине.Checked, 16)
        FileGet(1, CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked, 17)
        FileGet(1, MediaPlayer_Музыка.settings.volume, 18)
        ' Both the music player and the FSX-themes player take their volume from record 18.
        FileGet(1, MediaPlayer_ТемыFSX.settings.volume, 18)
        FileGet(1, MediaPlayer_Гром.settings.volume, 19)
        FileGet(1, MediaPlayer_Радиообмен.settings.volume, 20)
        FileGet(1, MediaPlayer_Салон.settings.volume, 21)
        FileGet(1, MediaPlayer_Терминал.settings.volume, 22)
        FileGet(1, MediaPlayer_Шумы_в_аэропорту.settings.volume, 23)
        FileGet(1, MediaPlayer_Пение_птиц.settings.volume, 24)
        FileGet(1, MediaPlayer_скрип.settings.volume, 25)
        FileGet(1, CheckBox_Скрип_обшивки.Checked, 26)
        FileClose(1)
        ' A saved folder that no longer exists is cleared, so the combo box, audio list and folder
        ' dialog do not start from a missing path.
        If System.IO.Directory.Exists(Последняя_папка_аудио) = False Then
            Последняя_папка_аудио = ""
        End If
        ComboBox_snd.Text = Путь_без_позиции(Последняя_папка_аудио)
        Радио_папка = Путь_к_папке_программы & "Sound\RADIO"
        Вокзал_папка = Путь_к_папке_программы & "Sound\TERMINAL"
        ' Guarantees that one language option is selected when the saved Russian flag is False.
        If RadioButton_Русский.Checked = False Then
            RadioButton_English.Checked = True
        End If
        Файл_настроек_освобожден = True
        ' The audio list is built only when a folder is set. An empty combo box means no folder
        ' was saved or it was cleared above.
        If ComboBox_snd.Text <> "" Then Список_аудио(ComboBox_snd.Text)
        FolderBrowserDialog_snd.SelectedPath = Последняя_папка_аудио
        MediaPlayer_Музыка.Ctlcontrols.stop()

        ' Starting minimised also removes the taskbar button, so the window is reachable only
        ' through the tray icon.
        If CheckBox_запускать_свернутым.Checked = True Then ' Сворачиваем в трэй
            Me.ShowInTaskbar = False
            Me.WindowState = FormWindowState.Minimized
        End If

        ' The hotkey text is split on "+". With the default "Ctrl+F2" the array has 2 parts: Ctrl
        ' is ticked, Shift is cleared and the key box shows "F2". "Ctrl+Shift+F2" has 3 parts and
        ' ticks both. A single part only sets the key and leaves both checkboxes untouched.
        Dim elem() As String = Hotkey_menu.Split("+"c)
        Select Case elem.Length
            Case 1
                ComboBox_hotkey.Text = elem(0)
            Case 2
                If elem(0) = "Ctrl" Then
                    CheckBox_ctrl.Checked = True
                    CheckBox_shift.Checked = False
                Else
                    CheckBox_ctrl.Checked = False
                    CheckBox_shift.Checked = True
                End If
                ComboBox_hotkey.Text = elem(1)
            Case 3
                CheckBox_ctrl.Checked = True
                CheckBox_shift.Checked = True
                ComboBox_hotkey.Text = elem(2)
        End Select

        ' Each simulator folder that exists overwrites the previous result. When several are
        ' installed, the last one checked (P3D v4) decides the checkbox.
        CheckBox_Старт_вместе_с_симом.Checked = False  'Проверка наличия ярлыка запуска вместе с симулятором, если есть ставим галочку в CheckBox_Старт_вместе_с_симом
        If System.IO.Directory.Exists(FSX_user) = True Then CheckBox_Старт_вместе_с_симом.Checked = Запись_уже_есть(FSX_user & "\exe.xml")
        If System.IO.Directory.Exists(P3D_v2_user) = True Then CheckBox_Старт_вместе_с_симом.Checked = Запись_уже_есть(P3D_v2_user & "\exe.xml")
        If System.IO.Directory.Exists(P3D_v3_user) = True Then CheckBox_Старт_вместе_с_симом.Checked = Запись_уже_есть(P3D_v3_user & "\exe.xml")
        If System.IO.Directory.Exists(P3D_v4_user) = True Then CheckBox_Старт_вместе_с_симом.Checked = Запись_уже_есть(P3D_v4_user & "\exe.xml")
        ' The SimConnect handle starts as Nothing, so later code sees no connection until one is
        ' made.
        fsx_simconnect = Nothing ' обнуляем коннект
        'создаем текст меню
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
        ' The connection attempt is deferred to Timer_load rather than made inside the
        ' constructor.
        If CheckBox_Автоматически_подключаться_к_симулятору.Checked = True Then
            Timer_load.Enabled = True ' Запускаем автоподключение к симулятору в виде таймера из за нехватки времени при загрузке программы совместно с Windows
        End If

        ' The status bar starts in the disconnected state, matching the cleared SimConnect handle.
        ToolStripStatusLabel1.ForeColor = Color.DarkRed
        ToolStripStatusLabel1.Text = "Нет соединения"
        '===============Удаляем папку, оставшуюся после перехода с версии 1.х на 2.х
        If System.IO.Directory.Exists(Environment.GetEnvironmentVariable("appdata") & "\FSXAudioplayer2") = True Then System.IO.Directory.Delete(Environment.GetEnvironmentVariable("appdata") & "\FSXAudioplayer2", True)

        Форма_загрузилась = True
        ' The form is shown here only when not starting minimised. Otherwise it stays hidden until
        ' the tray icon is clicked.
        If Not CheckBox_запускать_свернутым.Checked Then Me.Show()

        If CheckBox_Autocheck_newver.Checked Then
            Try
                ' Any text from the version URL that differs from assemblyVersion counts as a
                ' newer version, so an exact string match is needed to stay silent.
                If webClient.DownloadString(Адрес_файла_новой_версии) <> assemblyVersion Then
                    Dim result As MsgBoxResult = MsgBox("Доступна новая версия!" & vbCrLf & "Перейти на страницу программы?", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Information, "FSX проигрыватель 2.0")
                    If result = MsgBoxResult.Yes Then
                        System.Diagnostics.Process.Start("http://updates.example/FSXAudioplayer")
                    End If
                End If
            Catch ex As Exception
            End Try
        End If

        'Создаем плейлист звуков окружения
        MediaPlayer_Шумы_в_аэропорту.URL = Путь_к_папке_программы & "Sound\Environmentsound\AirportEnvironment.mp3"
        ' Loop mode keeps the ambient tracks repeating once started. The creak player below is not
        ' set to loop.
        MediaPlayer_Шумы_в_аэропорту.settings.setMode("Loop", True)
        ' Each player is stopped right after its source is set, so all ambience stays silent until
        ' switched on.
        MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.stop()
        MediaPlayer_Пение_птиц.URL = Путь_к_папке_программы & "Sound\Environmentsound\Birds.mp3"
        MediaPlayer_Пение_птиц.settings.setMode("Loop", True)
        MediaPlayer_Пение_птиц.Ctlcontrols.stop()
        MediaPlayer_скрип.URL = Путь_к_папке_программы & "Sound\Environmentsound\Creak.mp3"
        MediaPlayer_скрип.Ctlcontrols.stop()
        Создание_плейлиста_терминала_из_папки()
        MediaPlayer_Терминал.Ctlcontrols.stop()
        MediaPlayer_Гром.URL = Путь_к_папке_программы & "Sound\Environmentsound\Thunder.mp3"
        MediaPlayer_Гром.settings.setMode("Loop", True)
        MediaPlayer_Гром.Ctlcontrols.stop()
        MediaPlayer_Салон.URL = Путь_к_папке_программы & "Sound\Environmentsound\CruiseSound.mp3"
        MediaPlayer_Салон.settings.setMode("Loop", True)
        MediaPlayer_Салон.Ctlcontrols.stop()
        Создание_плейлиста_радиостанции_из_папки()
        MediaPlayer_Радиообмен.Ctlcontrols.stop()
    End Sub

#End Region

    ''' <summary>
    ''' Handles both single click and double click on the tray icon. It undoes the hide done by
    ''' Form1_SizeChanged by showing the form, restoring its size and raising it.
    ''' </summary>
    Private Sub NotifyIcon1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotifyIcon1.MouseDoubleClick, NotifyIcon1.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        Me.BringToFront()
    End Sub

    Private Sub Form1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Minimising hides the form instead of leaving it on the taskbar, which together with the
        ' tray handler gives minimise-to-tray behaviour.
        If Me.WindowState = FormWindowState.Minimized Then Me.Hide()
    End Sub

    Private Sub Основное_окно_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Settings are saved only when the user closes the window.
        If e.CloseReason = CloseReason.UserClosing Then
            Сохраняем_настройки_в_файл() 'чтобы не потерять обновленный список папок
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the widest history line's character count times 5.8 as a pixel width. For example, a
    ''' longest path of 40 characters gives 232. The array has 61 slots, so it holds at most 61
    ''' lines.
    ''' </summary>
    Private Function Длина_выпадающего_списка() As Integer
        Dim MaxLen As Integer = 0
        Dim LineLen(60) As String
        Dim i As Integer = 0

        Dim reader As New System.IO.StreamReader(История_папок_snd)
        While reader.Peek() <> -1
            LineLen(i) = Len(reader.ReadLine)
            i = i + 1
        End While
        reader.Close()

        For j As Integer = 0 To i - 1
            If LineLen(j) > MaxLen Then MaxLen = LineLen(j)
        Next
        Return MaxLen * 5.8
    End Function

    ''' <summary>
    ''' Adds a folder to the history, selects it, rebuilds the audio list and playlist, then saves
    ''' settings. LastPath starts filling at index 1, so after reading n lines i equals n+1.
    ''' </summary>
    Private Sub Добавление_папки_с_аудио(ByVal path_audio As String)
        Dim LastPath(60) As String
        Dim LastPathCnt As Integer = 10
        Dim i As Integer = 1
        Dim Совпадение As Boolean

        If System.IO.File.Exists(История_папок_snd) Then ' сначала прочитаем уже записанные
            Dim reader As New System.IO.StreamReader(История_папок_snd)
            While reader.Peek() <> -1
                LastPath(i) = reader.ReadLine
                i = i + 1
            End While
            reader.Close()
        End If
        For j As Integer = 1 To i - 1
            ' Matching compares the new path with each stored path after the position suffix is
            ' removed. A folder already in history is never added twice.
            If path_audio = Путь_без_позиции(LastPath(j)) Then Совпадение = True
        Next
        If Совпадение Then
        Else
            ComboBox_snd.Items.Add(path_audio)
            System.IO.Directory.CreateDirectory(Папка_для_хранения_настроек) 'создаем каталог для настроек если его нет
            Dim writer As New System.IO.StreamWriter(История_папок_snd)
            ' The new folder is written first with a ",0" suffix, then older entries follow, so
            ' the newest stays on top.
            writer.WriteLine((path_audio & ",0"))
            ' The history is capped at LastPathCnt (10) lines. With 9 or fewer old lines (i ≤ 10)
            ' all are kept. With 12 old lines only the first 9 are rewritten, giving 10 lines in
            ' total.
            If i <= LastPathCnt Then
                For k As Integer = 1 To i - 1
                    writer.WriteLine((LastPath(k)))
                Next
                writer.Close()
            Else
                For k As Integer = 1 To LastPathCnt - 1
                    writer.WriteLine((LastPath(k)))
                Next
                writer.Close()
            End If
            ' The width is recalculated because the new line may be the longest.
            ComboBox_snd.DropDownWidth = Длина_выпадающего_списка(История_папок_snd)
        End If
        ' Runs whether or not the folder was new, so choosing a known folder still reloads its
        ' audio and saves it as current.
        FolderBrowserDialog_snd.SelectedPath = path_audio
        Список_аудио(path_audio)
        ComboBox_snd.Text = path_audio
        Создание_плейлиста_из_папки()
        Сохраняем_настройки_в_файл()
    End Sub

    ''' <summary>
    ''' Rewrites the history file keeping only lines whose folder still exists, in their original
    ''' order. Up to 61 lines are read.
    ''' </summary>
    Private Sub Удаление_несуществующих_путей_из_файла_истории(ByVal файл As String)
        If System.IO.File.Exists(файл) Then
            Dim LastPath(60) As String
            Dim i As Integer = 0

            Dim reader As New System.IO.StreamReader(файл)
            While reader.Peek() <> -1
                LastPath(i) = reader.ReadLine
                i = i + 1
            End While
            reader.Close()

            ' Reading finishes and closes the reader before the writer truncates the same file.
            Dim writer As New System.IO.StreamWriter(файл)
            For j As Integer = 0 To i - 1
                If System.IO.Directory.Exists(Путь_без_позиции(LastPath(j))) Then writer.WriteLine((LastPath(j))) 'В историю не записываем несуществующие пути
            Next
            writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes current control states and player volumes into the same record numbers the
    ''' constructor reads. Record 1 gets the combo box text as the last folder. Record 4 is not
    ''' written here, so the stored hotkey keeps its value in the file.
    ''' </summary>
    Private Sub Сохраняем_настройки_в_файл()
        ' The flag is set only at the end of loading in the constructor. Saves triggered earlier
        ' would otherwise overwrite records with controls that have not been loaded yet.
        If Файл_настроек_освобожден Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, ComboBox_snd.Text, 1)
            FilePut(1, CheckBox_includefolder_snd.Checked, 2)
            FilePut(1, CheckBox_Автоматически_подключаться_к_симулятору.Checked, 3)
            FilePut(1, CheckBox_Автогроза.Checked, 5)
            FilePut(1, CheckBox_Автошумы.Checked, 6)
            FilePut(1, CheckBox_Автотерминал.Checked, 7)
            FilePut(1, CheckBox_Информация_о_музыке.Checked, 8)
            FilePut(1, CheckBox_Autocheck_newver.Checked, 9)
            FilePut(1, RadioButton_Русский.Checked, 10)
            FilePut(1, CheckBox_автозавершение.Checked, 11)
            FilePut(1, CheckBox_запускать_свернутым.Checked, 12)
            FilePut(1, Путь_к_папке_программы, 13)
            FilePut(1, CheckBox_Пение_птиц.Checked, 14)
            FilePut(1, CheckBox_Шумы_в_салоне.Checked, 15)
            FilePut(1, CheckBox_Шумы_в_салоне_только_в_кабине.Checked, 16)
            FilePut(1, CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked, 17)
            ' The music volume also serves the FSX-themes player, which reads record 18 as well.
            FilePut(1, MediaPlayer_Музыка.settings.volume, 18)
            FilePut(1, MediaPlayer_Гром.settings.volume, 19)
            FilePut(1, MediaPlayer_Радиообмен.settings.volume, 20)
            FilePut(1, MediaPlayer_Салон.settings.volume, 21)
            FilePut(1, MediaPlayer_Терминал.settings.volume, 22)
            FilePut(1, MediaPlayer_Шумы_в_аэропорту.settings.volume, 23)
            FilePut(1, MediaPlayer_Пение_птиц.settings.volume, 24)
            FilePut(1, MediaPlayer_скрип.settings.volume, 25)
            FilePut(1, CheckBox_Скрип_обшивки.Checked, 26)
            FileClose(1)
        End If
    End Sub

End Class
