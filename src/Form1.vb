Imports Microsoft.FlightSimulator.SimConnect
Imports System.Net
Imports System.Security.Permissions
Imports System.Threading
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Environment
Imports System.Reflection
Imports WMPLib

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
   Inherits System.Windows.Forms.Form
#Region "объявление переменных"
   ''' <summary>
   ''' Container that Dispose releases. Components placed in it are disposed together with the form.
   ''' </summary>
   Private components As System.ComponentModel.IContainer
   ''' <summary>
   ''' Each control declared Friend WithEvents can be wired to handlers through Handles clauses, and
   ''' Friend access lets other code in the same assembly reach it.
   ''' </summary>
   Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
   Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
   Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
   Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
   Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
   Friend WithEvents Button_Подключиться As System.Windows.Forms.Button
   Friend WithEvents CheckBox_Автоматически_подключаться_к_симулятору As System.Windows.Forms.CheckBox
   Friend WithEvents Timer_load As System.Windows.Forms.Timer
   Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
#End Region
#Region "описание переменных"
   ''' <summary>
   ''' Dim at class level in a class is Private, so this SimConnect client is reachable only from
   ''' Form1; it stays Nothing until something assigns it.
   ''' </summary>
   Dim fsx_simconnect As SimConnect
   Dim s1 As Struct_dataaircraft
   ''' <summary>
   ''' 1026 is WM_USER (1024) plus 2, which keeps it in the range Windows leaves to applications, so
   ''' it cannot clash with a system message. Whatever opens the SimConnect connection and whatever
   ''' picks its messages out of the window procedure must use this same number.
   ''' </summary>
   Private Const WM_USER_SIMCONNECT As Integer = 1026
   ''' <summary>
   ''' Like every Boolean field here without an initializer, this starts False when the form is
   ''' constructed.
   ''' </summary>
   Private меню_на_экране As Boolean
   Private Главное_меню As String
   Private Меню_темы_FSX As String
   Private Меню_Звуки_окружения As String
   Private Меню_Громкость As String
   Private Hotkey_menu As String
   Private Скрип_пластика As Boolean
   ''' <summary>
   ''' Integer fields such as this counter start at 0 with each new form.
   ''' </summary>
   Private Счетчик_для_скрипа_пластика As Integer
   ''' <summary>
   ''' These four Double fields start at 0.0.
   ''' </summary>
   Private Перегрузка_замер As Double
   Private Крен_замер As Double
   Private Дельта_Перегрузка As Double
   Private Дельта_Крен As Double
   ''' <summary>
   ''' Instance fields are initialized in declaration order before the constructor body runs, so
   ''' this path is already set when the settings-file and history-file fields below read it; moving
   ''' this declaration below them would leave them built from Nothing. For example, if
   ''' ApplicationData is ...\AppData\Roaming, this becomes ...\AppData\Roaming\FSXAudioplayer.
   ''' </summary>
   Private Папка_для_хранения_настроек As String = GetFolderPath(SpecialFolder.ApplicationData) & "\FSXAudioplayer"
   ''' <summary>
   ''' Built from the folder above by plain concatenation, giving ...\FSXAudioplayer\Settings.dat;
   ''' the folder's existence is not checked here.
   ''' </summary>
   Private файл_настроек As String = Папка_для_хранения_настроек & "\Settings.dat"
   ''' <summary>
   ''' AxWindowsMediaPlayer wraps the Windows Media Player ActiveX control, so each of these players
   ''' needs that control registered on the machine.
   ''' </summary>
   Friend WithEvents MediaPlayer_Гром As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents MediaPlayer_Терминал As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents MediaPlayer_Шумы_в_аэропорту As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
   Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
   Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
   ''' <summary>
   ''' Depends on the settings folder field being initialized first, like the settings file path,
   ''' and resolves to ...\FSXAudioplayer\History_snd.txt.
   ''' </summary>
   Private История_папок_snd As String = Папка_для_хранения_настроек & "\History_snd.txt"
   Private Выбранная_папка As String
   Private Радио_папка As String
   Private Вокзал_папка As String
   ''' <summary>
   ''' A Visual Basic array bound gives the highest index, not the length, so this holds 10000
   ''' entries, indices 0 through 9999; writing at index 10000 throws IndexOutOfRangeException.
   ''' </summary>
   Private Файлы_плейлиста(9999) As String
   ''' <summary>
   ''' Starts at 0.
   ''' </summary>
   Private Число_аудиофайлов_в_папке As Integer
   Friend WithEvents MediaPlayer_Музыка As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
   Friend WithEvents Label1 As System.Windows.Forms.Label
   Friend WithEvents BtnNext As System.Windows.Forms.Button
   Friend WithEvents ComboBox_snd As System.Windows.Forms.ComboBox
   Friend WithEvents BtnPrew As System.Windows.Forms.Button
   Friend WithEvents BtnMinus As System.Windows.Forms.Button
   Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
   Friend WithEvents Label2 As System.Windows.Forms.Label
   ''' <summary>
   ''' These three WMPLib playlist references are Nothing until assigned, so any use before
   ''' assignment raises NullReferenceException.
   ''' </summary>
   Private MusicList As WMPLib.IWMPPlaylist
   Private RadioList As WMPLib.IWMPPlaylist
   Private TerminalList As WMPLib.IWMPPlaylist
   ''' <summary>
   ''' Starts at 0.
   ''' </summary>
   Private Сохраненная_позиция_аудио As Integer
   Private Последняя_папка_аудио As String
   Friend WithEvents AddFolder As System.Windows.Forms.Button
   Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
   Friend WithEvents Theme7 As System.Windows.Forms.Button
   Friend WithEvents Theme5 As System.Windows.Forms.Button
   Friend WithEvents Theme8 As System.Windows.Forms.Button
   Friend WithEvents Theme3 As System.Windows.Forms.Button
   Friend WithEvents Theme1 As System.Windows.Forms.Button
   Friend WithEvents Theme6 As System.Windows.Forms.Button
   Friend WithEvents Theme4 As System.Windows.Forms.Button
   Friend WithEvents Theme2 As System.Windows.Forms.Button
   Friend WithEvents Button_Del_folder_history As System.Windows.Forms.Button
   Friend WithEvents CheckBox_includefolder_snd As System.Windows.Forms.CheckBox
   ''' <summary>
   ''' Starts at 0, which is also the first valid index of the playlist array above.
   ''' </summary>
   Private номер_трека As Integer
   Friend WithEvents CheckBox_Информация_о_музыке As System.Windows.Forms.CheckBox
   Friend WithEvents FolderBrowserDialog_snd As System.Windows.Forms.FolderBrowserDialog
   Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
   Friend WithEvents RadioButton_English As System.Windows.Forms.RadioButton
   Friend WithEvents RadioButton_Русский As System.Windows.Forms.RadioButton
   Friend WithEvents Button2 As System.Windows.Forms.Button
   Friend WithEvents Label22 As System.Windows.Forms.Label
   Friend WithEvents Label21 As System.Windows.Forms.Label
   Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
   Friend WithEvents CheckBox_Autocheck_newver As System.Windows.Forms.CheckBox
   Friend WithEvents Button_check_new_version As System.Windows.Forms.Button
   Friend WithEvents MediaPlayer_ТемыFSX As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents TextBox_Название_песни As System.Windows.Forms.TextBox
   Friend WithEvents GroupBox_hotkeyKVS As System.Windows.Forms.GroupBox
   Friend WithEvents Button_hotkey_применить As System.Windows.Forms.Button
   Friend WithEvents ComboBox_hotkey As System.Windows.Forms.ComboBox
   Friend WithEvents CheckBox_shift As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_ctrl As System.Windows.Forms.CheckBox
   Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
   Friend WithEvents Button15 As System.Windows.Forms.Button
   Friend WithEvents CheckBox_Старт_вместе_с_симом As System.Windows.Forms.CheckBox
   Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
   Friend WithEvents CheckBox_автозавершение As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_запускать_свернутым As System.Windows.Forms.CheckBox
   Friend WithEvents MediaPlayer_Пение_птиц As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents Timer_выгрузка_пассажиров As System.Windows.Forms.Timer
   Friend WithEvents CheckBox_Автогроза As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_Автотерминал As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_Пение_птиц As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_Автошумы As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине As System.Windows.Forms.CheckBox
   ''' <summary>
   ''' Starts False and stays False until code sets it.
   ''' </summary>
   Private Форма_загрузилась As Boolean
   ''' <summary>
   ''' These flags start False, as do the four state fields declared further down.
   ''' </summary>
   Private Шумы_в_аэропорту_отключили As Boolean
   Private Объявления_на_аэровокзале_отключили As Boolean
   Private Пение_птиц_отключили As Boolean
   Private Гром_отключили As Boolean
   Private Пассажиры_на_борту_и_дверь_закрыта As Boolean
   Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
   Friend WithEvents MediaPlayer_скрип As AxWMPLib.AxWindowsMediaPlayer
   Friend WithEvents CheckBox_Скрип_обшивки As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_Шумы_в_салоне As System.Windows.Forms.CheckBox
   Friend WithEvents CheckBox_Шумы_в_салоне_только_в_кабине As System.Windows.Forms.CheckBox
   Friend WithEvents MediaPlayer_Салон As AxWMPLib.AxWindowsMediaPlayer
   Private Шумы_в_салоне_перед_сменой_вида As Boolean
   Private Шумы_в_аэропорту_перед_сменой_вида As Boolean
   Private Пение_птиц_перед_сменой_вида As Boolean
   Private Объявления_на_аэровокзале_перед_сменой_вида As Boolean
   Private вид_снаружи As Boolean
   Friend WithEvents MediaPlayer_Радиообмен As AxWMPLib.AxWindowsMediaPlayer
   Private Все_звуки_поставлены_на_паузу As Boolean
   Private assemblyVersion As String = Assembly.GetExecutingAssembly().GetName().Version.ToString(3)
   ''' <summary>
   ''' A single WebClient instance is created along with each form, before the constructor body
   ''' runs, and is shared by whatever code uses it.
   ''' </summary>
   Private webClient As New WebClient
   Private Адрес_файла_новой_версии As String = "http://audioplayer.example/FSXAudioplayer/version.txt"
   ''' <summary>
   ''' Starts False.
   ''' </summary>
   Private Файл_настроек_освобожден As Boolean
   Friend WithEvents Label_описание As System.Windows.Forms.Label
   Friend WithEvents Label_радиообмен As System.Windows.Forms.Label
   ''' <summary>
   ''' These three path strings have no initializer and stay Nothing until assigned, so
   ''' concatenating them early yields only the other operand.
   ''' </summary>
   Private Путь_к_папке_программы As String
   Private Desktop As String
   Private Путь_к_логу As String
   ''' <summary>
   ''' Built once at construction from the per-user roaming ApplicationData folder with the FSX
   ''' subfolder appended; nothing here checks that the folder exists.
   ''' </summary>
   Private FSX_user As String = GetFolderPath(SpecialFolder.ApplicationData) & "\Microsoft\FSX"
   Private ProgramData As String
   ''' <summary>
   ''' The three fields here differ only in the trailing version suffix, v2, v3 or v4, and each is
   ''' resolved under ApplicationData when the form is built.
   ''' </summary>
   Private P3D_v2_user As String = GetFolderPath(SpecialFolder.ApplicationData) & "\Lockheed Martin\Prepar3D v2"
   Private P3D_v3_user As String = GetFolderPath(SpecialFolder.ApplicationData) & "\Lockheed Martin\Prepar3D v3"
   Private P3D_v4_user As String = GetFolderPath(SpecialFolder.ApplicationData) & "\Lockheed Martin\Prepar3D v4"
#End Region

   ''' <summary>
   ''' The attribute makes the debugger step over this method, so disposal does not interrupt
   ''' stepping through the form's own code.
   ''' </summary>
   <System.Diagnostics.DebuggerNonUserCode()>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         ' Child components are released only on an explicit Dispose. When disposing is False the
         ' call comes from the finalizer, and managed objects may already be collected, so they
         ' must not be touched then. The Nothing check covers a form that never created the
         ' container.
         If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
         End If
      Finally
         ' This runs in Finally so the base form still frees its window handle and resources even
         ' if a component throws while being disposed.
         MyBase.Dispose(disposing)
      End Try
   End Sub
End Class
