' Turns what the simulator sends through SimConnect into control of a set of media player controls
' on the form. DefWndProc picks out the SimConnect window message and calls ReceiveMessage, which
' runs the OnRecv handlers on the UI thread; an exception escaping any of them closes the form.
' Simulator events and in-sim menu picks pause, resume, toggle or re-level the players. Each
' aircraft state update starts or stops ambient sounds, plays a hull squeak and asks for the
' nearest weather report, whose METAR then decides thunder and birdsong. The handlers share the
' last aircraft snapshot s1, the view flag and per-sound flags set by manual menu stops, so
' automatic restarts of airport noise, terminal, thunder and birds respect a manual stop. Weather
' is requested only from the aircraft handler, so weather-driven sounds update only as often as
' aircraft data arrives.
Imports Microsoft.FlightSimulator.SimConnect

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Процедура обработки событий симулятора
    Private Sub fsx_simconnect_OnRecvEvent(ByVal sender As Microsoft.FlightSimulator.SimConnect.SimConnect, ByVal data As Microsoft.FlightSimulator.SimConnect.SIMCONNECT_RECV_EVENT)
        'Вкл/Выкл аудиоплеера
        Select Case data.uEventID
            ' Sim, Sound and Pause all pause or resume everything, but each reads dwData
            ' differently. For Sim, 0 pauses and 1 resumes, and other values are ignored. For
            ' Sound, 0 pauses and any other value resumes. For Pause the sense is reversed: 1
            ' pauses and 0 resumes.
            Case Event_id.EVENT_SIM_STATE
                Select Case data.dwData
                    Case 0
                        Все_звуки_на_паузу()
                    Case 1
                        Включение_всех_звуков()
                End Select
            Case Event_id.EVENT_SOUND
                Select Case data.dwData
                    Case 0
                        Все_звуки_на_паузу()
                    Case Else
                        Включение_всех_звуков()
                End Select

            Case Event_id.EVENT_PAUSE
                ' Values other than 0 and 1 leave the players as they are.
                Select Case data.dwData
                    Case (0)
                        Включение_всех_звуков()
                    Case (1)
                        Все_звуки_на_паузу()
                End Select
                'Изменение вида с борта самолета на вид снаружи
            Case Event_id.EVENT_VIEW
                ' dwData 1 and 2 count as inside views, and any other value, for example 0 or 3,
                ' as an outside view. The view-change handler is then called on every view event,
                ' whether or not the flag actually changed.
                Select Case data.dwData
                    Case (1)
                        вид_снаружи = False
                    Case (2)
                        вид_снаружи = False
                    Case Else
                        вид_снаружи = True
                End Select
                Обработка_события_смена_вида_в_кабине_снаружи()
            ' Включение и выключение меню аудиоплеера
            Case Event_id.EVENT_PRESS_HOTKEYS
                ' меню_на_экране changes only here, so successive hotkey presses alternate between
                ' showing the main menu and clearing the menus.
                If Not (меню_на_экране) Then
                    меню_на_экране = True
                    ' The menu is sent under EVENT_MAIN_MENU, so the item the user picks comes
                    ' back through this same handler with that event ID and lands in the
                    ' EVENT_MAIN_MENU case below.
                    fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MAIN_MENU, Главное_меню)
                Else
                    меню_на_экране = False
                    ' Closing overwrites all five menu IDs with a single null character instead of
                    ' tracking which one is open, so a submenu reached from the main menu is
                    ' cleared too.
                    fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MAIN_MENU, vbNullChar)
                    fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_FSXTHEMES, vbNullChar)
                    fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_ENV_SOUNDS, vbNullChar)
                    fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_VOLUME_MUSIC, vbNullChar)
                    fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_VOLUME_SOUNDS, vbNullChar)
                End If
            ' Выбор в меню 
            Case Event_id.EVENT_MAIN_MENU
                ' dwData carries the SimConnect text result: 0 to 9 are the positions of the
                ' picked item, while the other result codes (displayed, removed and the like)
                ' match no case here or in the other menu cases and are ignored.
                Select Case data.dwData
                    Case 0
                        ' Only the playing state stops the music; paused, stopped or any other
                        ' state leads to play.
                        If MediaPlayer_Музыка.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            MediaPlayer_Музыка.Ctlcontrols.stop()
                        Else
                            MediaPlayer_Музыка.Ctlcontrols.play()
                        End If
                    Case 1
                        MediaPlayer_Музыка.Ctlcontrols.next()
                    Case 2
                        MediaPlayer_Музыка.Ctlcontrols.previous()
                    Case 3
                        ' Items 3 to 6 open submenus, and the event ID sent with each text decides
                        ' which case receives the next pick; for example item 3 makes the
                        ' following selection arrive as EVENT_MENU_FSXTHEMES.
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_FSXTHEMES, Меню_темы_FSX)
                    Case 4
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_ENV_SOUNDS, Меню_Звуки_окружения)
                    Case 5
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_VOLUME_MUSIC, Меню_Громкость)
                    Case 6
                        ' Same item list as the music volume menu, but sent under
                        ' EVENT_MENU_VOLUME_SOUNDS, so identical choices are routed to the
                        ' ambient-sound volume case instead.
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MENU_VOLUME_SOUNDS, Меню_Громкость)
                    Case 7

                End Select
            'Выбор в меню темы FSX
            Case Event_id.EVENT_MENU_FSXTHEMES
                Select Case data.dwData
                    ' Items 0 to 7 follow one pattern: stop the music, load theme file FSX0
                    ' followed by the item number plus one, set it to loop and play; item 2, for
                    ' example, loads Sound\ThemeFSX\FSX03.mp3. The path is built by plain
                    ' concatenation, so Путь_к_папке_программы has to end with a path separator.
                    Case 0
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX01.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 1
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX02.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 2
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX03.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 3
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX04.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 4
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX05.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 5
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX06.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 6
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX07.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    Case 7
                        MediaPlayer_Музыка.Ctlcontrols.stop()
                        MediaPlayer_ТемыFSX.URL = Путь_к_папке_программы & "Sound\ThemeFSX\FSX08.mp3"
                        MediaPlayer_ТемыFSX.settings.setMode("Loop", True)
                        MediaPlayer_ТемыFSX.Ctlcontrols.play()
                    ' Item 8 stops only the theme player; the music that was stopped when a theme
                    ' started is not resumed.
                    Case 8
                        MediaPlayer_ТемыFSX.Ctlcontrols.stop()
                    ' Item 9 shows the main menu again so the user can go back from this submenu.
                    Case 9
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MAIN_MENU, Главное_меню)
                End Select
            'Выбор в меню звуки окружения
            Case Event_id.EVENT_MENU_ENV_SOUNDS
                Select Case data.dwData
                    ' Each toggle here records a manual stop in its flag and clears the flag on a
                    ' manual start; the aircraft and weather handlers check these flags before
                    ' restarting the sound.
                    Case 0
                        If MediaPlayer_Шумы_в_аэропорту.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            Шумы_в_аэропорту_отключили = True
                            MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.stop()
                        Else
                            MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.play()
                            Шумы_в_аэропорту_отключили = False
                        End If
                    Case 1
                        If MediaPlayer_Пение_птиц.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            Пение_птиц_отключили = True
                            MediaPlayer_Пение_птиц.Ctlcontrols.stop()
                        Else
                            ' Outside the inclusive 18000 to 68400 range of s1.localtime nothing
                            ' happens, so birdsong stays stopped and Пение_птиц_отключили keeps
                            ' its previous value. s1 is the snapshot from the last aircraft
                            ' update.
                            If s1.localtime >= 18000 And s1.localtime <= 68400 Then 'Проигрываем пение птиц только днем
                                MediaPlayer_Пение_птиц.Ctlcontrols.play()
                                Пение_птиц_отключили = False
                            End If
                        End If
                    Case 2
                        If MediaPlayer_Терминал.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            Объявления_на_аэровокзале_отключили = True
                            MediaPlayer_Терминал.Ctlcontrols.stop()
                        Else
                            MediaPlayer_Терминал.Ctlcontrols.play()
                            Объявления_на_аэровокзале_отключили = False
                        End If
                    Case 3
                        ' Thunder started here lasts only until the next weather observation,
                        ' which stops it unless automatic storms are enabled and the METAR reports
                        ' thunder.
                        If MediaPlayer_Гром.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            Гром_отключили = True
                            MediaPlayer_Гром.Ctlcontrols.stop()
                        Else
                            Гром_отключили = False
                            MediaPlayer_Гром.Ctlcontrols.play()
                        End If
                    ' Radio chatter and cabin sound keep no manual-stop flag, and the boarding
                    ' event can restart the cabin sound after it was stopped here.
                    Case 4
                        If MediaPlayer_Радиообмен.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            MediaPlayer_Радиообмен.Ctlcontrols.stop()
                        Else
                            MediaPlayer_Радиообмен.Ctlcontrols.play()
                        End If
                    Case 5
                        If MediaPlayer_Салон.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                            MediaPlayer_Салон.Ctlcontrols.stop()
                        Else
                            MediaPlayer_Салон.Ctlcontrols.play()
                        End If
                    Case 6
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.MENU, 0, Event_id.EVENT_MAIN_MENU, Главное_меню)
                End Select
            'Выбор в меню громкость
            Case Event_id.EVENT_MENU_VOLUME_MUSIC
                Select Case data.dwData
                    ' Item n, from 0 to 8, sets volume 20 + 10 * n on both the music and theme
                    ' players, so the two always share one level; item 3, for example, gives 50. A
                    ' green scrolling line confirms the value, and its text results, sent under
                    ' EVENT_INFO, match no case in this handler.
                    Case 0
                        MediaPlayer_Музыка.settings.volume = 20
                        MediaPlayer_ТемыFSX.settings.volume = 20
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 20%")
                    Case 1
                        MediaPlayer_Музыка.settings.volume = 30
                        MediaPlayer_ТемыFSX.settings.volume = 30
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 30%")
                    Case 2
                        MediaPlayer_Музыка.settings.volume = 40
                        MediaPlayer_ТемыFSX.settings.volume = 40
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 40%")
                    Case 3
                        MediaPlayer_Музыка.settings.volume = 50
                        MediaPlayer_ТемыFSX.settings.volume = 50
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 50%")
                    Case 4
                        MediaPlayer_Музыка.settings.volume = 60
                        MediaPlayer_ТемыFSX.settings.volume = 60
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 60%")
                    Case 5
                        MediaPlayer_Музыка.settings.volume = 70
                        MediaPlayer_ТемыFSX.settings.volume = 70
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 70%")
                    Case 6
                        MediaPlayer_Музыка.settings.volume = 80
                        MediaPlayer_ТемыFSX.settings.volume = 80
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 80%")

                    Case 7
                        MediaPlayer_Музыка.settings.volume = 90
                        MediaPlayer_ТемыFSX.settings.volume = 90
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 90%")
                    Case 8
                        MediaPlayer_Музыка.settings.volume = 100
                        MediaPlayer_ТемыFSX.settings.volume = 100
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость музыки установлена на 100%")
                End Select
            'Выбор в меню громкость звуков
            Case Event_id.EVENT_MENU_VOLUME_SOUNDS
                Select Case data.dwData
                    ' Same mapping, item n to 20 + 10 * n, applied to the six ambient players; the
                    ' squeak player is not among them and keeps its own volume.
                    Case 0
                        MediaPlayer_Гром.settings.volume = 20
                        MediaPlayer_Радиообмен.settings.volume = 20
                        MediaPlayer_Салон.settings.volume = 20
                        MediaPlayer_Терминал.settings.volume = 20
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 20
                        MediaPlayer_Пение_птиц.settings.volume = 20
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 20%")
                    Case 1
                        MediaPlayer_Гром.settings.volume = 30
                        MediaPlayer_Радиообмен.settings.volume = 30
                        MediaPlayer_Салон.settings.volume = 30
                        MediaPlayer_Терминал.settings.volume = 30
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 30
                        MediaPlayer_Пение_птиц.settings.volume = 30
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 30%")
                    Case 2
                        MediaPlayer_Гром.settings.volume = 40
                        MediaPlayer_Радиообмен.settings.volume = 40
                        MediaPlayer_Салон.settings.volume = 40
                        MediaPlayer_Терминал.settings.volume = 40
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 40
                        MediaPlayer_Пение_птиц.settings.volume = 40
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 40%")
                    Case 3
                        MediaPlayer_Гром.settings.volume = 50
                        MediaPlayer_Радиообмен.settings.volume = 50
                        MediaPlayer_Салон.settings.volume = 50
                        MediaPlayer_Терминал.settings.volume = 50
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 50
                        MediaPlayer_Пение_птиц.settings.volume = 50
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 50%")
                    Case 4
                        MediaPlayer_Гром.settings.volume = 60
                        MediaPlayer_Радиообмен.settings.volume = 60
                        MediaPlayer_Салон.settings.volume = 60
                        MediaPlayer_Терминал.settings.volume = 60
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 60
                        MediaPlayer_Пение_птиц.settings.volume = 60
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 60%")
                    Case 5
                        MediaPlayer_Гром.settings.volume = 70
                        MediaPlayer_Радиообмен.settings.volume = 70
                        MediaPlayer_Салон.settings.volume = 70
                        MediaPlayer_Терминал.settings.volume = 70
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 70
                        MediaPlayer_Пение_птиц.settings.volume = 70
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 70%")
                    Case 6
                        MediaPlayer_Гром.settings.volume = 80
                        MediaPlayer_Радиообмен.settings.volume = 80
                        MediaPlayer_Салон.settings.volume = 80
                        MediaPlayer_Терминал.settings.volume = 80
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 80
                        MediaPlayer_Пение_птиц.settings.volume = 80
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 80%")
                    Case 7
                        MediaPlayer_Гром.settings.volume = 90
                        MediaPlayer_Радиообмен.settings.volume = 90
                        MediaPlayer_Салон.settings.volume = 90
                        MediaPlayer_Терминал.settings.volume = 90
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 90
                        MediaPlayer_Пение_птиц.settings.volume = 90
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 90%")
                    Case 8
                        MediaPlayer_Гром.settings.volume = 100
                        MediaPlayer_Радиообмен.settings.volume = 100
                        MediaPlayer_Салон.settings.volume = 100
                        MediaPlayer_Терминал.settings.volume = 100
                        MediaPlayer_Шумы_в_аэропорту.settings.volume = 100
                        MediaPlayer_Пение_птиц.settings.volume = 100
                        fsx_simconnect.Text(SIMCONNECT_TEXT_TYPE.SCROLL_GREEN, 0, Event_id.EVENT_INFO, "Громкость звуков установлена на 100%")
                End Select
            Case Event_id.EVENT_BOARDING
                ' Boarding restarts cabin sound only when the cabin box is checked, whatever the
                ' door state.
                If CheckBox_Шумы_в_салоне.Checked Then MediaPlayer_Салон.Ctlcontrols.play()
        End Select
    End Sub

    ''' <summary>
    ''' Starts airport noise and terminal announcements when their automatic checkbox is ticked and
    ''' the user has not switched them off from the menu; birdsong is handled by the weather
    ''' observation instead.
    ''' </summary>
    Public Sub Включить_звуки_окружения()
        If Me.CheckBox_Автошумы.Checked And Not Шумы_в_аэропорту_отключили Then
            ' Checking the play state first keeps the once-per-update calls from restarting a
            ' track that is already playing.
            If MediaPlayer_Шумы_в_аэропорту.playState <> WMPLib.WMPPlayState.wmppsPlaying Then
                MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.play()
            End If
        End If
        If Me.CheckBox_Автотерминал.Checked And Not Объявления_на_аэровокзале_отключили Then
            If MediaPlayer_Терминал.playState <> WMPLib.WMPPlayState.wmppsPlaying Then
                MediaPlayer_Терминал.Ctlcontrols.play()
            End If
        End If
    End Sub

    'Обработка полученных данных симулятора SimConnect
    Private Sub fsx_simconnect_OnRecvSimobjectData(ByVal sender As Microsoft.FlightSimulator.SimConnect.SimConnect, ByVal data As Microsoft.FlightSimulator.SimConnect.SIMCONNECT_RECV_SIMOBJECT_DATA)
        ' Only Request_aircraft_state is handled; its payload is the first element of dwData.
        Select Case data.dwRequestID
            Case DataRequests.Request_aircraft_state
                ' s1 is kept as shared state and read later by the weather handler and the
                ' ambient-sound menu. The position is narrowed to Single for the weather request,
                ' whose reply arrives in fsx_simconnect_OnRecvWeatherObservation under
                ' Request_weather.
                s1 = CType(data.dwData(0), Struct_dataaircraft)
                'Запрашиваем погоду в ближайшей к самолету метеостанции 
                fsx_simconnect.WeatherRequestObservationAtNearestStation(DataRequests.Request_weather, CSng(s1.latitude), CSng(s1.longitude))
                ' Airport sounds run only while Engine reads 0 and the global pause flag is clear.
                ' Any other Engine value stops airport noise, birds and terminal without touching
                ' the manual-stop flags, so the automatic paths may start them again once Engine
                ' is back to 0.
                If s1.Engine = 0 And Not Все_звуки_поставлены_на_паузу Then
                    'Если вид не из салона включаем звуки аэропорта
                    If вид_снаружи Then
                        Включить_звуки_окружения()
                    Else
                        'Если зон видимости шумов в салоне не отличаются, то включаем звуки аэропорта 
                        If Not CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked Then
                            Включить_звуки_окружения()
                        Else 'иначе выключаем звуки аэропорта 
                            ' In a cabin view with the "not heard in cabin" box ticked, airport
                            ' noise and terminal are stopped on every update; birds are stopped by
                            ' the weather handler under the same condition.
                            MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.stop()
                            MediaPlayer_Терминал.Ctlcontrols.stop()
                        End If
                    End If
                Else
                    MediaPlayer_Шумы_в_аэропорту.Ctlcontrols.stop()
                    MediaPlayer_Пение_птиц.Ctlcontrols.stop()
                    MediaPlayer_Терминал.Ctlcontrols.stop()
                End If
                'Задержка для запуска звука скрипа пластика в конструкции
                If Скрип_пластика And Счетчик_для_скрипа_пластика < 3 Then
                    Счетчик_для_скрипа_пластика = Счетчик_для_скрипа_пластика + 1
                Else
                    Скрип_пластика = False
                    Счетчик_для_скрипа_пластика = 0
                End If
                'Прищет скрипа обшивки самолета при изменении крена и перегрузки больше определенного значения
                Дельта_Перегрузка = Math.Abs(Перегрузка_замер - s1.G_force)
                Дельта_Крен = Math.Abs(Крен_замер - s1.Plane_bank)
                ' The squeak plays when bank changed by more than 0.04 or G by more than 0.6 since
                ' the previous update, the box is ticked, no squeak is pending and Velocity
                ' exceeds 50; a bank going from 0.10 to 0.15 gives 0.05 and plays it.
                ' Скрип_пластика then blocks new squeaks: the counter above counts three later
                ' updates and the fourth clears the flag, so at least four updates separate two
                ' squeaks.
                If (((Дельта_Крен > 0.04) Or (Дельта_Перегрузка > 0.6)) And (Me.CheckBox_Скрип_обшивки.Checked) And Not (Скрип_пластика) And (s1.Velocity > 50)) Then
                    MediaPlayer_скрип.Ctlcontrols.play()
                    Скрип_пластика = True
                End If

                'Проверяем состояние дверей самолета и звуков в салоне
                If s1.Exitdoor = 0 Then
                    'Запоминаем состояние звука 
                    If MediaPlayer_Салон.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                        Пассажиры_на_борту_и_дверь_закрыта = True
                    End If
                ElseIf Пассажиры_на_борту_и_дверь_закрыта Then
                    ' While the door reads 0 and cabin sound is playing, the flag records
                    ' passengers aboard; once the door reads nonzero, each update keeps the unload
                    ' timer enabled, and its tick stops the cabin sound and clears the flag.
                    Timer_выгрузка_пассажиров.Enabled = True
                End If

                ' The current G and bank saved below become the baseline for the next update's
                ' deltas. This must stay after the delta computation, or every delta would read
                ' zero.
                ' сохраняем состояние в переменные
                Перегрузка_замер = s1.G_force
                Крен_замер = s1.Plane_bank
            Case Else
                ' Only the aircraft state request is expected here. Any other ID raises a modal box
                ' from inside message processing.
                MsgBox("Unknown request ID: " & data.dwRequestID.ToString)
        End Select
    End Sub

    'Обработка полученных данных о погоде от симулятора SimConnect
    Private Sub fsx_simconnect_OnRecvWeatherObservation(ByVal sender As Microsoft.FlightSimulator.SimConnect.SimConnect, ByVal data As Microsoft.FlightSimulator.SimConnect.SIMCONNECT_RECV_WEATHER_OBSERVATION)
        Select Case data.dwRequestID
            Case DataRequests.Request_weather
                ' With automatic storms on, thunder plays when Гром finds it in the METAR and
                ' neither the manual flag nor the global pause silences it, and is stopped
                ' otherwise; with the option off it is stopped on every observation.
                If (CheckBox_Автогроза.Checked) Then
                    If Гром(data.szMetar) And Not Гром_отключили And Not Все_звуки_поставлены_на_паузу Then
                        If (MediaPlayer_Гром.playState <> WMPLib.WMPPlayState.wmppsPlaying) Then
                            MediaPlayer_Гром.Ctlcontrols.play()
                        End If
                    Else
                        MediaPlayer_Гром.Ctlcontrols.stop()
                    End If
                Else
                    MediaPlayer_Гром.Ctlcontrols.stop()
                End If

                'Включаем звуки пения птиц если погода не грозовая, настройка в меню отмечена и т.д.
                If s1.Engine = 0 And Not Пение_птиц_отключили And (s1.localtime >= 18000 And s1.localtime <= 68400) And Not Гром(data.szMetar) And Not Все_звуки_поставлены_на_паузу Then
                    'Если вид не из салона включаем звуки аэропорта 
                    If вид_снаружи Then
                        ' Birdsong here needs Engine at 0, the inclusive 18000 to 68400 localtime
                        ' window, no thunder in the METAR, no manual stop and no global pause, and
                        ' plays only when its checkbox is ticked; with the box unticked this
                        ' branch neither starts nor stops it.
                        If (CheckBox_Пение_птиц.Checked) Then
                            If MediaPlayer_Пение_птиц.playState <> WMPLib.WMPPlayState.wmppsPlaying Then
                                MediaPlayer_Пение_птиц.Ctlcontrols.play()
                            End If
                        End If
                    Else
                        'Если зоны видимости звуки аэропорта в салоне не отличаются, то звуки пения птиц 
                        If Not CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Checked Then
                            If (CheckBox_Пение_птиц.Checked) Then
                                If MediaPlayer_Пение_птиц.playState <> WMPLib.WMPPlayState.wmppsPlaying Then
                                    MediaPlayer_Пение_птиц.Ctlcontrols.play()
                                End If
                            End If
                        Else ' Если зоны видимости различаются выключаем пение птиц
                            ' In a cabin view with the "not heard in cabin" box ticked, birdsong
                            ' is stopped on every observation, even if the user started it from
                            ' the menu.
                            MediaPlayer_Пение_птиц.Ctlcontrols.stop()
                        End If
                    End If
                Else
                    ' Failing any of the conditions (engine, manual flag, time window, thunder,
                    ' pause) stops birdsong.
                    MediaPlayer_Пение_птиц.Ctlcontrols.stop()
                End If
            Case Else
                MsgBox("Unknown request ID: " & data.dwRequestID.ToString)
        End Select
    End Sub

    'Function для определения наличия грозы в метарме аэропорта
    Private Function Гром(metar As String) As Boolean
        ' Scans the METAR token by token and reports thunder when any token equals +TSRA or
        ' +VCTSRA exactly and case-sensitively, or is exactly 20 characters long with R or F as
        ' its 16th character (Mid counts from 1). A match only ever sets the result, so one hit
        ' anywhere makes it True.
        Dim гроза As Boolean = False
        Dim i As Integer
        Dim obstr() As String
        ' Splitting on single spaces keeps empty tokens from doubled spaces, which match nothing;
        ' an empty METAR yields one empty token and False, while a Nothing METAR throws on Split
        ' and, inside ReceiveMessage, ends in DefWndProc closing the form.
        obstr = metar.Split(New Char() {" "c})
        For i = 0 To obstr.Length - 1
            If obstr(i) = "+TSRA" Or obstr(i) = "+VCTSRA" Then гроза = True
            ' A 20-character token whose 16th character is R counts as thunder, while the same
            ' kind of token at 19 or 21 characters is ignored.
            If (Len(obstr(i)) = 20) Then If Mid(obstr(i), 16, 1) = "R" Or Mid(obstr(i), 16, 1) = "F" Then гроза = True
        Next i
        Гром = гроза
    End Function

    ''' <summary>
    ''' Left empty, so SimConnect exception messages are received and discarded without any
    ''' reaction.
    ''' </summary>
    Private Sub fsx_simconnect_OnRecvException(ByVal sender As Microsoft.FlightSimulator.SimConnect.SimConnect, ByVal data As Microsoft.FlightSimulator.SimConnect.SIMCONNECT_RECV_EXCEPTION)

    End Sub

    ''' <summary>
    ''' Closing the form by any route releases the connection; closeConnection does nothing when it
    ''' was already called, because it checks for Nothing.
    ''' </summary>
    Private Sub Form1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        closeConnection()
    End Sub

    'Обработка события выход из симулятора
    Private Sub fsx_simconnect_OnRecvQuit(ByVal sender As Microsoft.FlightSimulator.SimConnect.SimConnect, ByVal data As Microsoft.FlightSimulator.SimConnect.SIMCONNECT_RECV)
        ' The connection is released before the optional Me.Close, so the FormClosed handler then
        ' finds fsx_simconnect already Nothing and does no further work.
        closeConnection()
        If CheckBox_автозавершение.Checked Then
            Me.Close()
        End If
    End Sub

    'гарантируем, что наше подключение закрыто, когда оно нам больше не нужно
    Private Sub closeConnection()
        ' The Nothing check means repeated calls from quit, form closing and the disconnect button
        ' have no effect after the first, which alone disposes and updates the status strip.
        If Not (fsx_simconnect Is Nothing) Then
            fsx_simconnect.Dispose()
            ' Clearing the field also stops DefWndProc from calling ReceiveMessage on the disposed
            ' object, since it checks for Nothing first.
            fsx_simconnect = Nothing

            ToolStripStatusLabel1.ForeColor = Color.DarkRed
            ToolStripStatusLabel1.Text = "Нет соединения"
            ' Re-enabling the connect button lets the user open a new connection through
            ' Соединение_с_симулятором.
            Button_Подключиться.Enabled = True
        End If
    End Sub

    'Процедура обработки сообщений пользователя и wm_user - messages диспетчеризации
    Protected Overrides Sub DefWndProc(ByRef m As System.Windows.Forms.Message)
        ' Прослушиваем сообщения симконнекта 
        If (m.Msg = WM_USER_SIMCONNECT) Then
            If Not (fsx_simconnect Is Nothing) Then
                Try
                    ' ReceiveMessage runs the OnRecv handlers synchronously on the UI thread, so
                    ' the MsgBox calls and any exception from a handler happen inside this call;
                    ' any exception, from SimConnect or a handler, closes the whole form.
                    fsx_simconnect.ReceiveMessage()
                Catch ex As Exception
                    Me.Close()
                End Try
            End If
        Else
            ' Every other message keeps the default window processing.
            MyBase.DefWndProc(m)
        End If
    End Sub

    'Обработка нажатия кнопки на форме
    Private Sub КНОПКА_Связаться_с_симулятором_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Подключиться.Click
        Соединение_с_симулятором()
    End Sub

    Private Sub Timer_load_Tick(sender As Object, e As EventArgs) Handles Timer_load.Tick
        Соединение_с_симулятором()
        ' Disabled after the first tick, so the automatic connection attempt at startup happens
        ' once; later attempts go through the connect button.
        Timer_load.Enabled = False
    End Sub

    'Процедура выгрузки пассажиров из самолета если пока двери открыты выключаем салон
    Private Sub Timer_выгрузка_пассажиров_Tick(sender As Object, e As EventArgs) Handles Timer_выгрузка_пассажиров.Tick
        ' Stops cabin sound one timer interval after the door opened with passengers aboard, then
        ' disables itself and clears the flag, so the door logic can arm it again once the door
        ' reads 0 with cabin sound playing.
        MediaPlayer_Салон.Ctlcontrols.stop()
        Timer_выгрузка_пассажиров.Enabled = False
        Пассажиры_на_борту_и_дверь_закрыта = False
    End Sub

    ''' <summary>
    ''' Same teardown as on simulator quit, but the form stays open.
    ''' </summary>
    Private Sub Button_Отключиться_Click(sender As Object, e As EventArgs)
        closeConnection()
    End Sub
End Class
