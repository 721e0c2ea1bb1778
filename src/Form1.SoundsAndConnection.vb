' Keeps the form's sound players, saved settings and simulator link in step. Each checkbox handler
' writes one Boolean into a fixed record of the random-access settings file, and the
' start-with-simulator box adds or removes this program's entry in the exe.xml of each simulator
' folder that exists. Playlist builders and theme buttons drive the Windows Media Player controls.
' Соединение_с_симулятором creates the SimConnect object, then initDataRequest registers handlers
' and the aircraft data layout, and the Open handler maps events and starts the periodic data
' request. The pause and view handlers use shared flags to remember which players they stopped, so
' only those are restarted later.
Imports Microsoft.FlightSimulator.SimConnect
Imports System.Runtime.InteropServices
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


#Region "Изменение настроек"


    Private Sub CheckBox_Шумы_в_салоне_слышны_только_в_кабине_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Шумы_в_салоне_только_в_кабине.CheckedChanged
        ' Writes happen only while Форма_загрузилась is True, so CheckedChanged raised while it is
        ' False leaves the settings file unchanged.
        If Форма_загрузилась = True Then
            ' File number 1 is opened and closed within each handler, so it must not already be
            ' open elsewhere when this runs; the record length of 154 must match every other
            ' FileOpen of this file.
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            ' Record 16 starts at byte (16 − 1) × 154 = 2310, so each setting keeps a fixed slot
            ' and writing one never shifts the others.
            FilePut(1, CheckBox_Шумы_в_салоне_только_в_кабине.Checked, 16)
            FileClose(1)
        End If
    End Sub
    Private Sub CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.CheckedChanged
        If Форма_загрузилась = True Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            ' Record 17 sits right after the cabin-noise record 16, at byte 16 × 154 = 2464.
            FilePut(1, CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked, 17)
            FileClose(1)
        End If
    End Sub
    Private Sub CheckBox_Автотерминал_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Автотерминал.CheckedChanged
        If Форма_загрузилась = True Then
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            ' Record 7, at byte 6 × 154 = 924; the record numbers are the only link between a
            ' checkbox and its stored value, so the reading code must use the same ones.
            FilePut(1, CheckBox_Автотерминал.Checked, 7)
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' True when that exe.xml holds a Launch.Addon entry for this program's exe.
    ''' </summary>
    Private Function Запись_уже_есть(ByVal exe_xml As String) As Boolean
        ' A missing file counts as no entry rather than throwing from XDocument.Load.
        If Not File.Exists(exe_xml) Then Return False
        ' Matches on the Path child only, so an entry counts whatever its Name is, and any number
        ' of matching entries gives True.
        Return XDocument.Load(exe_xml).Root.<Launch.Addon>.Any(AddressOf Запись_этой_программы)
    End Function
    Private Function Запись_этой_программы(ByVal Запись As XElement) As Boolean
        ' Case is ignored because Windows paths are not case sensitive; an entry without a Path
        ' element gives Nothing, which never equals the executable path.
        Return String.Equals(Запись.<Path>.Value, Application.ExecutablePath, StringComparison.OrdinalIgnoreCase)
    End Function
    Private Sub CheckBox_Старт_вместе_с_симом_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Старт_вместе_с_симом.CheckedChanged
        If Форма_загрузилась = True Then
            ' Each installed simulator starts the programs listed in its exe.xml.
            For Each Папка_симулятора As String In {FSX_user, P3D_v2_user, P3D_v3_user, P3D_v4_user}
                ' Unchecking removes the entry; the exe.xml is only written if the folder itself
                ' exists.
                If Directory.Exists(Папка_симулятора) Then Запись_в_exe_xml(Папка_симулятора & "\exe.xml", CheckBox_Старт_вместе_с_симом.Checked)
            Next
        End If
    End Sub
    Private Sub Запись_в_exe_xml(ByVal exe_xml As String, ByVal Добавить As Boolean)
        Dim Документ As XDocument
        ' Three cases: an existing file is edited; a missing file is created only when adding; a
        ' missing file with nothing to remove ends the call without writing anything.
        If File.Exists(exe_xml) Then
            Документ = XDocument.Load(exe_xml)
        ElseIf Добавить Then
            Документ = <?xml version="1.0" encoding="Windows-1252"?>
                       <SimBase.Document Type="Launch" version="1,0">
                           <Descr>Launch</Descr>
                           <Filename>EXE.xml</Filename>
                           <Disabled>False</Disabled>
                           <Launch.ManualLoad>False</Launch.ManualLoad>
                       </SimBase.Document>
        Else
            ' Nothing to remove from a file that does not exist, so no empty exe.xml is created.
            Exit Sub
        End If
        Документ.Root.<Launch.Addon>.Where(AddressOf Запись_этой_программы).Remove()
        ' When adding, the new entry goes after any other programs' Launch.Addon entries, which
        ' are left untouched.
        If Добавить Then
            Документ.Root.Add(<Launch.Addon>
                                  <Name>FSX Audioplayer</Name>
                                  <Disabled>False</Disabled>
                                  <ManualLoad>False</ManualLoad>
                                  <Path><%= Application.ExecutablePath %></Path>
                              </Launch.Addon>)
        End If
        Документ.Save(exe_xml)
    End Sub
    Private Sub CheckBox_Информация_о_музыке_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Информация_о_музыке.CheckedChanged
        If Форма_загрузилась = True Then
            ' Record 8, at byte 7 × 154 = 1078.
            FileOpen(1, файл_настроек, OpenMode.Random, , , 154)
            FilePut(1, CheckBox_Информация_о_музыке.Checked, 8)
            FileClose(1)
        End If
    End Sub

#End Region

    Private Sub Создание_плейлиста_радиостанции_из_папки()

        ' The playlist is rebuilt from scratch on each call, replacing whatever RadioList held
        ' before.
        RadioList = MediaPlayer_Радиообмен.newPlaylist("RadioPlaylist", "")
        Dim файл As String
        ' GetFiles throws if Радио_папка does not exist; an existing folder with no matching files
        ' gives an empty playlist.
        For Each файл In IO.Directory.GetFiles(Радио_папка)
            ' Only these four exact spellings pass, so a file ending in ".Mp3" or ".Wav" is
            ' skipped.
            If ((Path.GetExtension(файл) = ".mp3") Or (Path.GetExtension(файл) = ".MP3") Or (Path.GetExtension(файл) = ".wav") Or (Path.GetExtension(файл) = ".WAV")) = False Then Continue For
            RadioList.appendItem(MediaPlayer_Радиообмен.newMedia(файл))
        Next
        MediaPlayer_Радиообмен.currentPlaylist = RadioList

        ' Loop and shuffle are set before next() so that the first advance already follows shuffle
        ' order and the playlist repeats when it ends.
        MediaPlayer_Радиообмен.settings.setMode("Loop", True)
        MediaPlayer_Радиообмен.settings.setMode("shuffle", True)
        MediaPlayer_Радиообмен.Ctlcontrols.next()

    End Sub

    Private Sub Создание_плейлиста_терминала_из_папки()

        TerminalList = MediaPlayer_Радиообмен.newPlaylist("TerminalPlaylist", "")
        Dim файл As String
        ' Same filter and empty-folder behavior as the radio playlist, but reading from
        ' Вокзал_папка.
        For Each файл In IO.Directory.GetFiles(Вокзал_папка)
            If ((Path.GetExtension(файл) = ".mp3") Or (Path.GetExtension(файл) = ".MP3") Or (Path.GetExtension(файл) = ".wav") Or (Path.GetExtension(файл) = ".WAV")) = False Then Continue For
            TerminalList.appendItem(MediaPlayer_Терминал.newMedia(файл))
        Next
        MediaPlayer_Терминал.currentPlaylist = TerminalList

        MediaPlayer_Терминал.settings.setMode("Loop", True)
        MediaPlayer_Терминал.settings.setMode("shuffle", True)
        ' Advancing starts playback of the terminal announcements with shuffle and loop already
        ' on.
        MediaPlayer_Терминал.Ctlcontrols.next()

    End Sub

#Region "воспроизведение музыки на кабине пилота"

    ''' <summary>
    ''' All eight buttons are reset before any handler highlights its own, so at most one theme
    ''' button is light blue at a time.
    ''' </summary>
    Private Sub Сброс_цвета_кнопок()
        Theme1.ForeColor = Color.Black
        Theme2.ForeColor = Color.Black
        Theme3.ForeColor = Color.Black
        Theme4.ForeColor = Color.Black
        Theme5.ForeColor = Color.Black
        Theme6.ForeColor = Color.Black
        Theme7.ForeColor = Color.Black
        Theme8.ForeColor = Color.Black
    End Sub

    Private Sub Theme1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme1.Click 'клик тема 1
        Сброс_цвета_кнопок()
        ' The check is on the shared theme player, not on this button's track, so clicking Theme1
        ' while theme 3 plays stops theme 3 and leaves every button black instead of switching
        ' tracks.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme1.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme1.ForeColor = Color.LightBlue
            ' Music is stopped first so a theme never plays over the music player.
            MediaPlayer_Музыка.Ctlcontrols.stop()
            ' Путь_к_папке_программы must end with a path separator, since the relative path is
            ' appended directly.
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX01.mp3"
            ' Loop mode makes the single theme file repeat until the button is clicked again or
            ' playback is stopped elsewhere.
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme2.Click 'клик тема 2
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1; a second click on any theme button stops whatever theme is
        ' playing.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme2.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme2.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            ' Each button differs only in the file number, FSX01 to FSX08.
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX02.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme3.Click 'клик тема 3
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1, with FSX03.mp3.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme3.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme3.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX03.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme4.Click 'клик тема 4
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1, with FSX04.mp3.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme4.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme4.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX04.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme5.Click 'клик тема 5
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1, with FSX05.mp3.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme5.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme5.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX05.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme6.Click 'клик тема 6
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1, with FSX06.mp3.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme6.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme6.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX06.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme7.Click 'клик тема 7
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1, with FSX07.mp3.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme7.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme7.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX07.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub
    Private Sub Theme8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Theme8.Click 'клик тема 8
        Сброс_цвета_кнопок()
        ' Same toggle as Theme1, with FSX08.mp3.
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then
            Theme8.ForeColor = Color.Black
            MediaPlayer_ТемыFSX.Ctlcontrols.stop()
        Else
            Theme8.ForeColor = Color.LightBlue
            MediaPlayer_Музыка.Ctlcontrols.stop()
            MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX08.mp3"
            MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
            MediaPlayer_ТемыFSX.Ctlcontrols.play()
        End If
    End Sub

#End Region

    Private Sub Соединение_с_симулятором()

        If fsx_simconnect Is Nothing Then  ' Make sure we only try to connect once
            ' If the constructor throws, fsx_simconnect stays Nothing and the next call tries
            ' again; if initDataRequest throws afterwards, the object is kept and the next call
            ' goes to the Else branch instead.
            Try
                ' Create the SimConnect object, informing it of the form that owns the SimConnect Message queue, and the user-defined message number
                fsx_simconnect = New SimConnect(" VB Managed Data Request", Me.Handle, WM_USER_SIMCONNECT, Nothing, 0)
                ' Initialize the Request and Data definitions
                initDataRequest()
                ToolStripStatusLabel1.ForeColor = Color.Green
                ToolStripStatusLabel1.Text = "Подключен"
                ' The connect button is disabled only on success, so after a failure the user can
                ' retry.
                Button_Подключиться.Enabled = False
            Catch ex As System.Exception
                ToolStripStatusLabel1.ForeColor = Color.DarkRed
                ToolStripStatusLabel1.Text = "Соединение не удалось"

            End Try
        Else
            ' Reached when a connection object already exists: the link is closed so that the next
            ' call starts from Nothing and makes a fresh attempt.
            ToolStripStatusLabel1.ForeColor = Color.DarkRed
            ToolStripStatusLabel1.Text = "Ошибка. Попробуйте еще раз"
            closeConnection()
        End If

    End Sub

    Private Sub initDataRequest()
        ' Listen to connect and quit msgs
        AddHandler fsx_simconnect.OnRecvOpen, AddressOf fsx_simconnect_OnRecvOpen
        AddHandler fsx_simconnect.OnRecvQuit, AddressOf fsx_simconnect_OnRecvQuit
        ' Listen to exceptions
        AddHandler fsx_simconnect.OnRecvException, AddressOf fsx_simconnect_OnRecvException
        AddHandler fsx_simconnect.OnRecvEvent, AddressOf fsx_simconnect_OnRecvEvent

        ' The last argument is the datum ID; fields are returned in the order they are added, so
        ' Struct_dataaircraft must declare a 256-character string followed by nine Doubles in
        ' exactly this order.
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "Title", "", SIMCONNECT_DATATYPE.STRING256, 0.0, 0)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "Plane Latitude", "degrees", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 1)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "Plane Longitude", "degrees", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 2)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "Plane Altitude", "feet", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 3)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "ground velocity", "kph", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 4)

        ' The "bool" unit is still delivered as FLOAT64, so the struct receives 0.0 or 1.0 here.
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "General Eng Combustion:1", "bool", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 5)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "Exit open:0", "Percent", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 6)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "Local Time", "Seconds", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 7)
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "G FORCE", "GForce", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 8)
        ' Bank comes back in radians even though the variable name mentions degrees; a 30-degree
        ' bank arrives as about 0.524.
        fsx_simconnect.AddToDataDefinition(StructDefinitions.Struct_dataaircraft, "PLANE BANK DEGREES", "Radians", SIMCONNECT_DATATYPE.FLOAT64, 0.0, 9)

        ' IMPORTANT: register it with the simconnect managed wrapper marshaller
        ' if you skip this step, you will only receive a uint in the .dwData field.
        fsx_simconnect.RegisterDataDefineStruct(Of Struct_dataaircraft)(StructDefinitions.Struct_dataaircraft)
        ' catch a simobject data request
        AddHandler fsx_simconnect.OnRecvSimobjectData, AddressOf fsx_simconnect_OnRecvSimobjectData
        ' The weather observation handler is registered here, but no weather request is made in
        ' this file.
        AddHandler fsx_simconnect.OnRecvWeatherObservation, AddressOf fsx_simconnect_OnRecvWeatherObservation

    End Sub

    ''' <summary>
    ''' Runs once SimConnect confirms the connection, which is why event mapping and the data
    ''' request are placed here rather than right after the constructor.
    ''' </summary>
    Private Sub fsx_simconnect_OnRecvOpen(ByVal sender As SimConnect, ByVal data As SIMCONNECT_RECV_OPEN)

        ' An empty sim event name maps a private client event that is not tied to any built-in
        ' simulator event.
        fsx_simconnect.MapClientEventToSimEvent(Event_id.EVENT_PRESS_HOTKEYS, "")

        fsx_simconnect.MapClientEventToSimEvent(Event_id.EVENT_UP, "")
        fsx_simconnect.MapClientEventToSimEvent(Event_id.EVENT_BOARDING, "EVENT.BOARDING")


        ' The True argument makes these events maskable, so with the highest priority set below
        ' this client sees them before lower-priority clients.
        fsx_simconnect.AddClientEventToNotificationGroup(Group_id.GROUP0, Event_id.EVENT_PRESS_HOTKEYS, True)
        fsx_simconnect.AddClientEventToNotificationGroup(Group_id.GROUP0, Event_id.EVENT_BOARDING, True)

        ' Set the event group priority
        fsx_simconnect.SetNotificationGroupPriority(Group_id.GROUP0, SimConnect.SIMCONNECT_GROUP_PRIORITY_HIGHEST)

        ' The key combination in Hotkey_menu fires EVENT_PRESS_HOTKEYS on press and EVENT_UP on
        ' release; both go to the OnRecvEvent handler registered earlier.
        fsx_simconnect.MapInputEventToClientEvent(input_id.INPUT0, Hotkey_menu, Event_id.EVENT_PRESS_HOTKEYS, 0, Event_id.EVENT_UP, 0, False)
        ' A state of 1 turns the input group on; without it the hotkey mapping stays inactive.
        fsx_simconnect.SetInputGroupState(input_id.INPUT0, 1)

        ' Sim, Sound, View and Pause notifications arrive through OnRecvEvent with these IDs,
        ' which is how view changes and pauses reach the handlers below.
        fsx_simconnect.SubscribeToSystemEvent(Event_id.EVENT_SIM_STATE, "Sim")
        fsx_simconnect.SubscribeToSystemEvent(Event_id.EVENT_SOUND, "Sound")
        fsx_simconnect.SubscribeToSystemEvent(Event_id.EVENT_VIEW, "View")
        fsx_simconnect.SubscribeToSystemEvent(Event_id.EVENT_PAUSE, "Pause")

        ' Object 0 is the user's aircraft; with period SECOND, interval 1 and limit 0, data keeps
        ' arriving every other second until the request is cancelled or the link closes.
        fsx_simconnect.RequestDataOnSimObject(DataRequests.Request_aircraft_state, data_define_id.DEFINITION_DATAAIRCRAFT, 0, SIMCONNECT_PERIOD.SECOND, SIMCONNECT_DATA_REQUEST_FLAG.DEFAULT, 0, 1, 0)

    End Sub

#Region "Обработка события изменения вида на кабину пилота/снаружи"

    ''' <summary>
    ''' Only players in the Paused state are resumed, so a player that was stopped, or never
    ''' started, stays silent.
    ''' </summary>
    Public Sub Включение_всех_звуков()
        'Включаем все звуки, даже те которые не были отключены при переходе в кабину
        Все_звуки_поставлены_на_паузу = False
        If MediaPlayer_Музыка.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Музыка.Ctlcontrols.play()
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_ТемыFSX.Ctlcontrols.play()
        If MediaPlayer_Гром.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Гром.Ctlcontrols.play()
        If MediaPlayer_Радиообмен.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Радиообмен.Ctlcontrols.play()
        If MediaPlayer_Салон.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Салон.Ctlcontrols.play()
        If MediaPlayer_Терминал.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Терминал.Ctlcontrols.play()
        If MediaPlayer_Шумы_в_аэропорту.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.play()
        If MediaPlayer_Пение_птиц.playState = WMPLib.WMPPlayState.wmppsPaused Then MediaPlayer_Пение_птиц.Ctlcontrols.play()
    End Sub

    ''' <summary>
    ''' The flag is set before pausing so other code can tell the pause came from here; only players
    ''' that are Playing are paused, which lets Включение_всех_звуков resume exactly those.
    ''' </summary>
    Public Sub Все_звуки_на_паузу()
        Все_звуки_поставлены_на_паузу = True

        If MediaPlayer_Музыка.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Музыка.Ctlcontrols.pause()
        If MediaPlayer_ТемыFSX.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_ТемыFSX.Ctlcontrols.pause()
        If MediaPlayer_Гром.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Гром.Ctlcontrols.pause()
        If MediaPlayer_Радиообмен.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Радиообмен.Ctlcontrols.pause()
        If MediaPlayer_Салон.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Салон.Ctlcontrols.pause()
        If MediaPlayer_Терминал.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Терминал.Ctlcontrols.pause()
        If MediaPlayer_Шумы_в_аэропорту.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.pause()
        If MediaPlayer_Пение_птиц.playState = WMPLib.WMPPlayState.wmppsPlaying Then MediaPlayer_Пение_птиц.Ctlcontrols.pause()
    End Sub

    Public Sub Обработка_события_смена_вида_в_кабине_снаружи()
        ' The *_перед_сменой_вида flags link the two branches: one branch records which players it
        ' silenced, and the other restarts only those and clears the flags.
        If вид_снаружи = True Then

            'если нужно включить звуки
            If Шумы_в_аэропорту_перед_сменой_вида = True Then
                ' Airport noise was stopped, not paused, on entering the cockpit, so play restarts
                ' it from the beginning of the current track.
                MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.play()
                Шумы_в_аэропорту_перед_сменой_вида = False
                Шумы_в_аэропорту_отключили = False
            End If

            If Пение_птиц_перед_сменой_вида = True Then
                ' Birdsong was paused, so play resumes it where it left off.
                MediaPlayer_Пение_птиц.Ctlcontrols.play()
                Пение_птиц_перед_сменой_вида = False
                Пение_птиц_отключили = False
            End If

            If Объявления_на_аэровокзале_перед_сменой_вида = True Then
                MediaPlayer_Терминал.Ctlcontrols.play()
                Объявления_на_аэровокзале_перед_сменой_вида = False
                Объявления_на_аэровокзале_отключили = False
            End If

            ' Cabin noise is silenced outside only when the cabin-only box is checked and it was
            ' actually playing, so a player the user had stopped is not restarted on return.
            If MediaPlayer_Салон.playState = WMPLib.WMPPlayState.wmppsPlaying And CheckBox_Шумы_в_салоне_только_в_кабине.Checked = True Then
                Шумы_в_салоне_перед_сменой_вида = True
                MediaPlayer_Салон.Ctlcontrols.stop()
            End If

        Else

            ' All three outside players use the same checkbox; each is recorded only if it was
            ' playing, so returning outside cannot start a sound that was off before.
            If MediaPlayer_Шумы_в_аэропорту.playState = WMPLib.WMPPlayState.wmppsPlaying And CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked = True Then
                Шумы_в_аэропорту_перед_сменой_вида = True
                MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.stop()
            End If

            If MediaPlayer_Пение_птиц.playState = WMPLib.WMPPlayState.wmppsPlaying And CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked = True Then
                Пение_птиц_перед_сменой_вида = True
                ' Birdsong is paused rather than stopped, unlike the airport and terminal players,
                ' so it keeps its position.
                MediaPlayer_Пение_птиц.Ctlcontrols.pause()
                Пение_птиц_отключили = True
            End If

            If MediaPlayer_Терминал.playState = WMPLib.WMPPlayState.wmppsPlaying And CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked = True Then
                Объявления_на_аэровокзале_перед_сменой_вида = True
                MediaPlayer_Терминал.Ctlcontrols.stop()
            End If

            ' Restores cabin noise only if the outside branch stopped it, then clears the flag so
            ' a second cockpit switch does not restart it.
            If Шумы_в_салоне_перед_сменой_вида = True Then
                MediaPlayer_Салон.Ctlcontrols.play()
                Шумы_в_салоне_перед_сменой_вида = False
            End If

        End If

    End Sub

#End Region

End Class
