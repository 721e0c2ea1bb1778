Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте её в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TextBox_Название_песни = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button_Del_folder_history = New System.Windows.Forms.Button
        Me.CheckBox_includefolder_snd = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnNext = New System.Windows.Forms.Button
        Me.ComboBox_snd = New System.Windows.Forms.ComboBox
        Me.BtnPrew = New System.Windows.Forms.Button
        Me.BtnMinus = New System.Windows.Forms.Button
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.AddFolder = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.MediaPlayer_ТемыFSX = New AxWMPLib.AxWindowsMediaPlayer
        Me.Theme7 = New System.Windows.Forms.Button
        Me.Theme5 = New System.Windows.Forms.Button
        Me.Theme8 = New System.Windows.Forms.Button
        Me.Theme3 = New System.Windows.Forms.Button
        Me.Theme1 = New System.Windows.Forms.Button
        Me.Theme6 = New System.Windows.Forms.Button
        Me.Theme4 = New System.Windows.Forms.Button
        Me.Theme2 = New System.Windows.Forms.Button
        Me.MediaPlayer_Музыка = New AxWMPLib.AxWindowsMediaPlayer
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине = New System.Windows.Forms.CheckBox
        Me.CheckBox_Автогроза = New System.Windows.Forms.CheckBox
        Me.CheckBox_Автотерминал = New System.Windows.Forms.CheckBox
        Me.CheckBox_Пение_птиц = New System.Windows.Forms.CheckBox
        Me.CheckBox_Автошумы = New System.Windows.Forms.CheckBox
        Me.MediaPlayer_Гром = New AxWMPLib.AxWindowsMediaPlayer
        Me.MediaPlayer_Терминал = New AxWMPLib.AxWindowsMediaPlayer
        Me.MediaPlayer_Пение_птиц = New AxWMPLib.AxWindowsMediaPlayer
        Me.MediaPlayer_Шумы_в_аэропорту = New AxWMPLib.AxWindowsMediaPlayer
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.MediaPlayer_скрип = New AxWMPLib.AxWindowsMediaPlayer
        Me.CheckBox_Шумы_в_салоне_только_в_кабине = New System.Windows.Forms.CheckBox
        Me.CheckBox_Шумы_в_салоне = New System.Windows.Forms.CheckBox
        Me.Label_описание = New System.Windows.Forms.Label
        Me.Label_радиообмен = New System.Windows.Forms.Label
        Me.CheckBox_Скрип_обшивки = New System.Windows.Forms.CheckBox
        Me.MediaPlayer_Салон = New AxWMPLib.AxWindowsMediaPlayer
        Me.MediaPlayer_Радиообмен = New AxWMPLib.AxWindowsMediaPlayer
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.CheckBox_автозавершение = New System.Windows.Forms.CheckBox
        Me.CheckBox_запускать_свернутым = New System.Windows.Forms.CheckBox
        Me.CheckBox_Старт_вместе_с_симом = New System.Windows.Forms.CheckBox
        Me.GroupBox_hotkeyKVS = New System.Windows.Forms.GroupBox
        Me.Button_hotkey_применить = New System.Windows.Forms.Button
        Me.ComboBox_hotkey = New System.Windows.Forms.ComboBox
        Me.CheckBox_shift = New System.Windows.Forms.CheckBox
        Me.CheckBox_ctrl = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.RadioButton_English = New System.Windows.Forms.RadioButton
        Me.RadioButton_Русский = New System.Windows.Forms.RadioButton
        Me.CheckBox_Информация_о_музыке = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CheckBox_Автоматически_подключаться_к_симулятору = New System.Windows.Forms.CheckBox
        Me.Button_Подключиться = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Button15 = New System.Windows.Forms.Button
        Me.CheckBox_Autocheck_newver = New System.Windows.Forms.CheckBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Button_check_new_version = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label21 = New System.Windows.Forms.Label
        Me.Timer_load = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.FolderBrowserDialog_snd = New System.Windows.Forms.FolderBrowserDialog
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer_выгрузка_пассажиров = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.MediaPlayer_ТемыFSX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediaPlayer_Музыка, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.MediaPlayer_Гром, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediaPlayer_Терминал, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediaPlayer_Пение_птиц, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediaPlayer_Шумы_в_аэропорту, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.MediaPlayer_скрип, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediaPlayer_Салон, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MediaPlayer_Радиообмен, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox_hotkeyKVS.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(11, 12)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(400, 388)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox_Название_песни)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.MediaPlayer_Музыка)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage1.Size = New System.Drawing.Size(392, 362)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Музыка"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TextBox_Название_песни
        '
        Me.TextBox_Название_песни.Enabled = False
        Me.TextBox_Название_песни.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.TextBox_Название_песни.Location = New System.Drawing.Point(11, 334)
        Me.TextBox_Название_песни.Name = "TextBox_Название_песни"
        Me.TextBox_Название_песни.Size = New System.Drawing.Size(361, 20)
        Me.TextBox_Название_песни.TabIndex = 27
        Me.TextBox_Название_песни.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button_Del_folder_history)
        Me.GroupBox5.Controls.Add(Me.CheckBox_includefolder_snd)
        Me.GroupBox5.Controls.Add(Me.Label1)
        Me.GroupBox5.Controls.Add(Me.BtnNext)
        Me.GroupBox5.Controls.Add(Me.ComboBox_snd)
        Me.GroupBox5.Controls.Add(Me.BtnPrew)
        Me.GroupBox5.Controls.Add(Me.BtnMinus)
        Me.GroupBox5.Controls.Add(Me.ComboBox2)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.AddFolder)
        Me.GroupBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(11, 11)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(361, 176)
        Me.GroupBox5.TabIndex = 26
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Настройки плейлиста"
        '
        'Button_Del_folder_history
        '
        Me.Button_Del_folder_history.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Button_Del_folder_history.Location = New System.Drawing.Point(217, 80)
        Me.Button_Del_folder_history.Name = "Button_Del_folder_history"
        Me.Button_Del_folder_history.Size = New System.Drawing.Size(132, 22)
        Me.Button_Del_folder_history.TabIndex = 17
        Me.Button_Del_folder_history.Text = "Очистить историю"
        Me.Button_Del_folder_history.UseVisualStyleBackColor = True
        '
        'CheckBox_includefolder_snd
        '
        Me.CheckBox_includefolder_snd.AutoSize = True
        Me.CheckBox_includefolder_snd.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_includefolder_snd.Location = New System.Drawing.Point(12, 80)
        Me.CheckBox_includefolder_snd.Name = "CheckBox_includefolder_snd"
        Me.CheckBox_includefolder_snd.Size = New System.Drawing.Size(164, 17)
        Me.CheckBox_includefolder_snd.TabIndex = 16
        Me.CheckBox_includefolder_snd.Text = "Включая вложенные папки"
        Me.CheckBox_includefolder_snd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 31)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Выберите папку с аудиофайлами"
        '
        'BtnNext
        '
        Me.BtnNext.Location = New System.Drawing.Point(327, 139)
        Me.BtnNext.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(19, 23)
        Me.BtnNext.TabIndex = 13
        Me.BtnNext.Text = ">"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'ComboBox_snd
        '
        Me.ComboBox_snd.DropDownWidth = 225
        Me.ComboBox_snd.FormattingEnabled = True
        Me.ComboBox_snd.Location = New System.Drawing.Point(12, 50)
        Me.ComboBox_snd.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ComboBox_snd.Name = "ComboBox_snd"
        Me.ComboBox_snd.Size = New System.Drawing.Size(293, 24)
        Me.ComboBox_snd.TabIndex = 9
        '
        'BtnPrew
        '
        Me.BtnPrew.Location = New System.Drawing.Point(307, 139)
        Me.BtnPrew.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnPrew.Name = "BtnPrew"
        Me.BtnPrew.Size = New System.Drawing.Size(19, 23)
        Me.BtnPrew.TabIndex = 14
        Me.BtnPrew.Text = "<"
        Me.BtnPrew.UseVisualStyleBackColor = True
        '
        'BtnMinus
        '
        Me.BtnMinus.Location = New System.Drawing.Point(330, 49)
        Me.BtnMinus.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BtnMinus.Name = "BtnMinus"
        Me.BtnMinus.Size = New System.Drawing.Size(19, 26)
        Me.BtnMinus.TabIndex = 8
        Me.BtnMinus.Text = "-"
        Me.BtnMinus.UseVisualStyleBackColor = True
        '
        'ComboBox2
        '
        Me.ComboBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ComboBox2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(10, 140)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(293, 21)
        Me.ComboBox2.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(47, 122)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(221, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Повторять один файл из папки (плейлист)"
        '
        'AddFolder
        '
        Me.AddFolder.Location = New System.Drawing.Point(309, 49)
        Me.AddFolder.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.AddFolder.Name = "AddFolder"
        Me.AddFolder.Size = New System.Drawing.Size(19, 26)
        Me.AddFolder.TabIndex = 7
        Me.AddFolder.Text = "+"
        Me.AddFolder.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.MediaPlayer_ТемыFSX)
        Me.GroupBox4.Controls.Add(Me.Theme7)
        Me.GroupBox4.Controls.Add(Me.Theme5)
        Me.GroupBox4.Controls.Add(Me.Theme8)
        Me.GroupBox4.Controls.Add(Me.Theme3)
        Me.GroupBox4.Controls.Add(Me.Theme1)
        Me.GroupBox4.Controls.Add(Me.Theme6)
        Me.GroupBox4.Controls.Add(Me.Theme4)
        Me.GroupBox4.Controls.Add(Me.Theme2)
        Me.GroupBox4.Location = New System.Drawing.Point(11, 193)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(361, 84)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Музыкальные темы FSX"
        '
        'MediaPlayer_ТемыFSX
        '
        Me.MediaPlayer_ТемыFSX.Enabled = True
        Me.MediaPlayer_ТемыFSX.Location = New System.Drawing.Point(6, 19)
        Me.MediaPlayer_ТемыFSX.Name = "MediaPlayer_ТемыFSX"
        Me.MediaPlayer_ТемыFSX.OcxState = CType(resources.GetObject("MediaPlayer_ТемыFSX.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_ТемыFSX.Size = New System.Drawing.Size(0, 0)
        Me.MediaPlayer_ТемыFSX.TabIndex = 24
        '
        'Theme7
        '
        Me.Theme7.Location = New System.Drawing.Point(266, 20)
        Me.Theme7.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme7.Name = "Theme7"
        Me.Theme7.Size = New System.Drawing.Size(70, 25)
        Me.Theme7.TabIndex = 18
        Me.Theme7.Text = "Тема 7"
        Me.Theme7.UseVisualStyleBackColor = True
        '
        'Theme5
        '
        Me.Theme5.Location = New System.Drawing.Point(186, 20)
        Me.Theme5.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme5.Name = "Theme5"
        Me.Theme5.Size = New System.Drawing.Size(70, 25)
        Me.Theme5.TabIndex = 23
        Me.Theme5.Text = "Тема 5"
        Me.Theme5.UseVisualStyleBackColor = True
        '
        'Theme8
        '
        Me.Theme8.Location = New System.Drawing.Point(266, 48)
        Me.Theme8.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme8.Name = "Theme8"
        Me.Theme8.Size = New System.Drawing.Size(70, 25)
        Me.Theme8.TabIndex = 16
        Me.Theme8.Text = "Тема 8"
        Me.Theme8.UseVisualStyleBackColor = True
        '
        'Theme3
        '
        Me.Theme3.Location = New System.Drawing.Point(106, 20)
        Me.Theme3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme3.Name = "Theme3"
        Me.Theme3.Size = New System.Drawing.Size(70, 25)
        Me.Theme3.TabIndex = 22
        Me.Theme3.Text = "Тема 3"
        Me.Theme3.UseVisualStyleBackColor = True
        '
        'Theme1
        '
        Me.Theme1.Location = New System.Drawing.Point(26, 20)
        Me.Theme1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme1.Name = "Theme1"
        Me.Theme1.Size = New System.Drawing.Size(70, 25)
        Me.Theme1.TabIndex = 17
        Me.Theme1.Text = "Тема 1"
        Me.Theme1.UseVisualStyleBackColor = True
        '
        'Theme6
        '
        Me.Theme6.Location = New System.Drawing.Point(186, 48)
        Me.Theme6.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme6.Name = "Theme6"
        Me.Theme6.Size = New System.Drawing.Size(70, 25)
        Me.Theme6.TabIndex = 21
        Me.Theme6.Text = "Тема 6"
        Me.Theme6.UseVisualStyleBackColor = True
        '
        'Theme4
        '
        Me.Theme4.Location = New System.Drawing.Point(106, 48)
        Me.Theme4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme4.Name = "Theme4"
        Me.Theme4.Size = New System.Drawing.Size(70, 25)
        Me.Theme4.TabIndex = 20
        Me.Theme4.Text = "Тема 4"
        Me.Theme4.UseVisualStyleBackColor = True
        '
        'Theme2
        '
        Me.Theme2.Location = New System.Drawing.Point(26, 48)
        Me.Theme2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Theme2.Name = "Theme2"
        Me.Theme2.Size = New System.Drawing.Size(70, 25)
        Me.Theme2.TabIndex = 19
        Me.Theme2.Text = "Тема 2"
        Me.Theme2.UseVisualStyleBackColor = True
        '
        'MediaPlayer_Музыка
        '
        Me.MediaPlayer_Музыка.Enabled = True
        Me.MediaPlayer_Музыка.Location = New System.Drawing.Point(11, 283)
        Me.MediaPlayer_Музыка.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.MediaPlayer_Музыка.Name = "MediaPlayer_Музыка"
        Me.MediaPlayer_Музыка.OcxState = CType(resources.GetObject("MediaPlayer_Музыка.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Музыка.Size = New System.Drawing.Size(361, 45)
        Me.MediaPlayer_Музыка.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине)
        Me.TabPage2.Controls.Add(Me.CheckBox_Автогроза)
        Me.TabPage2.Controls.Add(Me.CheckBox_Автотерминал)
        Me.TabPage2.Controls.Add(Me.CheckBox_Пение_птиц)
        Me.TabPage2.Controls.Add(Me.CheckBox_Автошумы)
        Me.TabPage2.Controls.Add(Me.MediaPlayer_Гром)
        Me.TabPage2.Controls.Add(Me.MediaPlayer_Терминал)
        Me.TabPage2.Controls.Add(Me.MediaPlayer_Пение_птиц)
        Me.TabPage2.Controls.Add(Me.MediaPlayer_Шумы_в_аэропорту)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(392, 362)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Окружение"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине
        '
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.AutoSize = True
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Location = New System.Drawing.Point(111, 283)
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Name = "CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине"
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Size = New System.Drawing.Size(159, 20)
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.TabIndex = 7
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.Text = "Не слышны в кабине"
        Me.CheckBox_Шумы_в_аэропорту_не_слышны_в_кабине.UseVisualStyleBackColor = True
        '
        'CheckBox_Автогроза
        '
        Me.CheckBox_Автогроза.AutoSize = True
        Me.CheckBox_Автогроза.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Автогроза.Location = New System.Drawing.Point(35, 198)
        Me.CheckBox_Автогроза.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Автогроза.Name = "CheckBox_Автогроза"
        Me.CheckBox_Автогроза.Size = New System.Drawing.Size(59, 20)
        Me.CheckBox_Автогроза.TabIndex = 5
        Me.CheckBox_Автогроза.Text = "Гром"
        Me.CheckBox_Автогроза.UseVisualStyleBackColor = True
        '
        'CheckBox_Автотерминал
        '
        Me.CheckBox_Автотерминал.AutoSize = True
        Me.CheckBox_Автотерминал.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Автотерминал.Location = New System.Drawing.Point(35, 156)
        Me.CheckBox_Автотерминал.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Автотерминал.Name = "CheckBox_Автотерминал"
        Me.CheckBox_Автотерминал.Size = New System.Drawing.Size(108, 20)
        Me.CheckBox_Автотерминал.TabIndex = 4
        Me.CheckBox_Автотерминал.Text = "Объявления"
        Me.CheckBox_Автотерминал.UseVisualStyleBackColor = True
        '
        'CheckBox_Пение_птиц
        '
        Me.CheckBox_Пение_птиц.AutoSize = True
        Me.CheckBox_Пение_птиц.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Пение_птиц.Location = New System.Drawing.Point(35, 113)
        Me.CheckBox_Пение_птиц.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Пение_птиц.Name = "CheckBox_Пение_птиц"
        Me.CheckBox_Пение_птиц.Size = New System.Drawing.Size(103, 20)
        Me.CheckBox_Пение_птиц.TabIndex = 3
        Me.CheckBox_Пение_птиц.Text = "Пение птиц"
        Me.CheckBox_Пение_птиц.UseVisualStyleBackColor = True
        '
        'CheckBox_Автошумы
        '
        Me.CheckBox_Автошумы.AutoSize = True
        Me.CheckBox_Автошумы.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Автошумы.Location = New System.Drawing.Point(35, 71)
        Me.CheckBox_Автошумы.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Автошумы.Name = "CheckBox_Автошумы"
        Me.CheckBox_Автошумы.Size = New System.Drawing.Size(150, 20)
        Me.CheckBox_Автошумы.TabIndex = 2
        Me.CheckBox_Автошумы.Text = "Шум на аэродроме"
        Me.CheckBox_Автошумы.UseVisualStyleBackColor = True
        '
        'MediaPlayer_Гром
        '
        Me.MediaPlayer_Гром.Enabled = True
        Me.MediaPlayer_Гром.Location = New System.Drawing.Point(191, 190)
        Me.MediaPlayer_Гром.Name = "MediaPlayer_Гром"
        Me.MediaPlayer_Гром.OcxState = CType(resources.GetObject("MediaPlayer_Гром.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Гром.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_Гром.TabIndex = 0
        '
        'MediaPlayer_Терминал
        '
        Me.MediaPlayer_Терминал.Enabled = True
        Me.MediaPlayer_Терминал.Location = New System.Drawing.Point(191, 147)
        Me.MediaPlayer_Терминал.Name = "MediaPlayer_Терминал"
        Me.MediaPlayer_Терминал.OcxState = CType(resources.GetObject("MediaPlayer_Терминал.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Терминал.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_Терминал.TabIndex = 0
        '
        'MediaPlayer_Пение_птиц
        '
        Me.MediaPlayer_Пение_птиц.Enabled = True
        Me.MediaPlayer_Пение_птиц.Location = New System.Drawing.Point(191, 104)
        Me.MediaPlayer_Пение_птиц.Name = "MediaPlayer_Пение_птиц"
        Me.MediaPlayer_Пение_птиц.OcxState = CType(resources.GetObject("MediaPlayer_Пение_птиц.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Пение_птиц.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_Пение_птиц.TabIndex = 0
        '
        'MediaPlayer_Шумы_в_аэропорту
        '
        Me.MediaPlayer_Шумы_в_аэропорту.Enabled = True
        Me.MediaPlayer_Шумы_в_аэропорту.Location = New System.Drawing.Point(191, 61)
        Me.MediaPlayer_Шумы_в_аэропорту.Name = "MediaPlayer_Шумы_в_аэропорту"
        Me.MediaPlayer_Шумы_в_аэропорту.OcxState = CType(resources.GetObject("MediaPlayer_Шумы_в_аэропорту.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Шумы_в_аэропорту.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_Шумы_в_аэропорту.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.MediaPlayer_скрип)
        Me.TabPage5.Controls.Add(Me.CheckBox_Шумы_в_салоне_только_в_кабине)
        Me.TabPage5.Controls.Add(Me.CheckBox_Шумы_в_салоне)
        Me.TabPage5.Controls.Add(Me.Label_описание)
        Me.TabPage5.Controls.Add(Me.Label_радиообмен)
        Me.TabPage5.Controls.Add(Me.CheckBox_Скрип_обшивки)
        Me.TabPage5.Controls.Add(Me.MediaPlayer_Салон)
        Me.TabPage5.Controls.Add(Me.MediaPlayer_Радиообмен)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(392, 362)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "В кабине и салоне"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'MediaPlayer_скрип
        '
        Me.MediaPlayer_скрип.Enabled = True
        Me.MediaPlayer_скрип.Location = New System.Drawing.Point(178, 147)
        Me.MediaPlayer_скрип.Name = "MediaPlayer_скрип"
        Me.MediaPlayer_скрип.OcxState = CType(resources.GetObject("MediaPlayer_скрип.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_скрип.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_скрип.TabIndex = 10
        '
        'CheckBox_Шумы_в_салоне_только_в_кабине
        '
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.AutoSize = True
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.Location = New System.Drawing.Point(94, 230)
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.Name = "CheckBox_Шумы_в_салоне_только_в_кабине"
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.Size = New System.Drawing.Size(188, 20)
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.TabIndex = 0
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.Text = "Слышны только в кабине"
        Me.CheckBox_Шумы_в_салоне_только_в_кабине.UseVisualStyleBackColor = True
        '
        'CheckBox_Шумы_в_салоне
        '
        Me.CheckBox_Шумы_в_салоне.AutoSize = True
        Me.CheckBox_Шумы_в_салоне.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Шумы_в_салоне.Location = New System.Drawing.Point(49, 71)
        Me.CheckBox_Шумы_в_салоне.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Шумы_в_салоне.Name = "CheckBox_Шумы_в_салоне"
        Me.CheckBox_Шумы_в_салоне.Size = New System.Drawing.Size(125, 20)
        Me.CheckBox_Шумы_в_салоне.TabIndex = 0
        Me.CheckBox_Шумы_в_салоне.Text = "Шумы в салоне"
        Me.CheckBox_Шумы_в_салоне.UseVisualStyleBackColor = True
        '
        'Label_описание
        '
        Me.Label_описание.AutoSize = True
        Me.Label_описание.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Label_описание.Location = New System.Drawing.Point(46, 277)
        Me.Label_описание.Name = "Label_описание"
        Me.Label_описание.Size = New System.Drawing.Size(294, 52)
        Me.Label_описание.TabIndex = 18
        Me.Label_описание.Text = "Если галочка ""Шумы в салоне"" установена, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "шумы в салоне автом" & _
            "атически включаются при выборе " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "пункта меню КВС  ""Начать посадку пасса" & _
            "жиров""" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "программы ""Экипаж"""
        '
        'Label_радиообмен
        '
        Me.Label_радиообмен.AutoSize = True
        Me.Label_радиообмен.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Label_радиообмен.Location = New System.Drawing.Point(66, 115)
        Me.Label_радиообмен.Name = "Label_радиообмен"
        Me.Label_радиообмен.Size = New System.Drawing.Size(90, 16)
        Me.Label_радиообмен.TabIndex = 18
        Me.Label_радиообмен.Text = "Радиообмен"
        '
        'CheckBox_Скрип_обшивки
        '
        Me.CheckBox_Скрип_обшивки.AutoSize = True
        Me.CheckBox_Скрип_обшивки.BackColor = System.Drawing.Color.White
        Me.CheckBox_Скрип_обшивки.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Скрип_обшивки.Location = New System.Drawing.Point(49, 156)
        Me.CheckBox_Скрип_обшивки.Name = "CheckBox_Скрип_обшивки"
        Me.CheckBox_Скрип_обшивки.Size = New System.Drawing.Size(76, 20)
        Me.CheckBox_Скрип_обшивки.TabIndex = 15
        Me.CheckBox_Скрип_обшивки.Text = "Скрипы"
        Me.CheckBox_Скрип_обшивки.UseVisualStyleBackColor = False
        '
        'MediaPlayer_Салон
        '
        Me.MediaPlayer_Салон.Enabled = True
        Me.MediaPlayer_Салон.Location = New System.Drawing.Point(178, 61)
        Me.MediaPlayer_Салон.Name = "MediaPlayer_Салон"
        Me.MediaPlayer_Салон.OcxState = CType(resources.GetObject("MediaPlayer_Салон.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Салон.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_Салон.TabIndex = 0
        '
        'MediaPlayer_Радиообмен
        '
        Me.MediaPlayer_Радиообмен.Enabled = True
        Me.MediaPlayer_Радиообмен.Location = New System.Drawing.Point(178, 104)
        Me.MediaPlayer_Радиообмен.Name = "MediaPlayer_Радиообмен"
        Me.MediaPlayer_Радиообмен.OcxState = CType(resources.GetObject("MediaPlayer_Радиообмен.OcxState"), System.Windows.Forms.AxHost.State)
        Me.MediaPlayer_Радиообмен.Size = New System.Drawing.Size(161, 37)
        Me.MediaPlayer_Радиообмен.TabIndex = 11
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.CheckBox_автозавершение)
        Me.TabPage3.Controls.Add(Me.CheckBox_запускать_свернутым)
        Me.TabPage3.Controls.Add(Me.CheckBox_Старт_вместе_с_симом)
        Me.TabPage3.Controls.Add(Me.GroupBox_hotkeyKVS)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.CheckBox_Информация_о_музыке)
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(392, 362)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Настройки"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox_автозавершение
        '
        Me.CheckBox_автозавершение.AutoSize = True
        Me.CheckBox_автозавершение.Font = New System.Drawing.Font("Microsoft YaHei", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_автозавершение.Location = New System.Drawing.Point(21, 48)
        Me.CheckBox_автозавершение.Name = "CheckBox_автозавершение"
        Me.CheckBox_автозавершение.Size = New System.Drawing.Size(324, 42)
        Me.CheckBox_автозавершение.TabIndex = 8
        Me.CheckBox_автозавершение.Text = "Автоматически завершать работу программы" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "при выходе из симулятора"
        Me.CheckBox_автозавершение.UseVisualStyleBackColor = True
        '
        'CheckBox_запускать_свернутым
        '
        Me.CheckBox_запускать_свернутым.AutoSize = True
        Me.CheckBox_запускать_свернутым.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_запускать_свернутым.Location = New System.Drawing.Point(21, 95)
        Me.CheckBox_запускать_свернутым.Name = "CheckBox_запускать_свернутым"
        Me.CheckBox_запускать_свернутым.Size = New System.Drawing.Size(214, 20)
        Me.CheckBox_запускать_свернутым.TabIndex = 8
        Me.CheckBox_запускать_свернутым.Text = "Запускать свернутой в трей"
        Me.CheckBox_запускать_свернутым.UseVisualStyleBackColor = True
        '
        'CheckBox_Старт_вместе_с_симом
        '
        Me.CheckBox_Старт_вместе_с_симом.AutoSize = True
        Me.CheckBox_Старт_вместе_с_симом.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Старт_вместе_с_симом.Location = New System.Drawing.Point(21, 26)
        Me.CheckBox_Старт_вместе_с_симом.Name = "CheckBox_Старт_вместе_с_симом"
        Me.CheckBox_Старт_вместе_с_симом.Size = New System.Drawing.Size(321, 20)
        Me.CheckBox_Старт_вместе_с_симом.TabIndex = 8
        Me.CheckBox_Старт_вместе_с_симом.Text = "Запускать программу вместе с симулятором"
        Me.CheckBox_Старт_вместе_с_симом.UseVisualStyleBackColor = True
        '
        'GroupBox_hotkeyKVS
        '
        Me.GroupBox_hotkeyKVS.Controls.Add(Me.Button_hotkey_применить)
        Me.GroupBox_hotkeyKVS.Controls.Add(Me.ComboBox_hotkey)
        Me.GroupBox_hotkeyKVS.Controls.Add(Me.CheckBox_shift)
        Me.GroupBox_hotkeyKVS.Controls.Add(Me.CheckBox_ctrl)
        Me.GroupBox_hotkeyKVS.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.GroupBox_hotkeyKVS.Location = New System.Drawing.Point(11, 229)
        Me.GroupBox_hotkeyKVS.Name = "GroupBox_hotkeyKVS"
        Me.GroupBox_hotkeyKVS.Size = New System.Drawing.Size(260, 59)
        Me.GroupBox_hotkeyKVS.TabIndex = 7
        Me.GroupBox_hotkeyKVS.TabStop = False
        Me.GroupBox_hotkeyKVS.Text = "Клавиши вызова меню"
        '
        'Button_hotkey_применить
        '
        Me.Button_hotkey_применить.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Button_hotkey_применить.Location = New System.Drawing.Point(157, 23)
        Me.Button_hotkey_применить.Name = "Button_hotkey_применить"
        Me.Button_hotkey_применить.Size = New System.Drawing.Size(97, 26)
        Me.Button_hotkey_применить.TabIndex = 2
        Me.Button_hotkey_применить.Text = "Применить"
        Me.Button_hotkey_применить.UseVisualStyleBackColor = True
        '
        'ComboBox_hotkey
        '
        Me.ComboBox_hotkey.FormattingEnabled = True
        Me.ComboBox_hotkey.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F", "G", "H", "I", "J", "K", "L", "M", "N", "O", "P", "Q", "R", "S", "T", "U", "V", "W", "X", "Y", "Z", "Space", "Enter", "Backspace", "F1", "F2", "F3", "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "Num_0", "Num_1", "Num_2", "Num_3", "Num_4", "Num_5", "Num_6", "Num_7", "Num_8", "Num_9"})
        Me.ComboBox_hotkey.Location = New System.Drawing.Point(95, 24)
        Me.ComboBox_hotkey.Name = "ComboBox_hotkey"
        Me.ComboBox_hotkey.Size = New System.Drawing.Size(59, 24)
        Me.ComboBox_hotkey.TabIndex = 1
        '
        'CheckBox_shift
        '
        Me.CheckBox_shift.AutoSize = True
        Me.CheckBox_shift.Location = New System.Drawing.Point(49, 27)
        Me.CheckBox_shift.Name = "CheckBox_shift"
        Me.CheckBox_shift.Size = New System.Drawing.Size(52, 20)
        Me.CheckBox_shift.TabIndex = 0
        Me.CheckBox_shift.Text = "Shift"
        Me.CheckBox_shift.UseVisualStyleBackColor = True
        '
        'CheckBox_ctrl
        '
        Me.CheckBox_ctrl.AutoSize = True
        Me.CheckBox_ctrl.Location = New System.Drawing.Point(9, 27)
        Me.CheckBox_ctrl.Name = "CheckBox_ctrl"
        Me.CheckBox_ctrl.Size = New System.Drawing.Size(46, 20)
        Me.CheckBox_ctrl.TabIndex = 0
        Me.CheckBox_ctrl.Text = "Ctrl"
        Me.CheckBox_ctrl.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton_English)
        Me.GroupBox6.Controls.Add(Me.RadioButton_Русский)
        Me.GroupBox6.Location = New System.Drawing.Point(277, 229)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(97, 59)
        Me.GroupBox6.TabIndex = 6
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Язык меню"
        '
        'RadioButton_English
        '
        Me.RadioButton_English.AutoSize = True
        Me.RadioButton_English.Location = New System.Drawing.Point(50, 24)
        Me.RadioButton_English.Name = "RadioButton_English"
        Me.RadioButton_English.Size = New System.Drawing.Size(44, 17)
        Me.RadioButton_English.TabIndex = 0
        Me.RadioButton_English.TabStop = True
        Me.RadioButton_English.Text = "Eng"
        Me.RadioButton_English.UseVisualStyleBackColor = True
        '
        'RadioButton_Русский
        '
        Me.RadioButton_Русский.AutoSize = True
        Me.RadioButton_Русский.Location = New System.Drawing.Point(7, 24)
        Me.RadioButton_Русский.Name = "RadioButton_Русский"
        Me.RadioButton_Русский.Size = New System.Drawing.Size(43, 17)
        Me.RadioButton_Русский.TabIndex = 0
        Me.RadioButton_Русский.TabStop = True
        Me.RadioButton_Русский.Text = "Рус"
        Me.RadioButton_Русский.UseVisualStyleBackColor = True
        '
        'CheckBox_Информация_о_музыке
        '
        Me.CheckBox_Информация_о_музыке.AutoSize = True
        Me.CheckBox_Информация_о_музыке.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Информация_о_музыке.Location = New System.Drawing.Point(21, 312)
        Me.CheckBox_Информация_о_музыке.Name = "CheckBox_Информация_о_музыке"
        Me.CheckBox_Информация_о_музыке.Size = New System.Drawing.Size(336, 36)
        Me.CheckBox_Информация_о_музыке.TabIndex = 5
        Me.CheckBox_Информация_о_музыке.Text = "Показывать название проигрываемой музыки " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "в информационном сообщении"
        Me.CheckBox_Информация_о_музыке.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBox_Автоматически_подключаться_к_симулятору)
        Me.GroupBox2.Controls.Add(Me.Button_Подключиться)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 134)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(363, 80)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Подключение к симулятору"
        '
        'CheckBox_Автоматически_подключаться_к_симулятору
        '
        Me.CheckBox_Автоматически_подключаться_к_симулятору.AutoSize = True
        Me.CheckBox_Автоматически_подключаться_к_симулятору.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.CheckBox_Автоматически_подключаться_к_симулятору.Location = New System.Drawing.Point(10, 21)
        Me.CheckBox_Автоматически_подключаться_к_симулятору.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.CheckBox_Автоматически_подключаться_к_симулятору.Name = "CheckBox_Автоматически_подключаться_к_симулятору"
        Me.CheckBox_Автоматически_подключаться_к_симулятору.Size = New System.Drawing.Size(310, 20)
        Me.CheckBox_Автоматически_подключаться_к_симулятору.TabIndex = 0
        Me.CheckBox_Автоматически_подключаться_к_симулятору.Text = "Подключаться автоматически при запуске"
        Me.CheckBox_Автоматически_подключаться_к_симулятору.UseVisualStyleBackColor = True
        '
        'Button_Подключиться
        '
        Me.Button_Подключиться.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Button_Подключиться.Location = New System.Drawing.Point(89, 47)
        Me.Button_Подключиться.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button_Подключиться.Name = "Button_Подключиться"
        Me.Button_Подключиться.Size = New System.Drawing.Size(171, 22)
        Me.Button_Подключиться.TabIndex = 1
        Me.Button_Подключиться.Text = "Подключиться"
        Me.Button_Подключиться.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.AutoScroll = True
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Button15)
        Me.TabPage4.Controls.Add(Me.CheckBox_Autocheck_newver)
        Me.TabPage4.Controls.Add(Me.PictureBox1)
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.Button_check_new_version)
        Me.TabPage4.Controls.Add(Me.Button2)
        Me.TabPage4.Controls.Add(Me.LinkLabel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(392, 362)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "О программе"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(233, 116)
        Me.Button15.Margin = New System.Windows.Forms.Padding(2)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(117, 42)
        Me.Button15.TabIndex = 19
        Me.Button15.Text = "Справка"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'CheckBox_Autocheck_newver
        '
        Me.CheckBox_Autocheck_newver.AutoSize = True
        Me.CheckBox_Autocheck_newver.Location = New System.Drawing.Point(33, 261)
        Me.CheckBox_Autocheck_newver.Name = "CheckBox_Autocheck_newver"
        Me.CheckBox_Autocheck_newver.Size = New System.Drawing.Size(324, 17)
        Me.CheckBox_Autocheck_newver.TabIndex = 7
        Me.CheckBox_Autocheck_newver.Text = "Проверять наличие новой версии при запуске программы"
        Me.CheckBox_Autocheck_newver.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = My.Resources.Resources.Cover2
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBox1.Location = New System.Drawing.Point(23, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(185, 165)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Label22.Location = New System.Drawing.Point(47, 301)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(119, 16)
        Me.Label22.TabIndex = 16
        Me.Label22.Text = "Сайт программы:"
        '
        'Button_check_new_version
        '
        Me.Button_check_new_version.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Button_check_new_version.Location = New System.Drawing.Point(33, 212)
        Me.Button_check_new_version.Name = "Button_check_new_version"
        Me.Button_check_new_version.Size = New System.Drawing.Size(324, 32)
        Me.Button_check_new_version.TabIndex = 6
        Me.Button_check_new_version.Text = "Проверить наличие новой версии программы"
        Me.Button_check_new_version.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Button2.Location = New System.Drawing.Point(197, 299)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(146, 44)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "Поблагодарить автора"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(67, 318)
        Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(81, 16)
        Me.LinkLabel2.TabIndex = 12
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "http://audioplayer.example"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.Label21.Location = New System.Drawing.Point(212, 32)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(156, 60)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "FSX Проигрыватель в.2.0" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Автор программы " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "© Петров Иван" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2015-2020" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 412)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(422, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(125, 17)
        Me.ToolStripStatusLabel2.Text = "Связь с симулятором :"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(118, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'FolderBrowserDialog_snd
        '
        Me.FolderBrowserDialog_snd.ShowNewFolderButton = False
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "FSX Проигрыватель 2.0"
        Me.NotifyIcon1.Visible = True
        '
        'Timer_выгрузка_пассажиров
        '
        Me.Timer_выгрузка_пассажиров.Interval = 2000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 434)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(204, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "Form1"
        Me.Text = "FSX Проигрыватель 2.0.5"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.MediaPlayer_ТемыFSX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediaPlayer_Музыка, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.MediaPlayer_Гром, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediaPlayer_Терминал, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediaPlayer_Пение_птиц, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediaPlayer_Шумы_в_аэропорту, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.MediaPlayer_скрип, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediaPlayer_Салон, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MediaPlayer_Радиообмен, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox_hotkeyKVS.ResumeLayout(False)
        Me.GroupBox_hotkeyKVS.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
