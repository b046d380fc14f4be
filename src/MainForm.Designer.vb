Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Device List")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MenuStrip_main = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_history_data = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_history_alarm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_add = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_edit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_del = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_write_addr = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_scan_time = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_scan_speed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_password = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_factory = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_connect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_com_setting = New System.Windows.Forms.ToolStripMenuItem()
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.用户手册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于赛伦ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.软件信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox_devlist = New System.Windows.Forms.GroupBox()
        Me.TreeView_dev = New System.Windows.Forms.TreeView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label_user = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Tab_ALL = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RadioButton_close = New System.Windows.Forms.RadioButton()
        Me.RadioButton_open = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button_reset_param = New System.Windows.Forms.Button()
        Me.ComboBox_choose_scene_dev = New System.Windows.Forms.ComboBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.TextBox_fake_temp = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.TextBox_real_temp = New System.Windows.Forms.TextBox()
        Me.TextBox_simulate_rest_minute = New System.Windows.Forms.TextBox()
        Me.TextBox_simulate_rest_second = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button_set_fake_temp = New System.Windows.Forms.Button()
        Me.Button_simulate = New System.Windows.Forms.Button()
        Me.GroupBox_alarm_param = New System.Windows.Forms.GroupBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.PictureBox_alarm_vibrate = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_smoke = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_door = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_water = New System.Windows.Forms.PictureBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.PictureBox_alarm_env_sensor_short = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_control_sensor_short = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_ex_fan_stop = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_int_fan_stop = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_env_sensor_open = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_control_sensor_open = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_ex_fan_speed = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_int_fan_speed = New System.Windows.Forms.PictureBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.PictureBox_alarm_hydrogen_fan_stop = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_control_lowtemp = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_control_short = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_overvol = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_com = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_control_hightemp = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_control_open = New System.Windows.Forms.PictureBox()
        Me.PictureBox_alarm_lackvol = New System.Windows.Forms.PictureBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label_alarm_com = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBox_dev_info = New System.Windows.Forms.GroupBox()
        Me.TextBox_env_temperature = New System.Windows.Forms.TextBox()
        Me.TextBox_site_temperature = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TextBox_external_fan_speed = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.TextBox_software_version = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TextBox_hardware_version = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TextBox_internal_fan_speed = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GroupBox_para_setting = New System.Windows.Forms.GroupBox()
        Me.Button_read = New System.Windows.Forms.Button()
        Me.Button_set_param = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox_fan_work_interval = New System.Windows.Forms.TextBox()
        Me.TextBox_fan_work_time = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBox_low_temp_limit = New System.Windows.Forms.TextBox()
        Me.TextBox_high_temp_limit = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBox_heat_sensitivity = New System.Windows.Forms.TextBox()
        Me.TextBox_heat_temperature = New System.Windows.Forms.TextBox()
        Me.TextBox_freeze_sensitivity = New System.Windows.Forms.TextBox()
        Me.TextBox_freeze_temperature = New System.Windows.Forms.TextBox()
        Me.RadioButton_freeze = New System.Windows.Forms.RadioButton()
        Me.RadioButton_pid = New System.Windows.Forms.RadioButton()
        Me.RadioButton_heatandcool = New System.Windows.Forms.RadioButton()
        Me.RadioButton_heat = New System.Windows.Forms.RadioButton()
        Me.Label_heat_temp = New System.Windows.Forms.Label()
        Me.Label_cool_temp = New System.Windows.Forms.Label()
        Me.Label_heat_sensitivity = New System.Windows.Forms.Label()
        Me.Label_cool_sensitivity = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Panel_curve_now = New System.Windows.Forms.Panel()
        Me.Panel_curve_history = New System.Windows.Forms.Panel()
        Me.TextBox_curve_low_limit = New System.Windows.Forms.TextBox()
        Me.Button_refresh_curve = New System.Windows.Forms.Button()
        Me.TextBox_curve_high_limit = New System.Windows.Forms.TextBox()
        Me.TextBox_minute_to = New System.Windows.Forms.TextBox()
        Me.TextBox_minute_from = New System.Windows.Forms.TextBox()
        Me.TextBox_hour_to = New System.Windows.Forms.TextBox()
        Me.DateTimePicker_to = New System.Windows.Forms.DateTimePicker()
        Me.TextBox_hour_from = New System.Windows.Forms.TextBox()
        Me.DateTimePicker_from = New System.Windows.Forms.DateTimePicker()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.TrackBar_scan_interval = New System.Windows.Forms.TrackBar()
        Me.Label_scan_interval = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label_temp_interval = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.TrackBar_temp = New System.Windows.Forms.TrackBar()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Button_history_nor = New System.Windows.Forms.Button()
        Me.Label_history_now = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel_text_history = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_history = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_history = New System.Windows.Forms.Panel()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel_dev = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel_text_now = New System.Windows.Forms.Panel()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Panel_dev = New System.Windows.Forms.Panel()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.CheckBox_choose_allnot = New System.Windows.Forms.CheckBox()
        Me.CheckBox_choose_all = New System.Windows.Forms.CheckBox()
        Me.Chart_temp = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.DataGridView_alarm = New System.Windows.Forms.DataGridView()
        Me.Column_device = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_time = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column_alarm = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboBox_choose_alarm_dev = New System.Windows.Forms.ComboBox()
        Me.Timer_get_data = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Timer_simulate = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton_connect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_setting = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_write_addr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_edit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_del = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_user = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_switch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_alarm = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_history_data = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_history_curve = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton_scan_time = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_scan_speed = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_curve_display = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_print = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton_exit = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog_chart = New System.Windows.Forms.SaveFileDialog()
        Me.Timer_send = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_receive = New System.Windows.Forms.Timer(Me.components)
        Me.Timer_loop = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer_delay = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip_main.SuspendLayout()
        Me.GroupBox_devlist.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Tab_ALL.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox_alarm_param.SuspendLayout()
        Me.Panel9.SuspendLayout()
        CType(Me.PictureBox_alarm_vibrate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_smoke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_door, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_water, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.PictureBox_alarm_env_sensor_short, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_control_sensor_short, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_ex_fan_stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_int_fan_stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_env_sensor_open, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_control_sensor_open, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_ex_fan_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_int_fan_speed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.PictureBox_alarm_hydrogen_fan_stop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_control_lowtemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_control_short, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_overvol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_com, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_control_hightemp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_control_open, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_alarm_lackvol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        Me.GroupBox_dev_info.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.GroupBox_para_setting.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel_curve_now.SuspendLayout()
        Me.Panel_curve_history.SuspendLayout()
        CType(Me.TrackBar_scan_interval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_temp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel_text_history.SuspendLayout()
        Me.Panel_history.SuspendLayout()
        Me.Panel_text_now.SuspendLayout()
        Me.Panel_dev.SuspendLayout()
        CType(Me.Chart_temp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView_alarm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip_main
        '
        Me.MenuStrip_main.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ToolToolStripMenuItem, Me.HelpToolStripMenuItem, Me.帮助ToolStripMenuItem})
        Me.MenuStrip_main.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip_main.Name = "MenuStrip_main"
        Me.MenuStrip_main.Size = New System.Drawing.Size(1008, 28)
        Me.MenuStrip_main.TabIndex = 0
        Me.MenuStrip_main.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_history_data, Me.ToolStripMenuItem_history_alarm, Me.ToolStripMenuItem_exit})
        Me.FileToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(44, 24)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripMenuItem_history_data
        '
        Me.ToolStripMenuItem_history_data.Name = "ToolStripMenuItem_history_data"
        Me.ToolStripMenuItem_history_data.Size = New System.Drawing.Size(169, 24)
        Me.ToolStripMenuItem_history_data.Text = "History Data"
        '
        'ToolStripMenuItem_history_alarm
        '
        Me.ToolStripMenuItem_history_alarm.Name = "ToolStripMenuItem_history_alarm"
        Me.ToolStripMenuItem_history_alarm.Size = New System.Drawing.Size(169, 24)
        Me.ToolStripMenuItem_history_alarm.Text = "History Alarm"
        '
        'ToolStripMenuItem_exit
        '
        Me.ToolStripMenuItem_exit.Name = "ToolStripMenuItem_exit"
        Me.ToolStripMenuItem_exit.Size = New System.Drawing.Size(169, 24)
        Me.ToolStripMenuItem_exit.Text = "Quit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_add, Me.ToolStripMenuItem_edit, Me.ToolStripMenuItem_del, Me.ToolStripMenuItem_write_addr})
        Me.EditToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(66, 24)
        Me.EditToolStripMenuItem.Text = "Device"
        '
        'ToolStripMenuItem_add
        '
        Me.ToolStripMenuItem_add.Image = My.Resources.Resources._new1
        Me.ToolStripMenuItem_add.Name = "ToolStripMenuItem_add"
        Me.ToolStripMenuItem_add.Size = New System.Drawing.Size(171, 24)
        Me.ToolStripMenuItem_add.Text = "Add Device"
        '
        'ToolStripMenuItem_edit
        '
        Me.ToolStripMenuItem_edit.Image = My.Resources.Resources.edit
        Me.ToolStripMenuItem_edit.Name = "ToolStripMenuItem_edit"
        Me.ToolStripMenuItem_edit.Size = New System.Drawing.Size(171, 24)
        Me.ToolStripMenuItem_edit.Text = "Edit Device"
        '
        'ToolStripMenuItem_del
        '
        Me.ToolStripMenuItem_del.Image = My.Resources.Resources.del
        Me.ToolStripMenuItem_del.Name = "ToolStripMenuItem_del"
        Me.ToolStripMenuItem_del.Size = New System.Drawing.Size(171, 24)
        Me.ToolStripMenuItem_del.Text = "Delete Device"
        '
        'ToolStripMenuItem_write_addr
        '
        Me.ToolStripMenuItem_write_addr.Name = "ToolStripMenuItem_write_addr"
        Me.ToolStripMenuItem_write_addr.Size = New System.Drawing.Size(171, 24)
        Me.ToolStripMenuItem_write_addr.Text = "Write Address"
        '
        'ToolToolStripMenuItem
        '
        Me.ToolToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_scan_time, Me.ToolStripMenuItem_scan_speed, Me.ToolStripMenuItem_password, Me.ToolStripMenuItem_factory})
        Me.ToolToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ToolToolStripMenuItem.Name = "ToolToolStripMenuItem"
        Me.ToolToolStripMenuItem.Size = New System.Drawing.Size(69, 24)
        Me.ToolToolStripMenuItem.Text = "Setting"
        '
        'ToolStripMenuItem_scan_time
        '
        Me.ToolStripMenuItem_scan_time.Name = "ToolStripMenuItem_scan_time"
        Me.ToolStripMenuItem_scan_time.Size = New System.Drawing.Size(197, 24)
        Me.ToolStripMenuItem_scan_time.Text = "Curve Setting"
        '
        'ToolStripMenuItem_scan_speed
        '
        Me.ToolStripMenuItem_scan_speed.Name = "ToolStripMenuItem_scan_speed"
        Me.ToolStripMenuItem_scan_speed.Size = New System.Drawing.Size(197, 24)
        Me.ToolStripMenuItem_scan_speed.Text = "Scan Speed"
        '
        'ToolStripMenuItem_password
        '
        Me.ToolStripMenuItem_password.Name = "ToolStripMenuItem_password"
        Me.ToolStripMenuItem_password.Size = New System.Drawing.Size(197, 24)
        Me.ToolStripMenuItem_password.Text = "Change Password"
        '
        'ToolStripMenuItem_factory
        '
        Me.ToolStripMenuItem_factory.Name = "ToolStripMenuItem_factory"
        Me.ToolStripMenuItem_factory.Size = New System.Drawing.Size(197, 24)
        Me.ToolStripMenuItem_factory.Text = "Factory Data"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_connect, Me.ToolStripMenuItem_com_setting})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(52, 24)
        Me.HelpToolStripMenuItem.Text = "Com"
        '
        'ToolStripMenuItem_connect
        '
        Me.ToolStripMenuItem_connect.Name = "ToolStripMenuItem_connect"
        Me.ToolStripMenuItem_connect.Size = New System.Drawing.Size(134, 24)
        Me.ToolStripMenuItem_connect.Text = "Connect"
        '
        'ToolStripMenuItem_com_setting
        '
        Me.ToolStripMenuItem_com_setting.Name = "ToolStripMenuItem_com_setting"
        Me.ToolStripMenuItem_com_setting.Size = New System.Drawing.Size(134, 24)
        Me.ToolStripMenuItem_com_setting.Text = "Setting"
        '
        '帮助ToolStripMenuItem
        '
        Me.帮助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.用户手册ToolStripMenuItem, Me.关于赛伦ToolStripMenuItem, Me.软件信息ToolStripMenuItem})
        Me.帮助ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Size = New System.Drawing.Size(53, 24)
        Me.帮助ToolStripMenuItem.Text = "Help"
        '
        '用户手册ToolStripMenuItem
        '
        Me.用户手册ToolStripMenuItem.Name = "用户手册ToolStripMenuItem"
        Me.用户手册ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.用户手册ToolStripMenuItem.Text = "User Manual"
        '
        '关于赛伦ToolStripMenuItem
        '
        Me.关于赛伦ToolStripMenuItem.Name = "关于赛伦ToolStripMenuItem"
        Me.关于赛伦ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.关于赛伦ToolStripMenuItem.Text = "About Alrevio"
        '
        '软件信息ToolStripMenuItem
        '
        Me.软件信息ToolStripMenuItem.Name = "软件信息ToolStripMenuItem"
        Me.软件信息ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.软件信息ToolStripMenuItem.Text = "Software Info"
        '
        'GroupBox_devlist
        '
        Me.GroupBox_devlist.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GroupBox_devlist.Controls.Add(Me.TreeView_dev)
        Me.GroupBox_devlist.Controls.Add(Me.Panel1)
        Me.GroupBox_devlist.Location = New System.Drawing.Point(0, 75)
        Me.GroupBox_devlist.Name = "GroupBox_devlist"
        Me.GroupBox_devlist.Size = New System.Drawing.Size(200, 654)
        Me.GroupBox_devlist.TabIndex = 2
        Me.GroupBox_devlist.TabStop = False
        '
        'TreeView_dev
        '
        Me.TreeView_dev.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TreeView_dev.Location = New System.Drawing.Point(16, 135)
        Me.TreeView_dev.Name = "TreeView_dev"
        TreeNode1.Name = "dev_root_node"
        TreeNode1.Text = "Device List"
        Me.TreeView_dev.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TreeView_dev.Size = New System.Drawing.Size(168, 466)
        Me.TreeView_dev.TabIndex = 2
        Me.TreeView_dev.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label_user)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(12, 20)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(172, 100)
        Me.Panel1.TabIndex = 0
        '
        'Label_user
        '
        Me.Label_user.AutoSize = True
        Me.Label_user.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_user.Location = New System.Drawing.Point(15, 49)
        Me.Label_user.Name = "Label_user"
        Me.Label_user.Size = New System.Drawing.Size(119, 20)
        Me.Label_user.TabIndex = 0
        Me.Label_user.Text = "Technician"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Current User:"
        '
        'Tab_ALL
        '
        Me.Tab_ALL.Controls.Add(Me.TabPage1)
        Me.Tab_ALL.Controls.Add(Me.TabPage2)
        Me.Tab_ALL.Location = New System.Drawing.Point(216, 81)
        Me.Tab_ALL.Name = "Tab_ALL"
        Me.Tab_ALL.SelectedIndex = 0
        Me.Tab_ALL.Size = New System.Drawing.Size(780, 414)
        Me.Tab_ALL.TabIndex = 0
        Me.Tab_ALL.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.LightGray
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Button_reset_param)
        Me.TabPage1.Controls.Add(Me.ComboBox_choose_scene_dev)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.GroupBox_alarm_param)
        Me.TabPage1.Controls.Add(Me.GroupBox_dev_info)
        Me.TabPage1.Controls.Add(Me.GroupBox_para_setting)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(772, 388)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "System Control"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.RadioButton_close)
        Me.Panel3.Controls.Add(Me.RadioButton_open)
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Location = New System.Drawing.Point(223, 4)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(339, 40)
        Me.Panel3.TabIndex = 7
        '
        'RadioButton_close
        '
        Me.RadioButton_close.AutoSize = True
        Me.RadioButton_close.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_close.Location = New System.Drawing.Point(238, 8)
        Me.RadioButton_close.Name = "RadioButton_close"
        Me.RadioButton_close.Size = New System.Drawing.Size(77, 23)
        Me.RadioButton_close.TabIndex = 3
        Me.RadioButton_close.Text = "Close"
        Me.RadioButton_close.UseVisualStyleBackColor = True
        '
        'RadioButton_open
        '
        Me.RadioButton_open.AutoSize = True
        Me.RadioButton_open.Checked = True
        Me.RadioButton_open.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_open.Location = New System.Drawing.Point(165, 7)
        Me.RadioButton_open.Name = "RadioButton_open"
        Me.RadioButton_open.Size = New System.Drawing.Size(67, 23)
        Me.RadioButton_open.TabIndex = 2
        Me.RadioButton_open.TabStop = True
        Me.RadioButton_open.Text = "Open"
        Me.RadioButton_open.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("宋体", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(149, 20)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Device Switch:"
        '
        'Button_reset_param
        '
        Me.Button_reset_param.Location = New System.Drawing.Point(626, 6)
        Me.Button_reset_param.Name = "Button_reset_param"
        Me.Button_reset_param.Size = New System.Drawing.Size(132, 35)
        Me.Button_reset_param.TabIndex = 12
        Me.Button_reset_param.Text = "Factory Data Reset"
        Me.Button_reset_param.UseVisualStyleBackColor = True
        '
        'ComboBox_choose_scene_dev
        '
        Me.ComboBox_choose_scene_dev.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ComboBox_choose_scene_dev.FormattingEnabled = True
        Me.ComboBox_choose_scene_dev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ComboBox_choose_scene_dev.Location = New System.Drawing.Point(22, 12)
        Me.ComboBox_choose_scene_dev.Name = "ComboBox_choose_scene_dev"
        Me.ComboBox_choose_scene_dev.Size = New System.Drawing.Size(158, 22)
        Me.ComboBox_choose_scene_dev.TabIndex = 1
        Me.ComboBox_choose_scene_dev.TabStop = False
        Me.ComboBox_choose_scene_dev.Text = "Choose Scene Device"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.RosyBrown
        Me.Panel2.Controls.Add(Me.TextBox_fake_temp)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.Label39)
        Me.Panel2.Controls.Add(Me.TextBox_real_temp)
        Me.Panel2.Controls.Add(Me.TextBox_simulate_rest_minute)
        Me.Panel2.Controls.Add(Me.TextBox_simulate_rest_second)
        Me.Panel2.Controls.Add(Me.Label40)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Button_set_fake_temp)
        Me.Panel2.Controls.Add(Me.Button_simulate)
        Me.Panel2.Location = New System.Drawing.Point(0, 339)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(772, 48)
        Me.Panel2.TabIndex = 0
        '
        'TextBox_fake_temp
        '
        Me.TextBox_fake_temp.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_fake_temp.Location = New System.Drawing.Point(551, 10)
        Me.TextBox_fake_temp.Name = "TextBox_fake_temp"
        Me.TextBox_fake_temp.Size = New System.Drawing.Size(42, 26)
        Me.TextBox_fake_temp.TabIndex = 14
        Me.TextBox_fake_temp.TabStop = False
        Me.TextBox_fake_temp.Text = "27"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label11.Location = New System.Drawing.Point(200, 17)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(19, 19)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "m"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label39.Location = New System.Drawing.Point(248, 17)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(19, 19)
        Me.Label39.TabIndex = 0
        Me.Label39.Text = "s"
        '
        'TextBox_real_temp
        '
        Me.TextBox_real_temp.Enabled = False
        Me.TextBox_real_temp.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_real_temp.Location = New System.Drawing.Point(382, 10)
        Me.TextBox_real_temp.Name = "TextBox_real_temp"
        Me.TextBox_real_temp.Size = New System.Drawing.Size(42, 26)
        Me.TextBox_real_temp.TabIndex = 3
        Me.TextBox_real_temp.TabStop = False
        Me.TextBox_real_temp.Text = "23"
        '
        'TextBox_simulate_rest_minute
        '
        Me.TextBox_simulate_rest_minute.Enabled = False
        Me.TextBox_simulate_rest_minute.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_simulate_rest_minute.Location = New System.Drawing.Point(171, 7)
        Me.TextBox_simulate_rest_minute.Name = "TextBox_simulate_rest_minute"
        Me.TextBox_simulate_rest_minute.Size = New System.Drawing.Size(29, 29)
        Me.TextBox_simulate_rest_minute.TabIndex = 1
        Me.TextBox_simulate_rest_minute.TabStop = False
        Me.TextBox_simulate_rest_minute.Text = "30"
        '
        'TextBox_simulate_rest_second
        '
        Me.TextBox_simulate_rest_second.Enabled = False
        Me.TextBox_simulate_rest_second.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_simulate_rest_second.Location = New System.Drawing.Point(219, 7)
        Me.TextBox_simulate_rest_second.Name = "TextBox_simulate_rest_second"
        Me.TextBox_simulate_rest_second.Size = New System.Drawing.Size(29, 29)
        Me.TextBox_simulate_rest_second.TabIndex = 1
        Me.TextBox_simulate_rest_second.TabStop = False
        Me.TextBox_simulate_rest_second.Text = "00"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label40.Location = New System.Drawing.Point(425, 16)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(24, 16)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "℃"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label10.Location = New System.Drawing.Point(465, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Fake Temp:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label9.Location = New System.Drawing.Point(596, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(24, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "℃"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label8.Location = New System.Drawing.Point(277, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 16)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Actual Temp:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(159, 19)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Simulation:Rest"
        '
        'Button_set_fake_temp
        '
        Me.Button_set_fake_temp.Enabled = False
        Me.Button_set_fake_temp.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_set_fake_temp.Location = New System.Drawing.Point(623, 6)
        Me.Button_set_fake_temp.Name = "Button_set_fake_temp"
        Me.Button_set_fake_temp.Size = New System.Drawing.Size(68, 37)
        Me.Button_set_fake_temp.TabIndex = 15
        Me.Button_set_fake_temp.Text = "Set"
        Me.Button_set_fake_temp.UseVisualStyleBackColor = True
        '
        'Button_simulate
        '
        Me.Button_simulate.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_simulate.Location = New System.Drawing.Point(697, 6)
        Me.Button_simulate.Name = "Button_simulate"
        Me.Button_simulate.Size = New System.Drawing.Size(68, 37)
        Me.Button_simulate.TabIndex = 15
        Me.Button_simulate.Text = "Start"
        Me.Button_simulate.UseVisualStyleBackColor = True
        '
        'GroupBox_alarm_param
        '
        Me.GroupBox_alarm_param.BackColor = System.Drawing.Color.DarkGray
        Me.GroupBox_alarm_param.Controls.Add(Me.Panel9)
        Me.GroupBox_alarm_param.Controls.Add(Me.Panel10)
        Me.GroupBox_alarm_param.Controls.Add(Me.Panel8)
        Me.GroupBox_alarm_param.Controls.Add(Me.Panel7)
        Me.GroupBox_alarm_param.Location = New System.Drawing.Point(6, 228)
        Me.GroupBox_alarm_param.Name = "GroupBox_alarm_param"
        Me.GroupBox_alarm_param.Size = New System.Drawing.Size(760, 113)
        Me.GroupBox_alarm_param.TabIndex = 0
        Me.GroupBox_alarm_param.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.DarkGray
        Me.Panel9.Controls.Add(Me.PictureBox_alarm_vibrate)
        Me.Panel9.Controls.Add(Me.PictureBox_alarm_smoke)
        Me.Panel9.Controls.Add(Me.PictureBox_alarm_door)
        Me.Panel9.Controls.Add(Me.PictureBox_alarm_water)
        Me.Panel9.Controls.Add(Me.Label65)
        Me.Panel9.Controls.Add(Me.Label66)
        Me.Panel9.Controls.Add(Me.Label67)
        Me.Panel9.Controls.Add(Me.Label68)
        Me.Panel9.Location = New System.Drawing.Point(642, 10)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(110, 100)
        Me.Panel9.TabIndex = 5
        '
        'PictureBox_alarm_vibrate
        '
        Me.PictureBox_alarm_vibrate.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_vibrate.Location = New System.Drawing.Point(9, 76)
        Me.PictureBox_alarm_vibrate.Name = "PictureBox_alarm_vibrate"
        Me.PictureBox_alarm_vibrate.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_vibrate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_vibrate.TabIndex = 1
        Me.PictureBox_alarm_vibrate.TabStop = False
        '
        'PictureBox_alarm_smoke
        '
        Me.PictureBox_alarm_smoke.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_smoke.Location = New System.Drawing.Point(9, 54)
        Me.PictureBox_alarm_smoke.Name = "PictureBox_alarm_smoke"
        Me.PictureBox_alarm_smoke.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_smoke.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_smoke.TabIndex = 1
        Me.PictureBox_alarm_smoke.TabStop = False
        '
        'PictureBox_alarm_door
        '
        Me.PictureBox_alarm_door.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_door.Location = New System.Drawing.Point(9, 32)
        Me.PictureBox_alarm_door.Name = "PictureBox_alarm_door"
        Me.PictureBox_alarm_door.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_door.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_door.TabIndex = 1
        Me.PictureBox_alarm_door.TabStop = False
        '
        'PictureBox_alarm_water
        '
        Me.PictureBox_alarm_water.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_water.Location = New System.Drawing.Point(9, 9)
        Me.PictureBox_alarm_water.Name = "PictureBox_alarm_water"
        Me.PictureBox_alarm_water.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_water.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_water.TabIndex = 1
        Me.PictureBox_alarm_water.TabStop = False
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label65.Location = New System.Drawing.Point(33, 78)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(71, 12)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "Shock Alarm"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label66.Location = New System.Drawing.Point(33, 56)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(71, 12)
        Me.Label66.TabIndex = 0
        Me.Label66.Text = "Smoke Alarm"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label67.Location = New System.Drawing.Point(33, 34)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(65, 12)
        Me.Label67.TabIndex = 0
        Me.Label67.Text = "Gate Alarm"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label68.Location = New System.Drawing.Point(33, 11)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(65, 12)
        Me.Label68.TabIndex = 0
        Me.Label68.Text = "Soak Alarm"
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.DarkGray
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_env_sensor_short)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_control_sensor_short)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_ex_fan_stop)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_int_fan_stop)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_env_sensor_open)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_control_sensor_open)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_ex_fan_speed)
        Me.Panel10.Controls.Add(Me.PictureBox_alarm_int_fan_speed)
        Me.Panel10.Controls.Add(Me.Label61)
        Me.Panel10.Controls.Add(Me.Label62)
        Me.Panel10.Controls.Add(Me.Label63)
        Me.Panel10.Controls.Add(Me.Label64)
        Me.Panel10.Controls.Add(Me.Label69)
        Me.Panel10.Controls.Add(Me.Label70)
        Me.Panel10.Controls.Add(Me.Label71)
        Me.Panel10.Controls.Add(Me.Label72)
        Me.Panel10.Location = New System.Drawing.Point(341, 10)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(298, 100)
        Me.Panel10.TabIndex = 5
        '
        'PictureBox_alarm_env_sensor_short
        '
        Me.PictureBox_alarm_env_sensor_short.Image = CType(resources.GetObject("PictureBox_alarm_env_sensor_short.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_env_sensor_short.Location = New System.Drawing.Point(158, 76)
        Me.PictureBox_alarm_env_sensor_short.Name = "PictureBox_alarm_env_sensor_short"
        Me.PictureBox_alarm_env_sensor_short.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_env_sensor_short.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_env_sensor_short.TabIndex = 1
        Me.PictureBox_alarm_env_sensor_short.TabStop = False
        '
        'PictureBox_alarm_control_sensor_short
        '
        Me.PictureBox_alarm_control_sensor_short.Image = CType(resources.GetObject("PictureBox_alarm_control_sensor_short.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_control_sensor_short.Location = New System.Drawing.Point(158, 54)
        Me.PictureBox_alarm_control_sensor_short.Name = "PictureBox_alarm_control_sensor_short"
        Me.PictureBox_alarm_control_sensor_short.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_control_sensor_short.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_control_sensor_short.TabIndex = 1
        Me.PictureBox_alarm_control_sensor_short.TabStop = False
        '
        'PictureBox_alarm_ex_fan_stop
        '
        Me.PictureBox_alarm_ex_fan_stop.Image = CType(resources.GetObject("PictureBox_alarm_ex_fan_stop.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_ex_fan_stop.Location = New System.Drawing.Point(158, 32)
        Me.PictureBox_alarm_ex_fan_stop.Name = "PictureBox_alarm_ex_fan_stop"
        Me.PictureBox_alarm_ex_fan_stop.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_ex_fan_stop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_ex_fan_stop.TabIndex = 1
        Me.PictureBox_alarm_ex_fan_stop.TabStop = False
        '
        'PictureBox_alarm_int_fan_stop
        '
        Me.PictureBox_alarm_int_fan_stop.Image = CType(resources.GetObject("PictureBox_alarm_int_fan_stop.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_int_fan_stop.Location = New System.Drawing.Point(158, 9)
        Me.PictureBox_alarm_int_fan_stop.Name = "PictureBox_alarm_int_fan_stop"
        Me.PictureBox_alarm_int_fan_stop.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_int_fan_stop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_int_fan_stop.TabIndex = 1
        Me.PictureBox_alarm_int_fan_stop.TabStop = False
        '
        'PictureBox_alarm_env_sensor_open
        '
        Me.PictureBox_alarm_env_sensor_open.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_env_sensor_open.Location = New System.Drawing.Point(9, 73)
        Me.PictureBox_alarm_env_sensor_open.Name = "PictureBox_alarm_env_sensor_open"
        Me.PictureBox_alarm_env_sensor_open.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_env_sensor_open.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_env_sensor_open.TabIndex = 1
        Me.PictureBox_alarm_env_sensor_open.TabStop = False
        '
        'PictureBox_alarm_control_sensor_open
        '
        Me.PictureBox_alarm_control_sensor_open.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_control_sensor_open.Location = New System.Drawing.Point(9, 51)
        Me.PictureBox_alarm_control_sensor_open.Name = "PictureBox_alarm_control_sensor_open"
        Me.PictureBox_alarm_control_sensor_open.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_control_sensor_open.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_control_sensor_open.TabIndex = 1
        Me.PictureBox_alarm_control_sensor_open.TabStop = False
        '
        'PictureBox_alarm_ex_fan_speed
        '
        Me.PictureBox_alarm_ex_fan_speed.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_ex_fan_speed.Location = New System.Drawing.Point(9, 29)
        Me.PictureBox_alarm_ex_fan_speed.Name = "PictureBox_alarm_ex_fan_speed"
        Me.PictureBox_alarm_ex_fan_speed.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_ex_fan_speed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_ex_fan_speed.TabIndex = 1
        Me.PictureBox_alarm_ex_fan_speed.TabStop = False
        '
        'PictureBox_alarm_int_fan_speed
        '
        Me.PictureBox_alarm_int_fan_speed.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_int_fan_speed.Location = New System.Drawing.Point(9, 6)
        Me.PictureBox_alarm_int_fan_speed.Name = "PictureBox_alarm_int_fan_speed"
        Me.PictureBox_alarm_int_fan_speed.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_int_fan_speed.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_int_fan_speed.TabIndex = 1
        Me.PictureBox_alarm_int_fan_speed.TabStop = False
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label61.Location = New System.Drawing.Point(180, 78)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(119, 14)
        Me.Label61.TabIndex = 0
        Me.Label61.Text = "Ext-Sensor Short"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label62.Location = New System.Drawing.Point(180, 56)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(119, 14)
        Me.Label62.TabIndex = 0
        Me.Label62.Text = "Int-Sensor Short"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label63.Location = New System.Drawing.Point(180, 32)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(91, 14)
        Me.Label63.TabIndex = 0
        Me.Label63.Text = "Ext-Fan Stop"
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label64.Location = New System.Drawing.Point(180, 9)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(91, 14)
        Me.Label64.TabIndex = 0
        Me.Label64.Text = "Int-Fan Stop"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label69.Location = New System.Drawing.Point(29, 76)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(119, 12)
        Me.Label69.TabIndex = 0
        Me.Label69.Text = "Ambient Sensor Open"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label70.Location = New System.Drawing.Point(29, 54)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(107, 12)
        Me.Label70.TabIndex = 0
        Me.Label70.Text = "Scene Sensor Open"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label71.Location = New System.Drawing.Point(29, 32)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(98, 14)
        Me.Label71.TabIndex = 0
        Me.Label71.Text = "Ext-Fan Speed"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label72.Location = New System.Drawing.Point(29, 9)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(98, 14)
        Me.Label72.TabIndex = 0
        Me.Label72.Text = "Int-Fan Speed"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.DarkGray
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_hydrogen_fan_stop)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_control_lowtemp)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_control_short)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_overvol)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_com)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_control_hightemp)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_control_open)
        Me.Panel8.Controls.Add(Me.PictureBox_alarm_lackvol)
        Me.Panel8.Controls.Add(Me.Label60)
        Me.Panel8.Controls.Add(Me.Label58)
        Me.Panel8.Controls.Add(Me.Label36)
        Me.Panel8.Controls.Add(Me.Label13)
        Me.Panel8.Controls.Add(Me.Label_alarm_com)
        Me.Panel8.Controls.Add(Me.Label57)
        Me.Panel8.Controls.Add(Me.Label35)
        Me.Panel8.Controls.Add(Me.Label6)
        Me.Panel8.Location = New System.Drawing.Point(67, 10)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(270, 100)
        Me.Panel8.TabIndex = 5
        '
        'PictureBox_alarm_hydrogen_fan_stop
        '
        Me.PictureBox_alarm_hydrogen_fan_stop.Image = CType(resources.GetObject("PictureBox_alarm_hydrogen_fan_stop.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_hydrogen_fan_stop.Location = New System.Drawing.Point(139, 73)
        Me.PictureBox_alarm_hydrogen_fan_stop.Name = "PictureBox_alarm_hydrogen_fan_stop"
        Me.PictureBox_alarm_hydrogen_fan_stop.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_hydrogen_fan_stop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_hydrogen_fan_stop.TabIndex = 1
        Me.PictureBox_alarm_hydrogen_fan_stop.TabStop = False
        '
        'PictureBox_alarm_control_lowtemp
        '
        Me.PictureBox_alarm_control_lowtemp.Image = CType(resources.GetObject("PictureBox_alarm_control_lowtemp.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_control_lowtemp.Location = New System.Drawing.Point(139, 51)
        Me.PictureBox_alarm_control_lowtemp.Name = "PictureBox_alarm_control_lowtemp"
        Me.PictureBox_alarm_control_lowtemp.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_control_lowtemp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_control_lowtemp.TabIndex = 1
        Me.PictureBox_alarm_control_lowtemp.TabStop = False
        '
        'PictureBox_alarm_control_short
        '
        Me.PictureBox_alarm_control_short.Image = CType(resources.GetObject("PictureBox_alarm_control_short.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_control_short.Location = New System.Drawing.Point(139, 29)
        Me.PictureBox_alarm_control_short.Name = "PictureBox_alarm_control_short"
        Me.PictureBox_alarm_control_short.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_control_short.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_control_short.TabIndex = 1
        Me.PictureBox_alarm_control_short.TabStop = False
        '
        'PictureBox_alarm_overvol
        '
        Me.PictureBox_alarm_overvol.Image = CType(resources.GetObject("PictureBox_alarm_overvol.Image"), System.Drawing.Image)
        Me.PictureBox_alarm_overvol.Location = New System.Drawing.Point(139, 6)
        Me.PictureBox_alarm_overvol.Name = "PictureBox_alarm_overvol"
        Me.PictureBox_alarm_overvol.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_overvol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_overvol.TabIndex = 1
        Me.PictureBox_alarm_overvol.TabStop = False
        '
        'PictureBox_alarm_com
        '
        Me.PictureBox_alarm_com.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_com.Location = New System.Drawing.Point(9, 75)
        Me.PictureBox_alarm_com.Name = "PictureBox_alarm_com"
        Me.PictureBox_alarm_com.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_com.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_com.TabIndex = 1
        Me.PictureBox_alarm_com.TabStop = False
        '
        'PictureBox_alarm_control_hightemp
        '
        Me.PictureBox_alarm_control_hightemp.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_control_hightemp.Location = New System.Drawing.Point(9, 53)
        Me.PictureBox_alarm_control_hightemp.Name = "PictureBox_alarm_control_hightemp"
        Me.PictureBox_alarm_control_hightemp.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_control_hightemp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_control_hightemp.TabIndex = 1
        Me.PictureBox_alarm_control_hightemp.TabStop = False
        '
        'PictureBox_alarm_control_open
        '
        Me.PictureBox_alarm_control_open.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_control_open.Location = New System.Drawing.Point(9, 31)
        Me.PictureBox_alarm_control_open.Name = "PictureBox_alarm_control_open"
        Me.PictureBox_alarm_control_open.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_control_open.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_control_open.TabIndex = 1
        Me.PictureBox_alarm_control_open.TabStop = False
        '
        'PictureBox_alarm_lackvol
        '
        Me.PictureBox_alarm_lackvol.Image = My.Resources.Resources.green
        Me.PictureBox_alarm_lackvol.Location = New System.Drawing.Point(9, 8)
        Me.PictureBox_alarm_lackvol.Name = "PictureBox_alarm_lackvol"
        Me.PictureBox_alarm_lackvol.Size = New System.Drawing.Size(19, 17)
        Me.PictureBox_alarm_lackvol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox_alarm_lackvol.TabIndex = 1
        Me.PictureBox_alarm_lackvol.TabStop = False
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label60.Location = New System.Drawing.Point(165, 76)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(105, 14)
        Me.Label60.TabIndex = 0
        Me.Label60.Text = "Exhausting Fan"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label58.Location = New System.Drawing.Point(165, 54)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(63, 14)
        Me.Label58.TabIndex = 0
        Me.Label58.Text = "Low-Temp"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label36.Location = New System.Drawing.Point(165, 33)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(101, 12)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "Controller Short"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label13.Location = New System.Drawing.Point(165, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 14)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "OverVoltage"
        '
        'Label_alarm_com
        '
        Me.Label_alarm_com.AutoSize = True
        Me.Label_alarm_com.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_alarm_com.Location = New System.Drawing.Point(33, 76)
        Me.Label_alarm_com.Name = "Label_alarm_com"
        Me.Label_alarm_com.Size = New System.Drawing.Size(70, 14)
        Me.Label_alarm_com.TabIndex = 0
        Me.Label_alarm_com.Text = "Connected"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label57.Location = New System.Drawing.Point(33, 54)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(70, 14)
        Me.Label57.TabIndex = 0
        Me.Label57.Text = "High-Temp"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label35.Location = New System.Drawing.Point(33, 33)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(95, 12)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Controller Open"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label6.Location = New System.Drawing.Point(33, 9)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(91, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "UnderVoltage"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel7.Controls.Add(Me.Label55)
        Me.Panel7.Controls.Add(Me.Label56)
        Me.Panel7.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel7.Location = New System.Drawing.Point(6, 10)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(56, 100)
        Me.Panel7.TabIndex = 4
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label55.ForeColor = System.Drawing.Color.Black
        Me.Label55.Location = New System.Drawing.Point(6, 50)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(44, 16)
        Me.Label55.TabIndex = 0
        Me.Label55.Text = "Info"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label56.ForeColor = System.Drawing.Color.Black
        Me.Label56.Location = New System.Drawing.Point(2, 27)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(53, 16)
        Me.Label56.TabIndex = 0
        Me.Label56.Text = "Alarm"
        '
        'GroupBox_dev_info
        '
        Me.GroupBox_dev_info.BackColor = System.Drawing.Color.DarkGray
        Me.GroupBox_dev_info.Controls.Add(Me.TextBox_env_temperature)
        Me.GroupBox_dev_info.Controls.Add(Me.TextBox_site_temperature)
        Me.GroupBox_dev_info.Controls.Add(Me.Label28)
        Me.GroupBox_dev_info.Controls.Add(Me.Label32)
        Me.GroupBox_dev_info.Controls.Add(Me.Panel6)
        Me.GroupBox_dev_info.Controls.Add(Me.Label30)
        Me.GroupBox_dev_info.Controls.Add(Me.Label26)
        Me.GroupBox_dev_info.Controls.Add(Me.Label27)
        Me.GroupBox_dev_info.Controls.Add(Me.Label31)
        Me.GroupBox_dev_info.Controls.Add(Me.TextBox_external_fan_speed)
        Me.GroupBox_dev_info.Controls.Add(Me.Label34)
        Me.GroupBox_dev_info.Controls.Add(Me.TextBox_software_version)
        Me.GroupBox_dev_info.Controls.Add(Me.Label33)
        Me.GroupBox_dev_info.Controls.Add(Me.TextBox_hardware_version)
        Me.GroupBox_dev_info.Controls.Add(Me.Label29)
        Me.GroupBox_dev_info.Controls.Add(Me.TextBox_internal_fan_speed)
        Me.GroupBox_dev_info.Controls.Add(Me.Label25)
        Me.GroupBox_dev_info.Location = New System.Drawing.Point(6, 158)
        Me.GroupBox_dev_info.Name = "GroupBox_dev_info"
        Me.GroupBox_dev_info.Size = New System.Drawing.Size(760, 72)
        Me.GroupBox_dev_info.TabIndex = 0
        Me.GroupBox_dev_info.TabStop = False
        '
        'TextBox_env_temperature
        '
        Me.TextBox_env_temperature.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_env_temperature.Location = New System.Drawing.Point(184, 47)
        Me.TextBox_env_temperature.Name = "TextBox_env_temperature"
        Me.TextBox_env_temperature.ReadOnly = True
        Me.TextBox_env_temperature.Size = New System.Drawing.Size(42, 23)
        Me.TextBox_env_temperature.TabIndex = 3
        Me.TextBox_env_temperature.TabStop = False
        '
        'TextBox_site_temperature
        '
        Me.TextBox_site_temperature.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_site_temperature.Location = New System.Drawing.Point(184, 17)
        Me.TextBox_site_temperature.Name = "TextBox_site_temperature"
        Me.TextBox_site_temperature.ReadOnly = True
        Me.TextBox_site_temperature.Size = New System.Drawing.Size(42, 23)
        Me.TextBox_site_temperature.TabIndex = 1
        Me.TextBox_site_temperature.TabStop = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label28.Location = New System.Drawing.Point(232, 53)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(21, 14)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "℃"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label32.Location = New System.Drawing.Point(440, 50)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(28, 14)
        Me.Label32.TabIndex = 0
        Me.Label32.Text = "RPM"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel6.Controls.Add(Me.Label38)
        Me.Panel6.Controls.Add(Me.Label47)
        Me.Panel6.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel6.Location = New System.Drawing.Point(6, 14)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(56, 58)
        Me.Panel6.TabIndex = 4
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(7, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(39, 14)
        Me.Label38.TabIndex = 4
        Me.Label38.Text = "Info"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(1, 10)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(55, 14)
        Me.Label47.TabIndex = 3
        Me.Label47.Text = "Device"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label30.Location = New System.Drawing.Point(440, 22)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(28, 14)
        Me.Label30.TabIndex = 0
        Me.Label30.Text = "RPM"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label26.Location = New System.Drawing.Point(232, 25)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(21, 14)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "℃"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label27.Location = New System.Drawing.Point(80, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(105, 14)
        Me.Label27.TabIndex = 0
        Me.Label27.Text = "External Temp:"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label31.Location = New System.Drawing.Point(292, 50)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(98, 14)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "External Fan:"
        '
        'TextBox_external_fan_speed
        '
        Me.TextBox_external_fan_speed.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_external_fan_speed.Location = New System.Drawing.Point(392, 44)
        Me.TextBox_external_fan_speed.Name = "TextBox_external_fan_speed"
        Me.TextBox_external_fan_speed.ReadOnly = True
        Me.TextBox_external_fan_speed.Size = New System.Drawing.Size(42, 23)
        Me.TextBox_external_fan_speed.TabIndex = 2
        Me.TextBox_external_fan_speed.TabStop = False
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label34.Location = New System.Drawing.Point(517, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(126, 14)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Software Version:"
        '
        'TextBox_software_version
        '
        Me.TextBox_software_version.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_software_version.Location = New System.Drawing.Point(646, 44)
        Me.TextBox_software_version.Name = "TextBox_software_version"
        Me.TextBox_software_version.ReadOnly = True
        Me.TextBox_software_version.Size = New System.Drawing.Size(44, 23)
        Me.TextBox_software_version.TabIndex = 1
        Me.TextBox_software_version.TabStop = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label33.Location = New System.Drawing.Point(517, 23)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(126, 14)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Hardware Version:"
        '
        'TextBox_hardware_version
        '
        Me.TextBox_hardware_version.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hardware_version.Location = New System.Drawing.Point(646, 14)
        Me.TextBox_hardware_version.Name = "TextBox_hardware_version"
        Me.TextBox_hardware_version.ReadOnly = True
        Me.TextBox_hardware_version.Size = New System.Drawing.Size(44, 23)
        Me.TextBox_hardware_version.TabIndex = 1
        Me.TextBox_hardware_version.TabStop = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label29.Location = New System.Drawing.Point(292, 22)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(98, 14)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Internal Fan:"
        '
        'TextBox_internal_fan_speed
        '
        Me.TextBox_internal_fan_speed.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_internal_fan_speed.Location = New System.Drawing.Point(392, 14)
        Me.TextBox_internal_fan_speed.Name = "TextBox_internal_fan_speed"
        Me.TextBox_internal_fan_speed.ReadOnly = True
        Me.TextBox_internal_fan_speed.Size = New System.Drawing.Size(42, 23)
        Me.TextBox_internal_fan_speed.TabIndex = 1
        Me.TextBox_internal_fan_speed.TabStop = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label25.Location = New System.Drawing.Point(80, 22)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(105, 14)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Internal Temp:"
        '
        'GroupBox_para_setting
        '
        Me.GroupBox_para_setting.BackColor = System.Drawing.Color.DarkGray
        Me.GroupBox_para_setting.Controls.Add(Me.Button_read)
        Me.GroupBox_para_setting.Controls.Add(Me.Button_set_param)
        Me.GroupBox_para_setting.Controls.Add(Me.GroupBox3)
        Me.GroupBox_para_setting.Controls.Add(Me.GroupBox2)
        Me.GroupBox_para_setting.Controls.Add(Me.Panel5)
        Me.GroupBox_para_setting.Controls.Add(Me.GroupBox1)
        Me.GroupBox_para_setting.Location = New System.Drawing.Point(6, 47)
        Me.GroupBox_para_setting.Name = "GroupBox_para_setting"
        Me.GroupBox_para_setting.Size = New System.Drawing.Size(760, 113)
        Me.GroupBox_para_setting.TabIndex = 2
        Me.GroupBox_para_setting.TabStop = False
        '
        'Button_read
        '
        Me.Button_read.Location = New System.Drawing.Point(694, 68)
        Me.Button_read.Name = "Button_read"
        Me.Button_read.Size = New System.Drawing.Size(59, 35)
        Me.Button_read.TabIndex = 13
        Me.Button_read.Text = "Read"
        Me.Button_read.UseVisualStyleBackColor = True
        '
        'Button_set_param
        '
        Me.Button_set_param.Location = New System.Drawing.Point(694, 24)
        Me.Button_set_param.Name = "Button_set_param"
        Me.Button_set_param.Size = New System.Drawing.Size(59, 35)
        Me.Button_set_param.TabIndex = 12
        Me.Button_set_param.Text = "Set"
        Me.Button_set_param.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox_fan_work_interval)
        Me.GroupBox3.Controls.Add(Me.TextBox_fan_work_time)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.Label23)
        Me.GroupBox3.Controls.Add(Me.Label24)
        Me.GroupBox3.Location = New System.Drawing.Point(535, 13)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(155, 94)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Exhausting Fan Setting"
        '
        'TextBox_fan_work_interval
        '
        Me.TextBox_fan_work_interval.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_fan_work_interval.Location = New System.Drawing.Point(80, 61)
        Me.TextBox_fan_work_interval.Name = "TextBox_fan_work_interval"
        Me.TextBox_fan_work_interval.Size = New System.Drawing.Size(31, 23)
        Me.TextBox_fan_work_interval.TabIndex = 11
        '
        'TextBox_fan_work_time
        '
        Me.TextBox_fan_work_time.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_fan_work_time.Location = New System.Drawing.Point(80, 25)
        Me.TextBox_fan_work_time.Name = "TextBox_fan_work_time"
        Me.TextBox_fan_work_time.Size = New System.Drawing.Size(31, 23)
        Me.TextBox_fan_work_time.TabIndex = 10
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label22.Location = New System.Drawing.Point(6, 68)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 14)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Interval:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 33)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(70, 14)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Duration:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label23.Location = New System.Drawing.Point(114, 32)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(28, 14)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "min"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label24.Location = New System.Drawing.Point(114, 68)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 14)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "hour"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBox_low_temp_limit)
        Me.GroupBox2.Controls.Add(Me.TextBox_high_temp_limit)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Location = New System.Drawing.Point(384, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(146, 94)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Alarm Temp Setting"
        '
        'TextBox_low_temp_limit
        '
        Me.TextBox_low_temp_limit.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_low_temp_limit.Location = New System.Drawing.Point(89, 64)
        Me.TextBox_low_temp_limit.Name = "TextBox_low_temp_limit"
        Me.TextBox_low_temp_limit.Size = New System.Drawing.Size(45, 23)
        Me.TextBox_low_temp_limit.TabIndex = 9
        '
        'TextBox_high_temp_limit
        '
        Me.TextBox_high_temp_limit.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_high_temp_limit.Location = New System.Drawing.Point(89, 26)
        Me.TextBox_high_temp_limit.Name = "TextBox_high_temp_limit"
        Me.TextBox_high_temp_limit.Size = New System.Drawing.Size(45, 23)
        Me.TextBox_high_temp_limit.TabIndex = 8
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label19.Location = New System.Drawing.Point(9, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 14)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "High-Temp:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 69)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 14)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Low-Temp:"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel5.Controls.Add(Me.Label100)
        Me.Panel5.Controls.Add(Me.Label49)
        Me.Panel5.Controls.Add(Me.Label50)
        Me.Panel5.Controls.Add(Me.Label48)
        Me.Panel5.Controls.Add(Me.Label101)
        Me.Panel5.Controls.Add(Me.Label99)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel5.Location = New System.Drawing.Point(6, 10)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(56, 103)
        Me.Panel5.TabIndex = 4
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label100.ForeColor = System.Drawing.Color.Black
        Me.Label100.Location = New System.Drawing.Point(11, 72)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(35, 16)
        Me.Label100.TabIndex = 0
        Me.Label100.Text = "s n"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.Location = New System.Drawing.Point(11, 29)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(35, 16)
        Me.Label49.TabIndex = 0
        Me.Label49.Text = "r t"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.Location = New System.Drawing.Point(11, 42)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(35, 16)
        Me.Label50.TabIndex = 0
        Me.Label50.Text = "a t"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(10, 15)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(35, 16)
        Me.Label48.TabIndex = 0
        Me.Label48.Text = "a e"
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label101.ForeColor = System.Drawing.Color.Black
        Me.Label101.Location = New System.Drawing.Point(11, 85)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(35, 16)
        Me.Label101.TabIndex = 0
        Me.Label101.Text = "  g"
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label99.ForeColor = System.Drawing.Color.Black
        Me.Label99.Location = New System.Drawing.Point(11, 58)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(35, 16)
        Me.Label99.TabIndex = 0
        Me.Label99.Text = "m i"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("新宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(10, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "P S"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.DarkGray
        Me.GroupBox1.Controls.Add(Me.TextBox_heat_sensitivity)
        Me.GroupBox1.Controls.Add(Me.TextBox_heat_temperature)
        Me.GroupBox1.Controls.Add(Me.TextBox_freeze_sensitivity)
        Me.GroupBox1.Controls.Add(Me.TextBox_freeze_temperature)
        Me.GroupBox1.Controls.Add(Me.RadioButton_freeze)
        Me.GroupBox1.Controls.Add(Me.RadioButton_pid)
        Me.GroupBox1.Controls.Add(Me.RadioButton_heatandcool)
        Me.GroupBox1.Controls.Add(Me.RadioButton_heat)
        Me.GroupBox1.Controls.Add(Me.Label_heat_temp)
        Me.GroupBox1.Controls.Add(Me.Label_cool_temp)
        Me.GroupBox1.Controls.Add(Me.Label_heat_sensitivity)
        Me.GroupBox1.Controls.Add(Me.Label_cool_sensitivity)
        Me.GroupBox1.Location = New System.Drawing.Point(65, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(313, 96)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Working Mode"
        '
        'TextBox_heat_sensitivity
        '
        Me.TextBox_heat_sensitivity.Enabled = False
        Me.TextBox_heat_sensitivity.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_heat_sensitivity.Location = New System.Drawing.Point(262, 67)
        Me.TextBox_heat_sensitivity.Name = "TextBox_heat_sensitivity"
        Me.TextBox_heat_sensitivity.Size = New System.Drawing.Size(39, 23)
        Me.TextBox_heat_sensitivity.TabIndex = 7
        '
        'TextBox_heat_temperature
        '
        Me.TextBox_heat_temperature.Enabled = False
        Me.TextBox_heat_temperature.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_heat_temperature.Location = New System.Drawing.Point(262, 35)
        Me.TextBox_heat_temperature.Name = "TextBox_heat_temperature"
        Me.TextBox_heat_temperature.Size = New System.Drawing.Size(39, 23)
        Me.TextBox_heat_temperature.TabIndex = 6
        '
        'TextBox_freeze_sensitivity
        '
        Me.TextBox_freeze_sensitivity.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_freeze_sensitivity.Location = New System.Drawing.Point(111, 67)
        Me.TextBox_freeze_sensitivity.Name = "TextBox_freeze_sensitivity"
        Me.TextBox_freeze_sensitivity.Size = New System.Drawing.Size(39, 23)
        Me.TextBox_freeze_sensitivity.TabIndex = 5
        '
        'TextBox_freeze_temperature
        '
        Me.TextBox_freeze_temperature.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_freeze_temperature.Location = New System.Drawing.Point(111, 34)
        Me.TextBox_freeze_temperature.Name = "TextBox_freeze_temperature"
        Me.TextBox_freeze_temperature.Size = New System.Drawing.Size(39, 23)
        Me.TextBox_freeze_temperature.TabIndex = 4
        '
        'RadioButton_freeze
        '
        Me.RadioButton_freeze.AutoSize = True
        Me.RadioButton_freeze.Checked = True
        Me.RadioButton_freeze.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_freeze.Location = New System.Drawing.Point(122, 15)
        Me.RadioButton_freeze.Name = "RadioButton_freeze"
        Me.RadioButton_freeze.Size = New System.Drawing.Size(74, 18)
        Me.RadioButton_freeze.TabIndex = 2
        Me.RadioButton_freeze.TabStop = True
        Me.RadioButton_freeze.Text = "Cooling"
        Me.RadioButton_freeze.UseVisualStyleBackColor = True
        '
        'RadioButton_pid
        '
        Me.RadioButton_pid.AutoSize = True
        Me.RadioButton_pid.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_pid.Location = New System.Drawing.Point(265, 16)
        Me.RadioButton_pid.Name = "RadioButton_pid"
        Me.RadioButton_pid.Size = New System.Drawing.Size(46, 18)
        Me.RadioButton_pid.TabIndex = 3
        Me.RadioButton_pid.TabStop = True
        Me.RadioButton_pid.Text = "PID"
        Me.RadioButton_pid.UseVisualStyleBackColor = True
        '
        'RadioButton_heatandcool
        '
        Me.RadioButton_heatandcool.AutoSize = True
        Me.RadioButton_heatandcool.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_heatandcool.Location = New System.Drawing.Point(4, 15)
        Me.RadioButton_heatandcool.Name = "RadioButton_heatandcool"
        Me.RadioButton_heatandcool.Size = New System.Drawing.Size(116, 18)
        Me.RadioButton_heatandcool.TabIndex = 3
        Me.RadioButton_heatandcool.TabStop = True
        Me.RadioButton_heatandcool.Text = "Bidirectional"
        Me.RadioButton_heatandcool.UseVisualStyleBackColor = True
        '
        'RadioButton_heat
        '
        Me.RadioButton_heat.AutoSize = True
        Me.RadioButton_heat.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RadioButton_heat.Location = New System.Drawing.Point(195, 15)
        Me.RadioButton_heat.Name = "RadioButton_heat"
        Me.RadioButton_heat.Size = New System.Drawing.Size(74, 18)
        Me.RadioButton_heat.TabIndex = 3
        Me.RadioButton_heat.TabStop = True
        Me.RadioButton_heat.Text = "Heating"
        Me.RadioButton_heat.UseVisualStyleBackColor = True
        '
        'Label_heat_temp
        '
        Me.Label_heat_temp.AutoSize = True
        Me.Label_heat_temp.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_heat_temp.Location = New System.Drawing.Point(162, 41)
        Me.Label_heat_temp.Name = "Label_heat_temp"
        Me.Label_heat_temp.Size = New System.Drawing.Size(95, 12)
        Me.Label_heat_temp.TabIndex = 0
        Me.Label_heat_temp.Text = "Temperature(H):"
        '
        'Label_cool_temp
        '
        Me.Label_cool_temp.AutoSize = True
        Me.Label_cool_temp.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_cool_temp.Location = New System.Drawing.Point(8, 40)
        Me.Label_cool_temp.Name = "Label_cool_temp"
        Me.Label_cool_temp.Size = New System.Drawing.Size(95, 12)
        Me.Label_cool_temp.TabIndex = 0
        Me.Label_cool_temp.Text = "Temperature(C):"
        '
        'Label_heat_sensitivity
        '
        Me.Label_heat_sensitivity.AutoSize = True
        Me.Label_heat_sensitivity.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_heat_sensitivity.Location = New System.Drawing.Point(161, 73)
        Me.Label_heat_sensitivity.Name = "Label_heat_sensitivity"
        Me.Label_heat_sensitivity.Size = New System.Drawing.Size(101, 12)
        Me.Label_heat_sensitivity.TabIndex = 0
        Me.Label_heat_sensitivity.Text = "Sensitivity(Sh):"
        '
        'Label_cool_sensitivity
        '
        Me.Label_cool_sensitivity.AutoSize = True
        Me.Label_cool_sensitivity.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_cool_sensitivity.Location = New System.Drawing.Point(7, 72)
        Me.Label_cool_sensitivity.Name = "Label_cool_sensitivity"
        Me.Label_cool_sensitivity.Size = New System.Drawing.Size(101, 12)
        Me.Label_cool_sensitivity.TabIndex = 0
        Me.Label_cool_sensitivity.Text = "Sensitivity(Sc):"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.Panel13)
        Me.TabPage2.Controls.Add(Me.Panel4)
        Me.TabPage2.Controls.Add(Me.Chart_temp)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(772, 388)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Data Curve"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.Panel_curve_now)
        Me.Panel13.Controls.Add(Me.Button_history_nor)
        Me.Panel13.Controls.Add(Me.Label_history_now)
        Me.Panel13.Controls.Add(Me.Label73)
        Me.Panel13.Location = New System.Drawing.Point(-1, 0)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(88, 262)
        Me.Panel13.TabIndex = 13
        '
        'Panel_curve_now
        '
        Me.Panel_curve_now.Controls.Add(Me.Panel_curve_history)
        Me.Panel_curve_now.Controls.Add(Me.TrackBar_scan_interval)
        Me.Panel_curve_now.Controls.Add(Me.Label_scan_interval)
        Me.Panel_curve_now.Controls.Add(Me.Label52)
        Me.Panel_curve_now.Controls.Add(Me.Label3)
        Me.Panel_curve_now.Controls.Add(Me.Label_temp_interval)
        Me.Panel_curve_now.Controls.Add(Me.Label51)
        Me.Panel_curve_now.Controls.Add(Me.Label44)
        Me.Panel_curve_now.Controls.Add(Me.TrackBar_temp)
        Me.Panel_curve_now.Controls.Add(Me.Label59)
        Me.Panel_curve_now.Location = New System.Drawing.Point(-2, 0)
        Me.Panel_curve_now.Name = "Panel_curve_now"
        Me.Panel_curve_now.Size = New System.Drawing.Size(92, 199)
        Me.Panel_curve_now.TabIndex = 3
        '
        'Panel_curve_history
        '
        Me.Panel_curve_history.Controls.Add(Me.TextBox_curve_low_limit)
        Me.Panel_curve_history.Controls.Add(Me.Button_refresh_curve)
        Me.Panel_curve_history.Controls.Add(Me.TextBox_curve_high_limit)
        Me.Panel_curve_history.Controls.Add(Me.TextBox_minute_to)
        Me.Panel_curve_history.Controls.Add(Me.TextBox_minute_from)
        Me.Panel_curve_history.Controls.Add(Me.TextBox_hour_to)
        Me.Panel_curve_history.Controls.Add(Me.DateTimePicker_to)
        Me.Panel_curve_history.Controls.Add(Me.TextBox_hour_from)
        Me.Panel_curve_history.Controls.Add(Me.DateTimePicker_from)
        Me.Panel_curve_history.Controls.Add(Me.Label77)
        Me.Panel_curve_history.Controls.Add(Me.Label80)
        Me.Panel_curve_history.Controls.Add(Me.Label79)
        Me.Panel_curve_history.Controls.Add(Me.Label81)
        Me.Panel_curve_history.Controls.Add(Me.Label78)
        Me.Panel_curve_history.Controls.Add(Me.Label85)
        Me.Panel_curve_history.Controls.Add(Me.Label86)
        Me.Panel_curve_history.Controls.Add(Me.Label84)
        Me.Panel_curve_history.Location = New System.Drawing.Point(0, 0)
        Me.Panel_curve_history.Name = "Panel_curve_history"
        Me.Panel_curve_history.Size = New System.Drawing.Size(92, 199)
        Me.Panel_curve_history.TabIndex = 3
        Me.Panel_curve_history.Visible = False
        '
        'TextBox_curve_low_limit
        '
        Me.TextBox_curve_low_limit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_curve_low_limit.Location = New System.Drawing.Point(40, 147)
        Me.TextBox_curve_low_limit.Name = "TextBox_curve_low_limit"
        Me.TextBox_curve_low_limit.Size = New System.Drawing.Size(28, 21)
        Me.TextBox_curve_low_limit.TabIndex = 59
        Me.TextBox_curve_low_limit.Text = "00"
        '
        'Button_refresh_curve
        '
        Me.Button_refresh_curve.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_refresh_curve.Location = New System.Drawing.Point(3, 173)
        Me.Button_refresh_curve.Name = "Button_refresh_curve"
        Me.Button_refresh_curve.Size = New System.Drawing.Size(86, 23)
        Me.Button_refresh_curve.TabIndex = 13
        Me.Button_refresh_curve.Text = "Refresh"
        Me.Button_refresh_curve.UseVisualStyleBackColor = True
        '
        'TextBox_curve_high_limit
        '
        Me.TextBox_curve_high_limit.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_curve_high_limit.Location = New System.Drawing.Point(40, 124)
        Me.TextBox_curve_high_limit.Name = "TextBox_curve_high_limit"
        Me.TextBox_curve_high_limit.Size = New System.Drawing.Size(28, 21)
        Me.TextBox_curve_high_limit.TabIndex = 59
        Me.TextBox_curve_high_limit.Text = "00"
        '
        'TextBox_minute_to
        '
        Me.TextBox_minute_to.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_to.Location = New System.Drawing.Point(50, 100)
        Me.TextBox_minute_to.Name = "TextBox_minute_to"
        Me.TextBox_minute_to.Size = New System.Drawing.Size(28, 21)
        Me.TextBox_minute_to.TabIndex = 59
        Me.TextBox_minute_to.Text = "00"
        '
        'TextBox_minute_from
        '
        Me.TextBox_minute_from.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_minute_from.Location = New System.Drawing.Point(50, 39)
        Me.TextBox_minute_from.Name = "TextBox_minute_from"
        Me.TextBox_minute_from.Size = New System.Drawing.Size(28, 21)
        Me.TextBox_minute_from.TabIndex = 59
        Me.TextBox_minute_from.Text = "00"
        '
        'TextBox_hour_to
        '
        Me.TextBox_hour_to.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_to.Location = New System.Drawing.Point(9, 100)
        Me.TextBox_hour_to.Name = "TextBox_hour_to"
        Me.TextBox_hour_to.Size = New System.Drawing.Size(28, 21)
        Me.TextBox_hour_to.TabIndex = 60
        Me.TextBox_hour_to.Text = "00"
        '
        'DateTimePicker_to
        '
        Me.DateTimePicker_to.CalendarFont = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_to.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_to.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_to.Location = New System.Drawing.Point(6, 76)
        Me.DateTimePicker_to.Name = "DateTimePicker_to"
        Me.DateTimePicker_to.Size = New System.Drawing.Size(82, 21)
        Me.DateTimePicker_to.TabIndex = 58
        '
        'TextBox_hour_from
        '
        Me.TextBox_hour_from.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TextBox_hour_from.Location = New System.Drawing.Point(9, 39)
        Me.TextBox_hour_from.Name = "TextBox_hour_from"
        Me.TextBox_hour_from.Size = New System.Drawing.Size(28, 21)
        Me.TextBox_hour_from.TabIndex = 60
        Me.TextBox_hour_from.Text = "00"
        '
        'DateTimePicker_from
        '
        Me.DateTimePicker_from.CalendarFont = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_from.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DateTimePicker_from.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker_from.Location = New System.Drawing.Point(5, 15)
        Me.DateTimePicker_from.Name = "DateTimePicker_from"
        Me.DateTimePicker_from.Size = New System.Drawing.Size(83, 21)
        Me.DateTimePicker_from.TabIndex = 58
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label77.ForeColor = System.Drawing.Color.Navy
        Me.Label77.Location = New System.Drawing.Point(4, 2)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(41, 10)
        Me.Label77.TabIndex = 0
        Me.Label77.Text = "Start:"
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label80.ForeColor = System.Drawing.Color.Navy
        Me.Label80.Location = New System.Drawing.Point(4, 62)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(59, 10)
        Me.Label80.TabIndex = 0
        Me.Label80.Text = "Terminal:"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label79.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label79.Location = New System.Drawing.Point(3, 153)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(35, 12)
        Me.Label79.TabIndex = 0
        Me.Label79.Text = "Lower"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label81.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label81.Location = New System.Drawing.Point(3, 130)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(35, 12)
        Me.Label81.TabIndex = 0
        Me.Label81.Text = "Upper"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label78.ForeColor = System.Drawing.Color.Navy
        Me.Label78.Location = New System.Drawing.Point(70, 155)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(16, 10)
        Me.Label78.TabIndex = 0
        Me.Label78.Text = "℃"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Location = New System.Drawing.Point(37, 100)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(24, 16)
        Me.Label85.TabIndex = 0
        Me.Label85.Text = "："
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label86.ForeColor = System.Drawing.Color.Navy
        Me.Label86.Location = New System.Drawing.Point(70, 132)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(16, 10)
        Me.Label86.TabIndex = 0
        Me.Label86.Text = "℃"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label84.ForeColor = System.Drawing.Color.Black
        Me.Label84.Location = New System.Drawing.Point(37, 39)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(24, 16)
        Me.Label84.TabIndex = 0
        Me.Label84.Text = "："
        '
        'TrackBar_scan_interval
        '
        Me.TrackBar_scan_interval.AutoSize = False
        Me.TrackBar_scan_interval.LargeChange = 1
        Me.TrackBar_scan_interval.Location = New System.Drawing.Point(14, 21)
        Me.TrackBar_scan_interval.Margin = New System.Windows.Forms.Padding(0)
        Me.TrackBar_scan_interval.Name = "TrackBar_scan_interval"
        Me.TrackBar_scan_interval.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_scan_interval.Size = New System.Drawing.Size(34, 138)
        Me.TrackBar_scan_interval.TabIndex = 11
        Me.TrackBar_scan_interval.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar_scan_interval.Value = 2
        '
        'Label_scan_interval
        '
        Me.Label_scan_interval.AutoSize = True
        Me.Label_scan_interval.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_scan_interval.ForeColor = System.Drawing.Color.Navy
        Me.Label_scan_interval.Location = New System.Drawing.Point(9, 8)
        Me.Label_scan_interval.Name = "Label_scan_interval"
        Me.Label_scan_interval.Size = New System.Drawing.Size(29, 10)
        Me.Label_scan_interval.TabIndex = 0
        Me.Label_scan_interval.Text = "1min"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label52.Location = New System.Drawing.Point(56, 157)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(15, 14)
        Me.Label52.TabIndex = 0
        Me.Label52.Text = "Y"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(18, 178)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "XY adjust"
        '
        'Label_temp_interval
        '
        Me.Label_temp_interval.AutoSize = True
        Me.Label_temp_interval.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_temp_interval.ForeColor = System.Drawing.Color.Navy
        Me.Label_temp_interval.Location = New System.Drawing.Point(47, 8)
        Me.Label_temp_interval.Name = "Label_temp_interval"
        Me.Label_temp_interval.Size = New System.Drawing.Size(17, 10)
        Me.Label_temp_interval.TabIndex = 0
        Me.Label_temp_interval.Text = "10"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label51.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label51.Location = New System.Drawing.Point(17, 157)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(15, 14)
        Me.Label51.TabIndex = 0
        Me.Label51.Text = "X"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("宋体", 7.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label44.ForeColor = System.Drawing.Color.Navy
        Me.Label44.Location = New System.Drawing.Point(63, 8)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(16, 10)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "℃"
        '
        'TrackBar_temp
        '
        Me.TrackBar_temp.AutoSize = False
        Me.TrackBar_temp.LargeChange = 1
        Me.TrackBar_temp.Location = New System.Drawing.Point(52, 21)
        Me.TrackBar_temp.Maximum = 5
        Me.TrackBar_temp.Minimum = 1
        Me.TrackBar_temp.Name = "TrackBar_temp"
        Me.TrackBar_temp.Orientation = System.Windows.Forms.Orientation.Vertical
        Me.TrackBar_temp.Size = New System.Drawing.Size(25, 138)
        Me.TrackBar_temp.TabIndex = 12
        Me.TrackBar_temp.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar_temp.Value = 4
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label59.ForeColor = System.Drawing.Color.Black
        Me.Label59.Location = New System.Drawing.Point(37, 155)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(25, 16)
        Me.Label59.TabIndex = 0
        Me.Label59.Text = "："
        '
        'Button_history_nor
        '
        Me.Button_history_nor.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Button_history_nor.Location = New System.Drawing.Point(7, 231)
        Me.Button_history_nor.Name = "Button_history_nor"
        Me.Button_history_nor.Size = New System.Drawing.Size(76, 23)
        Me.Button_history_nor.TabIndex = 13
        Me.Button_history_nor.Text = "History"
        Me.Button_history_nor.UseVisualStyleBackColor = True
        '
        'Label_history_now
        '
        Me.Label_history_now.AutoSize = True
        Me.Label_history_now.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label_history_now.ForeColor = System.Drawing.Color.Black
        Me.Label_history_now.Location = New System.Drawing.Point(7, 208)
        Me.Label_history_now.Name = "Label_history_now"
        Me.Label_history_now.Size = New System.Drawing.Size(55, 14)
        Me.Label_history_now.TabIndex = 0
        Me.Label_history_now.Text = "Check:"
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label73.ForeColor = System.Drawing.Color.Navy
        Me.Label73.Location = New System.Drawing.Point(-1, 190)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(95, 14)
        Me.Label73.TabIndex = 0
        Me.Label73.Text = "..........."
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Panel_text_history)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel_history)
        Me.Panel4.Controls.Add(Me.Panel_history)
        Me.Panel4.Controls.Add(Me.TableLayoutPanel_dev)
        Me.Panel4.Controls.Add(Me.Panel_text_now)
        Me.Panel4.Controls.Add(Me.Panel_dev)
        Me.Panel4.Controls.Add(Me.CheckBox_choose_allnot)
        Me.Panel4.Controls.Add(Me.CheckBox_choose_all)
        Me.Panel4.Location = New System.Drawing.Point(-4, 262)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(780, 130)
        Me.Panel4.TabIndex = 10
        '
        'Panel_text_history
        '
        Me.Panel_text_history.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_text_history.Controls.Add(Me.Label5)
        Me.Panel_text_history.Controls.Add(Me.Label4)
        Me.Panel_text_history.Controls.Add(Me.Label93)
        Me.Panel_text_history.Controls.Add(Me.Label92)
        Me.Panel_text_history.Controls.Add(Me.Label91)
        Me.Panel_text_history.Controls.Add(Me.Label90)
        Me.Panel_text_history.Controls.Add(Me.Label88)
        Me.Panel_text_history.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel_text_history.Location = New System.Drawing.Point(6, 1)
        Me.Panel_text_history.Name = "Panel_text_history"
        Me.Panel_text_history.Size = New System.Drawing.Size(42, 121)
        Me.Panel_text_history.TabIndex = 4
        Me.Panel_text_history.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(2, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "y"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(2, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "r e"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Black
        Me.Label93.Location = New System.Drawing.Point(2, 65)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(35, 16)
        Me.Label93.TabIndex = 0
        Me.Label93.Text = "o c"
        '
        'Label92
        '
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.Location = New System.Drawing.Point(2, 51)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(35, 16)
        Me.Label92.TabIndex = 0
        Me.Label92.Text = "t i"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.Location = New System.Drawing.Point(2, 36)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(35, 16)
        Me.Label91.TabIndex = 0
        Me.Label91.Text = "s v"
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Location = New System.Drawing.Point(2, 22)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(35, 16)
        Me.Label90.TabIndex = 0
        Me.Label90.Text = "i e"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Location = New System.Drawing.Point(2, 6)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(35, 16)
        Me.Label88.TabIndex = 0
        Me.Label88.Text = "H D"
        '
        'TableLayoutPanel_history
        '
        Me.TableLayoutPanel_history.AutoScroll = True
        Me.TableLayoutPanel_history.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel_history.ColumnCount = 2
        Me.TableLayoutPanel_history.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_history.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_history.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.TableLayoutPanel_history.Location = New System.Drawing.Point(90, 1)
        Me.TableLayoutPanel_history.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_history.Name = "TableLayoutPanel_history"
        Me.TableLayoutPanel_history.RowCount = 3
        Me.TableLayoutPanel_history.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_history.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_history.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_history.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_history.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.TableLayoutPanel_history.Size = New System.Drawing.Size(685, 125)
        Me.TableLayoutPanel_history.TabIndex = 9
        Me.TableLayoutPanel_history.Visible = False
        '
        'Panel_history
        '
        Me.Panel_history.Controls.Add(Me.Label82)
        Me.Panel_history.Controls.Add(Me.Label87)
        Me.Panel_history.Controls.Add(Me.Label89)
        Me.Panel_history.Location = New System.Drawing.Point(49, 2)
        Me.Panel_history.Name = "Panel_history"
        Me.Panel_history.Size = New System.Drawing.Size(39, 114)
        Me.Panel_history.TabIndex = 3
        Me.Panel_history.Visible = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label82.Location = New System.Drawing.Point(3, 10)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(29, 12)
        Me.Label82.TabIndex = 10
        Me.Label82.Text = "Dev:"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label87.Location = New System.Drawing.Point(3, 49)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(35, 12)
        Me.Label87.TabIndex = 10
        Me.Label87.Text = "Color"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label89.Location = New System.Drawing.Point(3, 88)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(35, 12)
        Me.Label89.TabIndex = 10
        Me.Label89.Text = "Check"
        '
        'TableLayoutPanel_dev
        '
        Me.TableLayoutPanel_dev.AutoScroll = True
        Me.TableLayoutPanel_dev.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TableLayoutPanel_dev.ColumnCount = 2
        Me.TableLayoutPanel_dev.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_dev.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_dev.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.AddColumns
        Me.TableLayoutPanel_dev.Location = New System.Drawing.Point(90, 1)
        Me.TableLayoutPanel_dev.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel_dev.Name = "TableLayoutPanel_dev"
        Me.TableLayoutPanel_dev.RowCount = 5
        Me.TableLayoutPanel_dev.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_dev.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_dev.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_dev.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 19.5!))
        Me.TableLayoutPanel_dev.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 22.0!))
        Me.TableLayoutPanel_dev.Size = New System.Drawing.Size(713, 124)
        Me.TableLayoutPanel_dev.TabIndex = 9
        '
        'Panel_text_now
        '
        Me.Panel_text_now.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_text_now.Controls.Add(Me.Label83)
        Me.Panel_text_now.Controls.Add(Me.Label98)
        Me.Panel_text_now.Controls.Add(Me.Label94)
        Me.Panel_text_now.Controls.Add(Me.Label97)
        Me.Panel_text_now.Controls.Add(Me.Label95)
        Me.Panel_text_now.Controls.Add(Me.Label96)
        Me.Panel_text_now.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel_text_now.Location = New System.Drawing.Point(6, 0)
        Me.Panel_text_now.Name = "Panel_text_now"
        Me.Panel_text_now.Size = New System.Drawing.Size(42, 122)
        Me.Panel_text_now.TabIndex = 4
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(3, 13)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(35, 16)
        Me.Label83.TabIndex = 0
        Me.Label83.Text = "D T"
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label98.ForeColor = System.Drawing.Color.Black
        Me.Label98.Location = New System.Drawing.Point(3, 88)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(17, 16)
        Me.Label98.TabIndex = 0
        Me.Label98.Text = "e"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.Location = New System.Drawing.Point(3, 29)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(35, 16)
        Me.Label94.TabIndex = 0
        Me.Label94.Text = "e e"
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(3, 72)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(17, 16)
        Me.Label97.TabIndex = 0
        Me.Label97.Text = "c"
        '
        'Label95
        '
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label95.ForeColor = System.Drawing.Color.Black
        Me.Label95.Location = New System.Drawing.Point(3, 43)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(35, 16)
        Me.Label95.TabIndex = 0
        Me.Label95.Text = "v m"
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label96.ForeColor = System.Drawing.Color.Black
        Me.Label96.Location = New System.Drawing.Point(3, 58)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(35, 16)
        Me.Label96.TabIndex = 0
        Me.Label96.Text = "i p"
        '
        'Panel_dev
        '
        Me.Panel_dev.Controls.Add(Me.Label41)
        Me.Panel_dev.Controls.Add(Me.Label42)
        Me.Panel_dev.Controls.Add(Me.Label43)
        Me.Panel_dev.Controls.Add(Me.Label46)
        Me.Panel_dev.Controls.Add(Me.Label45)
        Me.Panel_dev.Location = New System.Drawing.Point(50, 0)
        Me.Panel_dev.Name = "Panel_dev"
        Me.Panel_dev.Size = New System.Drawing.Size(40, 114)
        Me.Panel_dev.TabIndex = 3
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label41.Location = New System.Drawing.Point(3, 8)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(29, 12)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "Dev:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label42.Location = New System.Drawing.Point(2, 31)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(35, 12)
        Me.Label42.TabIndex = 10
        Me.Label42.Text = "Temp:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label43.Location = New System.Drawing.Point(2, 54)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(35, 12)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Color"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label46.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label46.Location = New System.Drawing.Point(3, 97)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(35, 12)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Alarm"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label45.Location = New System.Drawing.Point(3, 76)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(35, 12)
        Me.Label45.TabIndex = 10
        Me.Label45.Text = "Check"
        '
        'CheckBox_choose_allnot
        '
        Me.CheckBox_choose_allnot.AutoSize = True
        Me.CheckBox_choose_allnot.Location = New System.Drawing.Point(523, 89)
        Me.CheckBox_choose_allnot.Name = "CheckBox_choose_allnot"
        Me.CheckBox_choose_allnot.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox_choose_allnot.TabIndex = 12
        Me.CheckBox_choose_allnot.Text = "全不选"
        Me.CheckBox_choose_allnot.UseVisualStyleBackColor = True
        Me.CheckBox_choose_allnot.Visible = False
        '
        'CheckBox_choose_all
        '
        Me.CheckBox_choose_all.AutoSize = True
        Me.CheckBox_choose_all.Location = New System.Drawing.Point(469, 89)
        Me.CheckBox_choose_all.Name = "CheckBox_choose_all"
        Me.CheckBox_choose_all.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox_choose_all.TabIndex = 12
        Me.CheckBox_choose_all.Text = "全选"
        Me.CheckBox_choose_all.UseVisualStyleBackColor = True
        Me.CheckBox_choose_all.Visible = False
        '
        'Chart_temp
        '
        Me.Chart_temp.BorderlineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX.MajorTickMark.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisX.MinorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
        ChartArea1.BorderWidth = 5
        ChartArea1.Name = "Default"
        Me.Chart_temp.ChartAreas.Add(ChartArea1)
        Me.Chart_temp.Location = New System.Drawing.Point(65, -8)
        Me.Chart_temp.Margin = New System.Windows.Forms.Padding(0)
        Me.Chart_temp.Name = "Chart_temp"
        Series1.ChartArea = "Default"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
        Series1.Name = "Series1"
        Me.Chart_temp.Series.Add(Series1)
        Me.Chart_temp.Size = New System.Drawing.Size(723, 279)
        Me.Chart_temp.TabIndex = 0
        Me.Chart_temp.Text = "Chart1"
        '
        'DataGridView_alarm
        '
        Me.DataGridView_alarm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView_alarm.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column_device, Me.Column_time, Me.Column_alarm})
        Me.DataGridView_alarm.Location = New System.Drawing.Point(86, 43)
        Me.DataGridView_alarm.Name = "DataGridView_alarm"
        Me.DataGridView_alarm.RowTemplate.Height = 23
        Me.DataGridView_alarm.Size = New System.Drawing.Size(683, 165)
        Me.DataGridView_alarm.TabIndex = 10
        Me.DataGridView_alarm.TabStop = False
        '
        'Column_device
        '
        Me.Column_device.HeaderText = "Device"
        Me.Column_device.Name = "Column_device"
        Me.Column_device.ReadOnly = True
        '
        'Column_time
        '
        Me.Column_time.HeaderText = "Time"
        Me.Column_time.Name = "Column_time"
        Me.Column_time.ReadOnly = True
        Me.Column_time.Width = 150
        '
        'Column_alarm
        '
        Me.Column_alarm.HeaderText = "Alarm Event"
        Me.Column_alarm.MinimumWidth = 100
        Me.Column_alarm.Name = "Column_alarm"
        Me.Column_alarm.ReadOnly = True
        Me.Column_alarm.Width = 390
        '
        'ComboBox_choose_alarm_dev
        '
        Me.ComboBox_choose_alarm_dev.FormattingEnabled = True
        Me.ComboBox_choose_alarm_dev.Items.AddRange(New Object() {"All"})
        Me.ComboBox_choose_alarm_dev.Location = New System.Drawing.Point(87, 17)
        Me.ComboBox_choose_alarm_dev.Name = "ComboBox_choose_alarm_dev"
        Me.ComboBox_choose_alarm_dev.Size = New System.Drawing.Size(121, 20)
        Me.ComboBox_choose_alarm_dev.TabIndex = 9
        Me.ComboBox_choose_alarm_dev.TabStop = False
        Me.ComboBox_choose_alarm_dev.Text = "All"
        '
        'Timer_get_data
        '
        Me.Timer_get_data.Enabled = True
        Me.Timer_get_data.Interval = 1000
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox4.Controls.Add(Me.Panel11)
        Me.GroupBox4.Controls.Add(Me.DataGridView_alarm)
        Me.GroupBox4.Controls.Add(Me.ComboBox_choose_alarm_dev)
        Me.GroupBox4.Location = New System.Drawing.Point(217, 491)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(779, 214)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel11.Controls.Add(Me.Label74)
        Me.Panel11.Controls.Add(Me.Label75)
        Me.Panel11.Controls.Add(Me.Label76)
        Me.Panel11.ForeColor = System.Drawing.SystemColors.Control
        Me.Panel11.Location = New System.Drawing.Point(7, 66)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(74, 119)
        Me.Panel11.TabIndex = 4
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label74.ForeColor = System.Drawing.Color.Black
        Me.Label74.Location = New System.Drawing.Point(6, 73)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(64, 19)
        Me.Label74.TabIndex = 0
        Me.Label74.Text = "Event"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(6, 40)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(64, 19)
        Me.Label75.TabIndex = 0
        Me.Label75.Text = "Alarm"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("宋体", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Location = New System.Drawing.Point(1, 6)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(75, 19)
        Me.Label76.TabIndex = 0
        Me.Label76.Text = "Device"
        '
        'Timer_simulate
        '
        Me.Timer_simulate.Enabled = True
        Me.Timer_simulate.Interval = 7610
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ToolStrip1.GripMargin = New System.Windows.Forms.Padding(5, 2, 5, 2)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton_connect, Me.ToolStripButton_setting, Me.ToolStripSeparator1, Me.ToolStripButton_write_addr, Me.ToolStripButton_add, Me.ToolStripButton_edit, Me.ToolStripButton_del, Me.ToolStripSeparator2, Me.ToolStripButton_user, Me.ToolStripButton_switch, Me.ToolStripSeparator3, Me.ToolStripButton_alarm, Me.ToolStripButton_history_data, Me.ToolStripButton_history_curve, Me.ToolStripSeparator4, Me.ToolStripButton_scan_time, Me.ToolStripButton_scan_speed, Me.ToolStripButton_curve_display, Me.ToolStripButton_print, Me.ToolStripButton_exit})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1008, 53)
        Me.ToolStrip1.TabIndex = 13
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton_connect
        '
        Me.ToolStripButton_connect.Image = My.Resources.Resources.connect
        Me.ToolStripButton_connect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_connect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_connect.Margin = New System.Windows.Forms.Padding(3, 1, 3, 2)
        Me.ToolStripButton_connect.Name = "ToolStripButton_connect"
        Me.ToolStripButton_connect.Size = New System.Drawing.Size(60, 50)
        Me.ToolStripButton_connect.Text = "Connect"
        Me.ToolStripButton_connect.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_connect.ToolTipText = "Connect"
        '
        'ToolStripButton_setting
        '
        Me.ToolStripButton_setting.Image = My.Resources.Resources.com_setting
        Me.ToolStripButton_setting.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_setting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_setting.Margin = New System.Windows.Forms.Padding(2, 1, 3, 2)
        Me.ToolStripButton_setting.Name = "ToolStripButton_setting"
        Me.ToolStripButton_setting.Size = New System.Drawing.Size(53, 50)
        Me.ToolStripButton_setting.Text = "Series"
        Me.ToolStripButton_setting.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 53)
        '
        'ToolStripButton_write_addr
        '
        Me.ToolStripButton_write_addr.Image = My.Resources.Resources.write
        Me.ToolStripButton_write_addr.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_write_addr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_write_addr.Name = "ToolStripButton_write_addr"
        Me.ToolStripButton_write_addr.Size = New System.Drawing.Size(60, 50)
        Me.ToolStripButton_write_addr.Text = "Address"
        Me.ToolStripButton_write_addr.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_add
        '
        Me.ToolStripButton_add.Image = My.Resources.Resources._new1
        Me.ToolStripButton_add.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_add.Margin = New System.Windows.Forms.Padding(0, 1, 3, 2)
        Me.ToolStripButton_add.Name = "ToolStripButton_add"
        Me.ToolStripButton_add.Size = New System.Drawing.Size(36, 50)
        Me.ToolStripButton_add.Text = "Add"
        Me.ToolStripButton_add.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_edit
        '
        Me.ToolStripButton_edit.Image = My.Resources.Resources.edit
        Me.ToolStripButton_edit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_edit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_edit.Name = "ToolStripButton_edit"
        Me.ToolStripButton_edit.Size = New System.Drawing.Size(39, 50)
        Me.ToolStripButton_edit.Text = "Edit"
        Me.ToolStripButton_edit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_del
        '
        Me.ToolStripButton_del.Image = My.Resources.Resources.del
        Me.ToolStripButton_del.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_del.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_del.Name = "ToolStripButton_del"
        Me.ToolStripButton_del.Size = New System.Drawing.Size(53, 50)
        Me.ToolStripButton_del.Text = "Delete"
        Me.ToolStripButton_del.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 53)
        '
        'ToolStripButton_user
        '
        Me.ToolStripButton_user.Image = My.Resources.Resources.user
        Me.ToolStripButton_user.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_user.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_user.Name = "ToolStripButton_user"
        Me.ToolStripButton_user.Size = New System.Drawing.Size(46, 50)
        Me.ToolStripButton_user.Text = "Users"
        Me.ToolStripButton_user.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_switch
        '
        Me.ToolStripButton_switch.Image = My.Resources.Resources.switch
        Me.ToolStripButton_switch.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_switch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_switch.Name = "ToolStripButton_switch"
        Me.ToolStripButton_switch.Size = New System.Drawing.Size(53, 50)
        Me.ToolStripButton_switch.Text = "Switch"
        Me.ToolStripButton_switch.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 53)
        '
        'ToolStripButton_alarm
        '
        Me.ToolStripButton_alarm.Image = My.Resources.Resources.alarm
        Me.ToolStripButton_alarm.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_alarm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_alarm.Name = "ToolStripButton_alarm"
        Me.ToolStripButton_alarm.Size = New System.Drawing.Size(46, 50)
        Me.ToolStripButton_alarm.Text = "Alarm"
        Me.ToolStripButton_alarm.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_history_data
        '
        Me.ToolStripButton_history_data.Image = My.Resources.Resources.history_data
        Me.ToolStripButton_history_data.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_history_data.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_history_data.Name = "ToolStripButton_history_data"
        Me.ToolStripButton_history_data.Size = New System.Drawing.Size(39, 50)
        Me.ToolStripButton_history_data.Text = "Data"
        Me.ToolStripButton_history_data.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_history_curve
        '
        Me.ToolStripButton_history_curve.Image = My.Resources.Resources.history_curve
        Me.ToolStripButton_history_curve.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_history_curve.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_history_curve.Name = "ToolStripButton_history_curve"
        Me.ToolStripButton_history_curve.Size = New System.Drawing.Size(46, 50)
        Me.ToolStripButton_history_curve.Text = "Curve"
        Me.ToolStripButton_history_curve.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_history_curve.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 53)
        '
        'ToolStripButton_scan_time
        '
        Me.ToolStripButton_scan_time.Image = My.Resources.Resources.scan_time
        Me.ToolStripButton_scan_time.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_scan_time.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_scan_time.Name = "ToolStripButton_scan_time"
        Me.ToolStripButton_scan_time.Size = New System.Drawing.Size(74, 50)
        Me.ToolStripButton_scan_time.Text = "Scan Time"
        Me.ToolStripButton_scan_time.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_scan_time.Visible = False
        '
        'ToolStripButton_scan_speed
        '
        Me.ToolStripButton_scan_speed.Image = My.Resources.Resources.scan_speed
        Me.ToolStripButton_scan_speed.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_scan_speed.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_scan_speed.Name = "ToolStripButton_scan_speed"
        Me.ToolStripButton_scan_speed.Size = New System.Drawing.Size(81, 50)
        Me.ToolStripButton_scan_speed.Text = "Scan Speed"
        Me.ToolStripButton_scan_speed.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton_curve_display
        '
        Me.ToolStripButton_curve_display.Image = My.Resources.Resources.display
        Me.ToolStripButton_curve_display.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_curve_display.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_curve_display.Name = "ToolStripButton_curve_display"
        Me.ToolStripButton_curve_display.Size = New System.Drawing.Size(102, 50)
        Me.ToolStripButton_curve_display.Text = "Curve Setting"
        Me.ToolStripButton_curve_display.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_curve_display.Visible = False
        '
        'ToolStripButton_print
        '
        Me.ToolStripButton_print.Image = My.Resources.Resources.print
        Me.ToolStripButton_print.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_print.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_print.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.ToolStripButton_print.Name = "ToolStripButton_print"
        Me.ToolStripButton_print.Size = New System.Drawing.Size(46, 50)
        Me.ToolStripButton_print.Text = "Print"
        Me.ToolStripButton_print.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripButton_print.Visible = False
        '
        'ToolStripButton_exit
        '
        Me.ToolStripButton_exit.Image = My.Resources.Resources._exit
        Me.ToolStripButton_exit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton_exit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton_exit.Margin = New System.Windows.Forms.Padding(9, 1, 0, 2)
        Me.ToolStripButton_exit.Name = "ToolStripButton_exit"
        Me.ToolStripButton_exit.Size = New System.Drawing.Size(39, 50)
        Me.ToolStripButton_exit.Text = "Quit"
        Me.ToolStripButton_exit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'Timer_loop
        '
        Me.Timer_loop.Enabled = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 708)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 14
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(32, 17)
        Me.ToolStripStatusLabel1.Text = "就绪"
        '
        'Timer_delay
        '
        Me.Timer_delay.Interval = 2000
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Tab_ALL)
        Me.Controls.Add(Me.GroupBox_devlist)
        Me.Controls.Add(Me.MenuStrip_main)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip_main
        Me.Name = "MainForm"
        Me.Text = "Monitoring And Controling System V1.0"
        Me.MenuStrip_main.ResumeLayout(False)
        Me.MenuStrip_main.PerformLayout()
        Me.GroupBox_devlist.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Tab_ALL.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox_alarm_param.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox_alarm_vibrate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_smoke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_door, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_water, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.PictureBox_alarm_env_sensor_short, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_control_sensor_short, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_ex_fan_stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_int_fan_stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_env_sensor_open, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_control_sensor_open, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_ex_fan_speed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_int_fan_speed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.PictureBox_alarm_hydrogen_fan_stop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_control_lowtemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_control_short, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_overvol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_com, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_control_hightemp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_control_open, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_alarm_lackvol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.GroupBox_dev_info.ResumeLayout(False)
        Me.GroupBox_dev_info.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.GroupBox_para_setting.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel_curve_now.ResumeLayout(False)
        Me.Panel_curve_now.PerformLayout()
        Me.Panel_curve_history.ResumeLayout(False)
        Me.Panel_curve_history.PerformLayout()
        CType(Me.TrackBar_scan_interval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_temp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel_text_history.ResumeLayout(False)
        Me.Panel_text_history.PerformLayout()
        Me.Panel_history.ResumeLayout(False)
        Me.Panel_history.PerformLayout()
        Me.Panel_text_now.ResumeLayout(False)
        Me.Panel_text_now.PerformLayout()
        Me.Panel_dev.ResumeLayout(False)
        Me.Panel_dev.PerformLayout()
        CType(Me.Chart_temp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView_alarm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
