Partial Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    'NOTE: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MR440AU_Main))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Slct_JogMode_Preset = New System.Windows.Forms.RadioButton()
        Me.Slct_JogMode_Continuous = New System.Windows.Forms.RadioButton()
        Me.Slct_JogMode_Scan = New System.Windows.Forms.RadioButton()
        Me.Set_Pos_U = New System.Windows.Forms.TextBox()
        Me.Clr_Pos_U = New System.Windows.Forms.Button()
        Me.Clr_Pos_Z = New System.Windows.Forms.Button()
        Me.Clr_Pos_Y = New System.Windows.Forms.Button()
        Me.Clr_Pos_X = New System.Windows.Forms.Button()
        Me.Set_Preset_U = New System.Windows.Forms.TextBox()
        Me.Set_Preset_Z = New System.Windows.Forms.TextBox()
        Me.Set_Preset_Y = New System.Windows.Forms.TextBox()
        Me.Set_Preset_X = New System.Windows.Forms.TextBox()
        Me.Run_DriveP_U = New System.Windows.Forms.Button()
        Me.Run_DriveP_Z = New System.Windows.Forms.Button()
        Me.Run_DriveP_Y = New System.Windows.Forms.Button()
        Me.Run_DriveP_X = New System.Windows.Forms.Button()
        Me.Stop_Drive_U = New System.Windows.Forms.Button()
        Me.Stop_Drive_Z = New System.Windows.Forms.Button()
        Me.Stop_Drive_Y = New System.Windows.Forms.Button()
        Me.Stop_Drive_X = New System.Windows.Forms.Button()
        Me.Run_DriveM_U = New System.Windows.Forms.Button()
        Me.Run_DriveM_Z = New System.Windows.Forms.Button()
        Me.Run_DriveM_Y = New System.Windows.Forms.Button()
        Me.Run_DriveM_X = New System.Windows.Forms.Button()
        Me.Set_CSpeed_U = New System.Windows.Forms.TextBox()
        Me.Set_CSpeed_Z = New System.Windows.Forms.TextBox()
        Me.Set_CSpeed_Y = New System.Windows.Forms.TextBox()
        Me.Set_CSpeed_X = New System.Windows.Forms.TextBox()
        Me.Set_Pos_Z = New System.Windows.Forms.TextBox()
        Me.Set_Pos_Y = New System.Windows.Forms.TextBox()
        Me.Set_Pos_X = New System.Windows.Forms.TextBox()
        Me.Unit_Preset_U = New System.Windows.Forms.Label()
        Me.Unit_Preset_Z = New System.Windows.Forms.Label()
        Me.Unit_Preset_Y = New System.Windows.Forms.Label()
        Me.Unit_Preset_X = New System.Windows.Forms.Label()
        Me.Unit_Pos_U = New System.Windows.Forms.Label()
        Me.Unit_Pos_Z = New System.Windows.Forms.Label()
        Me.Unit_Pos_Y = New System.Windows.Forms.Label()
        Me.Unit_Pos_X = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Lbl_Speed = New System.Windows.Forms.Label()
        Me.Lbl_Position = New System.Windows.Forms.Label()
        Me.Lbl_PosU = New System.Windows.Forms.Label()
        Me.Lbl_PosZ = New System.Windows.Forms.Label()
        Me.Lbl_PosY = New System.Windows.Forms.Label()
        Me.Lbl_PosX = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ReadReq_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Lbl_PosClear = New System.Windows.Forms.Label()
        Me.Lbl_Drive = New System.Windows.Forms.Label()
        Me.State_DriveStop_X = New System.Windows.Forms.Label()
        Me.State_DriveStop_Y = New System.Windows.Forms.Label()
        Me.State_DriveStop_Z = New System.Windows.Forms.Label()
        Me.State_DriveStop_U = New System.Windows.Forms.Label()
        Me.Slct_SpeedAxis_X = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedAxis_Y = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedAxis_Z = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedAxis_U = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Disp_SelectSpeed_Axis = New System.Windows.Forms.GroupBox()
        Me.Disp_Drive_Speed = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Disp_Start_Speed = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Disp_Acceleration_Rate = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Disp_Speed_Multiplier = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Slct_SpeedUpDown_Rate = New System.Windows.Forms.ComboBox()
        Me.Slct_SpeedMode_5 = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedMode_4 = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedMode_3 = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedMode_2 = New System.Windows.Forms.CheckBox()
        Me.Slct_SpeedMode_1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Set_DriveSpeed_X = New System.Windows.Forms.NumericUpDown()
        Me.Set_DriveSpeed_Y = New System.Windows.Forms.NumericUpDown()
        Me.Set_DriveSpeed_Z = New System.Windows.Forms.NumericUpDown()
        Me.Set_DriveSpeed_U = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Rate_SpeedUpDown_U = New System.Windows.Forms.Label()
        Me.Rate_SpeedUpDown_Z = New System.Windows.Forms.Label()
        Me.Rate_SpeedUpDown_Y = New System.Windows.Forms.Label()
        Me.Rate_SpeedUpDown_X = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.State_DriveRun_U = New System.Windows.Forms.Label()
        Me.State_DriveRun_Z = New System.Windows.Forms.Label()
        Me.State_DriveRun_Y = New System.Windows.Forms.Label()
        Me.State_DriveRun_X = New System.Windows.Forms.Label()
        Me.Stop_HomeSearch = New System.Windows.Forms.Button()
        Me.Run_HomeSearch = New System.Windows.Forms.Button()
        Me.Slct_HomeSearchAxis_X = New System.Windows.Forms.CheckBox()
        Me.Slct_HomeSearchAxis_U = New System.Windows.Forms.CheckBox()
        Me.Slct_HomeSearchAxis_Z = New System.Windows.Forms.CheckBox()
        Me.Slct_HomeSearchAxis_Y = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Slct_PrgMode_Index = New System.Windows.Forms.RadioButton()
        Me.Slct_PrgMode_Program = New System.Windows.Forms.RadioButton()
        Me.Set_ProgIndx_REG = New System.Windows.Forms.NumericUpDown()
        Me.Slct_ProgIndxAxis_U = New System.Windows.Forms.CheckBox()
        Me.Slct_ProgIndxAxis_Z = New System.Windows.Forms.CheckBox()
        Me.Slct_ProgIndxAxis_Y = New System.Windows.Forms.CheckBox()
        Me.Slct_ProgIndxAxis_X = New System.Windows.Forms.CheckBox()
        Me.Stop_ProgIndx = New System.Windows.Forms.Button()
        Me.Step_ProgIndx = New System.Windows.Forms.Button()
        Me.Run_ProgIndx = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Run_ProgIndxAxis_U = New System.Windows.Forms.Label()
        Me.Run_ProgIndxAxis_Z = New System.Windows.Forms.Label()
        Me.Run_ProgIndxAxis_Y = New System.Windows.Forms.Label()
        Me.Run_ProgIndxAxis_X = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Disp_ABSPositionSet = New System.Windows.Forms.Button()
        Me.Disp_InputOutput = New System.Windows.Forms.Button()
        Me.Disp_ParameterMode = New System.Windows.Forms.Button()
        Me.Disp_ProgramEdit = New System.Windows.Forms.Button()
        Me.Chg_MR = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XaxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YaxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZaxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UaxisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XaxisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.YaxisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZaxisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UaxisToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XaxisToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.YaxisToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZaxisToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UaxisToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParameterToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.XaxisToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.YaxisToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZaxisToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.UaxisToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScanTimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerisonVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RcvMng_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Disp_DebugError = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.UpLoad_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Disp_SelectMR = New System.Windows.Forms.Label()
        Me.Disp_SelectSpeed = New System.Windows.Forms.Label()
        Me.PrgUpLoad_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Disp_Message = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Stop_EMG = New System.Windows.Forms.Button()
        Me.Dbg_List = New System.Windows.Forms.ListBox()
        Me.Dbg_Btn_Copy = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Disp_SelectSpeed_Axis.SuspendLayout()
        CType(Me.Set_DriveSpeed_X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Set_DriveSpeed_Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Set_DriveSpeed_Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Set_DriveSpeed_U, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.Set_ProgIndx_REG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Slct_JogMode_Preset)
        Me.GroupBox1.Controls.Add(Me.Slct_JogMode_Continuous)
        Me.GroupBox1.Controls.Add(Me.Slct_JogMode_Scan)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(106, 105)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Jog Mode"
        '
        'Slct_JogMode_Preset
        '
        Me.Slct_JogMode_Preset.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_JogMode_Preset.AutoCheck = False
        Me.Slct_JogMode_Preset.Location = New System.Drawing.Point(16, 73)
        Me.Slct_JogMode_Preset.Name = "Slct_JogMode_Preset"
        Me.Slct_JogMode_Preset.Size = New System.Drawing.Size(72, 21)
        Me.Slct_JogMode_Preset.TabIndex = 2
        Me.Slct_JogMode_Preset.TabStop = True
        Me.Slct_JogMode_Preset.Text = "Preset"
        Me.Slct_JogMode_Preset.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_JogMode_Preset.UseVisualStyleBackColor = True
        '
        'Slct_JogMode_Continuous
        '
        Me.Slct_JogMode_Continuous.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_JogMode_Continuous.AutoCheck = False
        Me.Slct_JogMode_Continuous.AutoSize = True
        Me.Slct_JogMode_Continuous.Location = New System.Drawing.Point(16, 45)
        Me.Slct_JogMode_Continuous.Name = "Slct_JogMode_Continuous"
        Me.Slct_JogMode_Continuous.Size = New System.Drawing.Size(82, 22)
        Me.Slct_JogMode_Continuous.TabIndex = 1
        Me.Slct_JogMode_Continuous.TabStop = True
        Me.Slct_JogMode_Continuous.Text = "Continuous"
        Me.Slct_JogMode_Continuous.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_JogMode_Continuous.UseVisualStyleBackColor = True
        '
        'Slct_JogMode_Scan
        '
        Me.Slct_JogMode_Scan.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_JogMode_Scan.AutoCheck = False
        Me.Slct_JogMode_Scan.Location = New System.Drawing.Point(16, 18)
        Me.Slct_JogMode_Scan.Name = "Slct_JogMode_Scan"
        Me.Slct_JogMode_Scan.Size = New System.Drawing.Size(72, 21)
        Me.Slct_JogMode_Scan.TabIndex = 0
        Me.Slct_JogMode_Scan.TabStop = True
        Me.Slct_JogMode_Scan.Text = "Scan"
        Me.Slct_JogMode_Scan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_JogMode_Scan.UseVisualStyleBackColor = True
        '
        'Set_Pos_U
        '
        Me.Set_Pos_U.AcceptsReturn = True
        Me.Set_Pos_U.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_Pos_U.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Pos_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Pos_U.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Set_Pos_U.Location = New System.Drawing.Point(38, 150)
        Me.Set_Pos_U.MaxLength = 0
        Me.Set_Pos_U.Name = "Set_Pos_U"
        Me.Set_Pos_U.ReadOnly = True
        Me.Set_Pos_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Pos_U.Size = New System.Drawing.Size(105, 22)
        Me.Set_Pos_U.TabIndex = 125
        Me.Set_Pos_U.TabStop = False
        Me.Set_Pos_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Clr_Pos_U
        '
        Me.Clr_Pos_U.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Clr_Pos_U.Cursor = System.Windows.Forms.Cursors.Default
        Me.Clr_Pos_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Clr_Pos_U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Clr_Pos_U.Location = New System.Drawing.Point(257, 148)
        Me.Clr_Pos_U.Name = "Clr_Pos_U"
        Me.Clr_Pos_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Clr_Pos_U.Size = New System.Drawing.Size(25, 25)
        Me.Clr_Pos_U.TabIndex = 100
        Me.Clr_Pos_U.TabStop = False
        Me.Clr_Pos_U.Text = "C"
        Me.Clr_Pos_U.UseVisualStyleBackColor = False
        '
        'Clr_Pos_Z
        '
        Me.Clr_Pos_Z.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Clr_Pos_Z.Cursor = System.Windows.Forms.Cursors.Default
        Me.Clr_Pos_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Clr_Pos_Z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Clr_Pos_Z.Location = New System.Drawing.Point(257, 110)
        Me.Clr_Pos_Z.Name = "Clr_Pos_Z"
        Me.Clr_Pos_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Clr_Pos_Z.Size = New System.Drawing.Size(25, 25)
        Me.Clr_Pos_Z.TabIndex = 98
        Me.Clr_Pos_Z.TabStop = False
        Me.Clr_Pos_Z.Text = "C"
        Me.Clr_Pos_Z.UseVisualStyleBackColor = False
        '
        'Clr_Pos_Y
        '
        Me.Clr_Pos_Y.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Clr_Pos_Y.Cursor = System.Windows.Forms.Cursors.Default
        Me.Clr_Pos_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Clr_Pos_Y.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Clr_Pos_Y.Location = New System.Drawing.Point(257, 72)
        Me.Clr_Pos_Y.Name = "Clr_Pos_Y"
        Me.Clr_Pos_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Clr_Pos_Y.Size = New System.Drawing.Size(25, 25)
        Me.Clr_Pos_Y.TabIndex = 96
        Me.Clr_Pos_Y.Text = "C"
        Me.Clr_Pos_Y.UseVisualStyleBackColor = False
        '
        'Clr_Pos_X
        '
        Me.Clr_Pos_X.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Clr_Pos_X.Cursor = System.Windows.Forms.Cursors.Default
        Me.Clr_Pos_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Clr_Pos_X.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Clr_Pos_X.Location = New System.Drawing.Point(257, 34)
        Me.Clr_Pos_X.Name = "Clr_Pos_X"
        Me.Clr_Pos_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Clr_Pos_X.Size = New System.Drawing.Size(25, 25)
        Me.Clr_Pos_X.TabIndex = 94
        Me.Clr_Pos_X.Text = "C"
        Me.Clr_Pos_X.UseVisualStyleBackColor = False
        '
        'Set_Preset_U
        '
        Me.Set_Preset_U.AcceptsReturn = True
        Me.Set_Preset_U.BackColor = System.Drawing.SystemColors.Window
        Me.Set_Preset_U.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Preset_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Preset_U.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Preset_U.Location = New System.Drawing.Point(269, 127)
        Me.Set_Preset_U.MaxLength = 0
        Me.Set_Preset_U.Name = "Set_Preset_U"
        Me.Set_Preset_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Preset_U.Size = New System.Drawing.Size(81, 22)
        Me.Set_Preset_U.TabIndex = 117
        Me.Set_Preset_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_Preset_Z
        '
        Me.Set_Preset_Z.AcceptsReturn = True
        Me.Set_Preset_Z.BackColor = System.Drawing.SystemColors.Window
        Me.Set_Preset_Z.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Preset_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Preset_Z.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Preset_Z.Location = New System.Drawing.Point(269, 95)
        Me.Set_Preset_Z.MaxLength = 0
        Me.Set_Preset_Z.Name = "Set_Preset_Z"
        Me.Set_Preset_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Preset_Z.Size = New System.Drawing.Size(81, 22)
        Me.Set_Preset_Z.TabIndex = 116
        Me.Set_Preset_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_Preset_Y
        '
        Me.Set_Preset_Y.AcceptsReturn = True
        Me.Set_Preset_Y.BackColor = System.Drawing.SystemColors.Window
        Me.Set_Preset_Y.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Preset_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Preset_Y.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Preset_Y.Location = New System.Drawing.Point(269, 63)
        Me.Set_Preset_Y.MaxLength = 0
        Me.Set_Preset_Y.Name = "Set_Preset_Y"
        Me.Set_Preset_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Preset_Y.Size = New System.Drawing.Size(81, 22)
        Me.Set_Preset_Y.TabIndex = 115
        Me.Set_Preset_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_Preset_X
        '
        Me.Set_Preset_X.AcceptsReturn = True
        Me.Set_Preset_X.BackColor = System.Drawing.SystemColors.Window
        Me.Set_Preset_X.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Preset_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Preset_X.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Preset_X.Location = New System.Drawing.Point(269, 31)
        Me.Set_Preset_X.MaxLength = 0
        Me.Set_Preset_X.Name = "Set_Preset_X"
        Me.Set_Preset_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Preset_X.Size = New System.Drawing.Size(81, 22)
        Me.Set_Preset_X.TabIndex = 114
        Me.Set_Preset_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Run_DriveP_U
        '
        Me.Run_DriveP_U.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveP_U.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveP_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveP_U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveP_U.Location = New System.Drawing.Point(237, 127)
        Me.Run_DriveP_U.Name = "Run_DriveP_U"
        Me.Run_DriveP_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveP_U.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveP_U.TabIndex = 113
        Me.Run_DriveP_U.Text = "+"
        Me.Run_DriveP_U.UseVisualStyleBackColor = False
        '
        'Run_DriveP_Z
        '
        Me.Run_DriveP_Z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveP_Z.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveP_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveP_Z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveP_Z.Location = New System.Drawing.Point(237, 95)
        Me.Run_DriveP_Z.Name = "Run_DriveP_Z"
        Me.Run_DriveP_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveP_Z.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveP_Z.TabIndex = 112
        Me.Run_DriveP_Z.Text = "+"
        Me.Run_DriveP_Z.UseVisualStyleBackColor = False
        '
        'Run_DriveP_Y
        '
        Me.Run_DriveP_Y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveP_Y.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveP_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveP_Y.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveP_Y.Location = New System.Drawing.Point(237, 63)
        Me.Run_DriveP_Y.Name = "Run_DriveP_Y"
        Me.Run_DriveP_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveP_Y.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveP_Y.TabIndex = 111
        Me.Run_DriveP_Y.Text = "+"
        Me.Run_DriveP_Y.UseVisualStyleBackColor = False
        '
        'Run_DriveP_X
        '
        Me.Run_DriveP_X.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveP_X.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveP_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveP_X.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveP_X.Location = New System.Drawing.Point(237, 31)
        Me.Run_DriveP_X.Name = "Run_DriveP_X"
        Me.Run_DriveP_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveP_X.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveP_X.TabIndex = 110
        Me.Run_DriveP_X.Text = "+"
        Me.Run_DriveP_X.UseVisualStyleBackColor = False
        '
        'Stop_Drive_U
        '
        Me.Stop_Drive_U.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stop_Drive_U.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stop_Drive_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_Drive_U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stop_Drive_U.Image = CType(resources.GetObject("Stop_Drive_U.Image"), System.Drawing.Image)
        Me.Stop_Drive_U.Location = New System.Drawing.Point(205, 127)
        Me.Stop_Drive_U.Name = "Stop_Drive_U"
        Me.Stop_Drive_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stop_Drive_U.Size = New System.Drawing.Size(25, 25)
        Me.Stop_Drive_U.TabIndex = 109
        Me.Stop_Drive_U.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Stop_Drive_U.UseVisualStyleBackColor = False
        '
        'Stop_Drive_Z
        '
        Me.Stop_Drive_Z.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stop_Drive_Z.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stop_Drive_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_Drive_Z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stop_Drive_Z.Image = CType(resources.GetObject("Stop_Drive_Z.Image"), System.Drawing.Image)
        Me.Stop_Drive_Z.Location = New System.Drawing.Point(205, 95)
        Me.Stop_Drive_Z.Name = "Stop_Drive_Z"
        Me.Stop_Drive_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stop_Drive_Z.Size = New System.Drawing.Size(25, 25)
        Me.Stop_Drive_Z.TabIndex = 108
        Me.Stop_Drive_Z.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Stop_Drive_Z.UseVisualStyleBackColor = False
        '
        'Stop_Drive_Y
        '
        Me.Stop_Drive_Y.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stop_Drive_Y.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stop_Drive_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_Drive_Y.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stop_Drive_Y.Image = CType(resources.GetObject("Stop_Drive_Y.Image"), System.Drawing.Image)
        Me.Stop_Drive_Y.Location = New System.Drawing.Point(205, 63)
        Me.Stop_Drive_Y.Name = "Stop_Drive_Y"
        Me.Stop_Drive_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stop_Drive_Y.Size = New System.Drawing.Size(25, 25)
        Me.Stop_Drive_Y.TabIndex = 107
        Me.Stop_Drive_Y.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Stop_Drive_Y.UseVisualStyleBackColor = False
        '
        'Stop_Drive_X
        '
        Me.Stop_Drive_X.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stop_Drive_X.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stop_Drive_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_Drive_X.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stop_Drive_X.Image = CType(resources.GetObject("Stop_Drive_X.Image"), System.Drawing.Image)
        Me.Stop_Drive_X.Location = New System.Drawing.Point(205, 31)
        Me.Stop_Drive_X.Name = "Stop_Drive_X"
        Me.Stop_Drive_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stop_Drive_X.Size = New System.Drawing.Size(25, 25)
        Me.Stop_Drive_X.TabIndex = 106
        Me.Stop_Drive_X.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Stop_Drive_X.UseVisualStyleBackColor = False
        '
        'Run_DriveM_U
        '
        Me.Run_DriveM_U.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveM_U.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveM_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveM_U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveM_U.Location = New System.Drawing.Point(173, 127)
        Me.Run_DriveM_U.Name = "Run_DriveM_U"
        Me.Run_DriveM_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveM_U.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveM_U.TabIndex = 105
        Me.Run_DriveM_U.Text = "-"
        Me.Run_DriveM_U.UseVisualStyleBackColor = False
        '
        'Run_DriveM_Z
        '
        Me.Run_DriveM_Z.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveM_Z.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveM_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveM_Z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveM_Z.Location = New System.Drawing.Point(173, 95)
        Me.Run_DriveM_Z.Name = "Run_DriveM_Z"
        Me.Run_DriveM_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveM_Z.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveM_Z.TabIndex = 104
        Me.Run_DriveM_Z.Text = "-"
        Me.Run_DriveM_Z.UseVisualStyleBackColor = False
        '
        'Run_DriveM_Y
        '
        Me.Run_DriveM_Y.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveM_Y.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveM_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveM_Y.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveM_Y.Location = New System.Drawing.Point(173, 63)
        Me.Run_DriveM_Y.Name = "Run_DriveM_Y"
        Me.Run_DriveM_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveM_Y.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveM_Y.TabIndex = 103
        Me.Run_DriveM_Y.Text = "-"
        Me.Run_DriveM_Y.UseVisualStyleBackColor = False
        '
        'Run_DriveM_X
        '
        Me.Run_DriveM_X.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_DriveM_X.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_DriveM_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_DriveM_X.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_DriveM_X.Location = New System.Drawing.Point(173, 31)
        Me.Run_DriveM_X.Name = "Run_DriveM_X"
        Me.Run_DriveM_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_DriveM_X.Size = New System.Drawing.Size(25, 25)
        Me.Run_DriveM_X.TabIndex = 102
        Me.Run_DriveM_X.Text = "-"
        Me.Run_DriveM_X.UseVisualStyleBackColor = False
        '
        'Set_CSpeed_U
        '
        Me.Set_CSpeed_U.AcceptsReturn = True
        Me.Set_CSpeed_U.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_CSpeed_U.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_CSpeed_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_CSpeed_U.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_CSpeed_U.Location = New System.Drawing.Point(190, 150)
        Me.Set_CSpeed_U.MaxLength = 0
        Me.Set_CSpeed_U.Name = "Set_CSpeed_U"
        Me.Set_CSpeed_U.ReadOnly = True
        Me.Set_CSpeed_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_CSpeed_U.Size = New System.Drawing.Size(49, 22)
        Me.Set_CSpeed_U.TabIndex = 101
        Me.Set_CSpeed_U.TabStop = False
        Me.Set_CSpeed_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_CSpeed_Z
        '
        Me.Set_CSpeed_Z.AcceptsReturn = True
        Me.Set_CSpeed_Z.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_CSpeed_Z.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_CSpeed_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_CSpeed_Z.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_CSpeed_Z.Location = New System.Drawing.Point(190, 112)
        Me.Set_CSpeed_Z.MaxLength = 0
        Me.Set_CSpeed_Z.Name = "Set_CSpeed_Z"
        Me.Set_CSpeed_Z.ReadOnly = True
        Me.Set_CSpeed_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_CSpeed_Z.Size = New System.Drawing.Size(49, 22)
        Me.Set_CSpeed_Z.TabIndex = 99
        Me.Set_CSpeed_Z.TabStop = False
        Me.Set_CSpeed_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_CSpeed_Y
        '
        Me.Set_CSpeed_Y.AcceptsReturn = True
        Me.Set_CSpeed_Y.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_CSpeed_Y.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_CSpeed_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_CSpeed_Y.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_CSpeed_Y.Location = New System.Drawing.Point(190, 74)
        Me.Set_CSpeed_Y.MaxLength = 0
        Me.Set_CSpeed_Y.Name = "Set_CSpeed_Y"
        Me.Set_CSpeed_Y.ReadOnly = True
        Me.Set_CSpeed_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_CSpeed_Y.Size = New System.Drawing.Size(49, 22)
        Me.Set_CSpeed_Y.TabIndex = 97
        Me.Set_CSpeed_Y.TabStop = False
        Me.Set_CSpeed_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_CSpeed_X
        '
        Me.Set_CSpeed_X.AcceptsReturn = True
        Me.Set_CSpeed_X.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_CSpeed_X.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_CSpeed_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_CSpeed_X.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_CSpeed_X.Location = New System.Drawing.Point(190, 36)
        Me.Set_CSpeed_X.MaxLength = 0
        Me.Set_CSpeed_X.Name = "Set_CSpeed_X"
        Me.Set_CSpeed_X.ReadOnly = True
        Me.Set_CSpeed_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_CSpeed_X.Size = New System.Drawing.Size(49, 22)
        Me.Set_CSpeed_X.TabIndex = 95
        Me.Set_CSpeed_X.TabStop = False
        Me.Set_CSpeed_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_Pos_Z
        '
        Me.Set_Pos_Z.AcceptsReturn = True
        Me.Set_Pos_Z.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_Pos_Z.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Pos_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Pos_Z.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Pos_Z.HideSelection = False
        Me.Set_Pos_Z.Location = New System.Drawing.Point(38, 112)
        Me.Set_Pos_Z.MaxLength = 0
        Me.Set_Pos_Z.Name = "Set_Pos_Z"
        Me.Set_Pos_Z.ReadOnly = True
        Me.Set_Pos_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Pos_Z.Size = New System.Drawing.Size(105, 22)
        Me.Set_Pos_Z.TabIndex = 93
        Me.Set_Pos_Z.TabStop = False
        Me.Set_Pos_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_Pos_Y
        '
        Me.Set_Pos_Y.AcceptsReturn = True
        Me.Set_Pos_Y.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_Pos_Y.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Pos_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Pos_Y.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Pos_Y.Location = New System.Drawing.Point(38, 74)
        Me.Set_Pos_Y.MaxLength = 0
        Me.Set_Pos_Y.Name = "Set_Pos_Y"
        Me.Set_Pos_Y.ReadOnly = True
        Me.Set_Pos_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Pos_Y.Size = New System.Drawing.Size(105, 22)
        Me.Set_Pos_Y.TabIndex = 92
        Me.Set_Pos_Y.TabStop = False
        Me.Set_Pos_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_Pos_X
        '
        Me.Set_Pos_X.AcceptsReturn = True
        Me.Set_Pos_X.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Set_Pos_X.CausesValidation = False
        Me.Set_Pos_X.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Set_Pos_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_Pos_X.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Set_Pos_X.HideSelection = False
        Me.Set_Pos_X.Location = New System.Drawing.Point(38, 36)
        Me.Set_Pos_X.MaxLength = 0
        Me.Set_Pos_X.Name = "Set_Pos_X"
        Me.Set_Pos_X.ReadOnly = True
        Me.Set_Pos_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Set_Pos_X.Size = New System.Drawing.Size(105, 22)
        Me.Set_Pos_X.TabIndex = 91
        Me.Set_Pos_X.TabStop = False
        Me.Set_Pos_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Unit_Preset_U
        '
        Me.Unit_Preset_U.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Preset_U.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Preset_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Preset_U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Preset_U.Location = New System.Drawing.Point(357, 135)
        Me.Unit_Preset_U.Name = "Unit_Preset_U"
        Me.Unit_Preset_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Preset_U.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Preset_U.TabIndex = 133
        Me.Unit_Preset_U.Text = "Pulse"
        '
        'Unit_Preset_Z
        '
        Me.Unit_Preset_Z.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Preset_Z.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Preset_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Preset_Z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Preset_Z.Location = New System.Drawing.Point(357, 103)
        Me.Unit_Preset_Z.Name = "Unit_Preset_Z"
        Me.Unit_Preset_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Preset_Z.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Preset_Z.TabIndex = 132
        Me.Unit_Preset_Z.Text = "Pulse"
        '
        'Unit_Preset_Y
        '
        Me.Unit_Preset_Y.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Preset_Y.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Preset_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Preset_Y.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Preset_Y.Location = New System.Drawing.Point(357, 71)
        Me.Unit_Preset_Y.Name = "Unit_Preset_Y"
        Me.Unit_Preset_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Preset_Y.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Preset_Y.TabIndex = 131
        Me.Unit_Preset_Y.Text = "Pulse"
        '
        'Unit_Preset_X
        '
        Me.Unit_Preset_X.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Preset_X.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Preset_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Preset_X.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Preset_X.Location = New System.Drawing.Point(357, 39)
        Me.Unit_Preset_X.Name = "Unit_Preset_X"
        Me.Unit_Preset_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Preset_X.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Preset_X.TabIndex = 130
        Me.Unit_Preset_X.Text = "Pulse"
        '
        'Unit_Pos_U
        '
        Me.Unit_Pos_U.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Pos_U.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Pos_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Pos_U.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Pos_U.Location = New System.Drawing.Point(150, 158)
        Me.Unit_Pos_U.Name = "Unit_Pos_U"
        Me.Unit_Pos_U.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Pos_U.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Pos_U.TabIndex = 129
        Me.Unit_Pos_U.Text = "Pulse"
        '
        'Unit_Pos_Z
        '
        Me.Unit_Pos_Z.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Pos_Z.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Pos_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Pos_Z.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Pos_Z.Location = New System.Drawing.Point(150, 120)
        Me.Unit_Pos_Z.Name = "Unit_Pos_Z"
        Me.Unit_Pos_Z.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Pos_Z.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Pos_Z.TabIndex = 128
        Me.Unit_Pos_Z.Text = "Pulse"
        '
        'Unit_Pos_Y
        '
        Me.Unit_Pos_Y.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Pos_Y.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Pos_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Pos_Y.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Pos_Y.Location = New System.Drawing.Point(150, 82)
        Me.Unit_Pos_Y.Name = "Unit_Pos_Y"
        Me.Unit_Pos_Y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Pos_Y.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Pos_Y.TabIndex = 127
        Me.Unit_Pos_Y.Text = "Pulse"
        '
        'Unit_Pos_X
        '
        Me.Unit_Pos_X.BackColor = System.Drawing.SystemColors.Control
        Me.Unit_Pos_X.Cursor = System.Windows.Forms.Cursors.Default
        Me.Unit_Pos_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Unit_Pos_X.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Unit_Pos_X.Location = New System.Drawing.Point(150, 44)
        Me.Unit_Pos_X.Name = "Unit_Pos_X"
        Me.Unit_Pos_X.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Unit_Pos_X.Size = New System.Drawing.Size(44, 15)
        Me.Unit_Pos_X.TabIndex = 126
        Me.Unit_Pos_X.Text = "Pulse"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.Control
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(277, 15)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(70, 12)
        Me.Label15.TabIndex = 124
        Me.Label15.Text = "Preset Pulse"
        '
        'Lbl_Speed
        '
        Me.Lbl_Speed.AutoSize = True
        Me.Lbl_Speed.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Speed.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Speed.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Speed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Speed.Location = New System.Drawing.Point(198, 15)
        Me.Lbl_Speed.Name = "Lbl_Speed"
        Me.Lbl_Speed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Speed.Size = New System.Drawing.Size(36, 12)
        Me.Lbl_Speed.TabIndex = 123
        Me.Lbl_Speed.Text = "Speed"
        '
        'Lbl_Position
        '
        Me.Lbl_Position.AutoSize = True
        Me.Lbl_Position.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Position.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Position.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Position.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Position.Location = New System.Drawing.Point(70, 15)
        Me.Lbl_Position.Name = "Lbl_Position"
        Me.Lbl_Position.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Position.Size = New System.Drawing.Size(46, 12)
        Me.Lbl_Position.TabIndex = 122
        Me.Lbl_Position.Text = "Position"
        '
        'Lbl_PosU
        '
        Me.Lbl_PosU.AutoSize = True
        Me.Lbl_PosU.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_PosU.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_PosU.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_PosU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_PosU.Location = New System.Drawing.Point(7, 148)
        Me.Lbl_PosU.Name = "Lbl_PosU"
        Me.Lbl_PosU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_PosU.Size = New System.Drawing.Size(26, 24)
        Me.Lbl_PosU.TabIndex = 121
        Me.Lbl_PosU.Text = "U"
        '
        'Lbl_PosZ
        '
        Me.Lbl_PosZ.AutoSize = True
        Me.Lbl_PosZ.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_PosZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_PosZ.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_PosZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_PosZ.Location = New System.Drawing.Point(7, 110)
        Me.Lbl_PosZ.Name = "Lbl_PosZ"
        Me.Lbl_PosZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_PosZ.Size = New System.Drawing.Size(25, 24)
        Me.Lbl_PosZ.TabIndex = 120
        Me.Lbl_PosZ.Text = "Z"
        '
        'Lbl_PosY
        '
        Me.Lbl_PosY.AutoSize = True
        Me.Lbl_PosY.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_PosY.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_PosY.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_PosY.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_PosY.Location = New System.Drawing.Point(7, 72)
        Me.Lbl_PosY.Name = "Lbl_PosY"
        Me.Lbl_PosY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_PosY.Size = New System.Drawing.Size(25, 24)
        Me.Lbl_PosY.TabIndex = 119
        Me.Lbl_PosY.Text = "Y"
        '
        'Lbl_PosX
        '
        Me.Lbl_PosX.AutoSize = True
        Me.Lbl_PosX.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_PosX.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_PosX.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_PosX.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_PosX.Location = New System.Drawing.Point(7, 34)
        Me.Lbl_PosX.Name = "Lbl_PosX"
        Me.Lbl_PosX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_PosX.Size = New System.Drawing.Size(25, 24)
        Me.Lbl_PosX.TabIndex = 118
        Me.Lbl_PosX.Text = "X"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(142, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(26, 24)
        Me.Label5.TabIndex = 137
        Me.Label5.Text = "U"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(142, 95)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(25, 24)
        Me.Label6.TabIndex = 136
        Me.Label6.Text = "Z"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(142, 63)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(25, 24)
        Me.Label7.TabIndex = 135
        Me.Label7.Text = "Y"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(142, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(25, 24)
        Me.Label8.TabIndex = 134
        Me.Label8.Text = "X"
        '
        'ReadReq_Timer
        '
        Me.ReadReq_Timer.Interval = 50
        '
        'Lbl_PosClear
        '
        Me.Lbl_PosClear.AutoSize = True
        Me.Lbl_PosClear.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_PosClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_PosClear.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_PosClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_PosClear.Location = New System.Drawing.Point(242, 15)
        Me.Lbl_PosClear.Name = "Lbl_PosClear"
        Me.Lbl_PosClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_PosClear.Size = New System.Drawing.Size(55, 12)
        Me.Lbl_PosClear.TabIndex = 138
        Me.Lbl_PosClear.Text = "Pos Clear"
        '
        'Lbl_Drive
        '
        Me.Lbl_Drive.AutoSize = True
        Me.Lbl_Drive.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Drive.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Drive.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_Drive.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Drive.Location = New System.Drawing.Point(22, 99)
        Me.Lbl_Drive.Name = "Lbl_Drive"
        Me.Lbl_Drive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Drive.Size = New System.Drawing.Size(29, 12)
        Me.Lbl_Drive.TabIndex = 139
        Me.Lbl_Drive.Text = "RUN"
        Me.Lbl_Drive.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'State_DriveStop_X
        '
        Me.State_DriveStop_X.Image = CType(resources.GetObject("State_DriveStop_X.Image"), System.Drawing.Image)
        Me.State_DriveStop_X.Location = New System.Drawing.Point(17, 116)
        Me.State_DriveStop_X.Name = "State_DriveStop_X"
        Me.State_DriveStop_X.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveStop_X.TabIndex = 140
        '
        'State_DriveStop_Y
        '
        Me.State_DriveStop_Y.Image = CType(resources.GetObject("State_DriveStop_Y.Image"), System.Drawing.Image)
        Me.State_DriveStop_Y.Location = New System.Drawing.Point(17, 154)
        Me.State_DriveStop_Y.Name = "State_DriveStop_Y"
        Me.State_DriveStop_Y.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveStop_Y.TabIndex = 141
        '
        'State_DriveStop_Z
        '
        Me.State_DriveStop_Z.Image = CType(resources.GetObject("State_DriveStop_Z.Image"), System.Drawing.Image)
        Me.State_DriveStop_Z.Location = New System.Drawing.Point(17, 192)
        Me.State_DriveStop_Z.Name = "State_DriveStop_Z"
        Me.State_DriveStop_Z.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveStop_Z.TabIndex = 142
        '
        'State_DriveStop_U
        '
        Me.State_DriveStop_U.Image = CType(resources.GetObject("State_DriveStop_U.Image"), System.Drawing.Image)
        Me.State_DriveStop_U.Location = New System.Drawing.Point(17, 230)
        Me.State_DriveStop_U.Name = "State_DriveStop_U"
        Me.State_DriveStop_U.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveStop_U.TabIndex = 143
        '
        'Slct_SpeedAxis_X
        '
        Me.Slct_SpeedAxis_X.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedAxis_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedAxis_X.Location = New System.Drawing.Point(77, 16)
        Me.Slct_SpeedAxis_X.Name = "Slct_SpeedAxis_X"
        Me.Slct_SpeedAxis_X.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedAxis_X.TabIndex = 144
        Me.Slct_SpeedAxis_X.Text = "X"
        Me.Slct_SpeedAxis_X.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedAxis_X.UseVisualStyleBackColor = True
        '
        'Slct_SpeedAxis_Y
        '
        Me.Slct_SpeedAxis_Y.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedAxis_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedAxis_Y.Location = New System.Drawing.Point(130, 16)
        Me.Slct_SpeedAxis_Y.Name = "Slct_SpeedAxis_Y"
        Me.Slct_SpeedAxis_Y.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedAxis_Y.TabIndex = 145
        Me.Slct_SpeedAxis_Y.Text = "Y"
        Me.Slct_SpeedAxis_Y.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedAxis_Y.UseVisualStyleBackColor = True
        '
        'Slct_SpeedAxis_Z
        '
        Me.Slct_SpeedAxis_Z.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedAxis_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedAxis_Z.Location = New System.Drawing.Point(183, 16)
        Me.Slct_SpeedAxis_Z.Name = "Slct_SpeedAxis_Z"
        Me.Slct_SpeedAxis_Z.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedAxis_Z.TabIndex = 146
        Me.Slct_SpeedAxis_Z.Text = "Z"
        Me.Slct_SpeedAxis_Z.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedAxis_Z.UseVisualStyleBackColor = True
        '
        'Slct_SpeedAxis_U
        '
        Me.Slct_SpeedAxis_U.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedAxis_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedAxis_U.Location = New System.Drawing.Point(236, 16)
        Me.Slct_SpeedAxis_U.Name = "Slct_SpeedAxis_U"
        Me.Slct_SpeedAxis_U.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedAxis_U.TabIndex = 147
        Me.Slct_SpeedAxis_U.Text = "U"
        Me.Slct_SpeedAxis_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedAxis_U.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Disp_SelectSpeed_Axis)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Slct_SpeedAxis_U)
        Me.GroupBox2.Controls.Add(Me.Slct_SpeedAxis_Z)
        Me.GroupBox2.Controls.Add(Me.Slct_SpeedAxis_Y)
        Me.GroupBox2.Controls.Add(Me.Slct_SpeedAxis_X)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(384, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(476, 209)
        Me.GroupBox2.TabIndex = 148
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Speed Mode"
        '
        'Disp_SelectSpeed_Axis
        '
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Disp_Drive_Speed)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Label14)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Disp_Start_Speed)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Label13)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Disp_Acceleration_Rate)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Label12)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Disp_Speed_Multiplier)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Label11)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Label4)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Label3)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Slct_SpeedUpDown_Rate)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Slct_SpeedMode_5)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Slct_SpeedMode_4)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Slct_SpeedMode_3)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Slct_SpeedMode_2)
        Me.Disp_SelectSpeed_Axis.Controls.Add(Me.Slct_SpeedMode_1)
        Me.Disp_SelectSpeed_Axis.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_SelectSpeed_Axis.Location = New System.Drawing.Point(19, 50)
        Me.Disp_SelectSpeed_Axis.Name = "Disp_SelectSpeed_Axis"
        Me.Disp_SelectSpeed_Axis.Size = New System.Drawing.Size(440, 149)
        Me.Disp_SelectSpeed_Axis.TabIndex = 199
        Me.Disp_SelectSpeed_Axis.TabStop = False
        Me.Disp_SelectSpeed_Axis.Text = "GroupBox8"
        '
        'Disp_Drive_Speed
        '
        Me.Disp_Drive_Speed.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Disp_Drive_Speed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_Drive_Speed.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_Drive_Speed.Location = New System.Drawing.Point(366, 117)
        Me.Disp_Drive_Speed.Name = "Disp_Drive_Speed"
        Me.Disp_Drive_Speed.Size = New System.Drawing.Size(60, 22)
        Me.Disp_Drive_Speed.TabIndex = 198
        Me.Disp_Drive_Speed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(293, 121)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(67, 12)
        Me.Label14.TabIndex = 166
        Me.Label14.Text = "Drive Speed"
        '
        'Disp_Start_Speed
        '
        Me.Disp_Start_Speed.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Disp_Start_Speed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_Start_Speed.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_Start_Speed.Location = New System.Drawing.Point(366, 83)
        Me.Disp_Start_Speed.Name = "Disp_Start_Speed"
        Me.Disp_Start_Speed.Size = New System.Drawing.Size(60, 22)
        Me.Disp_Start_Speed.TabIndex = 197
        Me.Disp_Start_Speed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(295, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 165
        Me.Label13.Text = "Start Speed"
        '
        'Disp_Acceleration_Rate
        '
        Me.Disp_Acceleration_Rate.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Disp_Acceleration_Rate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_Acceleration_Rate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_Acceleration_Rate.Location = New System.Drawing.Point(366, 49)
        Me.Disp_Acceleration_Rate.Name = "Disp_Acceleration_Rate"
        Me.Disp_Acceleration_Rate.Size = New System.Drawing.Size(60, 22)
        Me.Disp_Acceleration_Rate.TabIndex = 196
        Me.Disp_Acceleration_Rate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.Control
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(263, 55)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(97, 12)
        Me.Label12.TabIndex = 164
        Me.Label12.Text = "Acceleration Rate"
        '
        'Disp_Speed_Multiplier
        '
        Me.Disp_Speed_Multiplier.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Disp_Speed_Multiplier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_Speed_Multiplier.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_Speed_Multiplier.Location = New System.Drawing.Point(366, 15)
        Me.Disp_Speed_Multiplier.Name = "Disp_Speed_Multiplier"
        Me.Disp_Speed_Multiplier.Size = New System.Drawing.Size(60, 22)
        Me.Disp_Speed_Multiplier.TabIndex = 195
        Me.Disp_Speed_Multiplier.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(273, 22)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(87, 12)
        Me.Label11.TabIndex = 163
        Me.Label11.Text = "Speed Multiplier"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(10, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(36, 12)
        Me.Label4.TabIndex = 157
        Me.Label4.Text = "Speed"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(53, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(75, 12)
        Me.Label3.TabIndex = 156
        Me.Label3.Text = "UpDown Rate"
        '
        'Slct_SpeedUpDown_Rate
        '
        Me.Slct_SpeedUpDown_Rate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Slct_SpeedUpDown_Rate.FormattingEnabled = True
        Me.Slct_SpeedUpDown_Rate.Items.AddRange(New Object() {"1", "10", "100"})
        Me.Slct_SpeedUpDown_Rate.Location = New System.Drawing.Point(141, 98)
        Me.Slct_SpeedUpDown_Rate.Name = "Slct_SpeedUpDown_Rate"
        Me.Slct_SpeedUpDown_Rate.Size = New System.Drawing.Size(88, 20)
        Me.Slct_SpeedUpDown_Rate.TabIndex = 153
        '
        'Slct_SpeedMode_5
        '
        Me.Slct_SpeedMode_5.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedMode_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedMode_5.Location = New System.Drawing.Point(218, 45)
        Me.Slct_SpeedMode_5.Name = "Slct_SpeedMode_5"
        Me.Slct_SpeedMode_5.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedMode_5.TabIndex = 152
        Me.Slct_SpeedMode_5.Text = "5"
        Me.Slct_SpeedMode_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedMode_5.UseVisualStyleBackColor = True
        '
        'Slct_SpeedMode_4
        '
        Me.Slct_SpeedMode_4.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedMode_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedMode_4.Location = New System.Drawing.Point(178, 46)
        Me.Slct_SpeedMode_4.Name = "Slct_SpeedMode_4"
        Me.Slct_SpeedMode_4.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedMode_4.TabIndex = 151
        Me.Slct_SpeedMode_4.Text = "4"
        Me.Slct_SpeedMode_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedMode_4.UseVisualStyleBackColor = True
        '
        'Slct_SpeedMode_3
        '
        Me.Slct_SpeedMode_3.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedMode_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedMode_3.Location = New System.Drawing.Point(138, 46)
        Me.Slct_SpeedMode_3.Name = "Slct_SpeedMode_3"
        Me.Slct_SpeedMode_3.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedMode_3.TabIndex = 150
        Me.Slct_SpeedMode_3.Text = "3"
        Me.Slct_SpeedMode_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedMode_3.UseVisualStyleBackColor = True
        '
        'Slct_SpeedMode_2
        '
        Me.Slct_SpeedMode_2.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedMode_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedMode_2.Location = New System.Drawing.Point(98, 46)
        Me.Slct_SpeedMode_2.Name = "Slct_SpeedMode_2"
        Me.Slct_SpeedMode_2.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedMode_2.TabIndex = 149
        Me.Slct_SpeedMode_2.Text = "2"
        Me.Slct_SpeedMode_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedMode_2.UseVisualStyleBackColor = True
        '
        'Slct_SpeedMode_1
        '
        Me.Slct_SpeedMode_1.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_SpeedMode_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_SpeedMode_1.Location = New System.Drawing.Point(58, 46)
        Me.Slct_SpeedMode_1.Name = "Slct_SpeedMode_1"
        Me.Slct_SpeedMode_1.Size = New System.Drawing.Size(34, 28)
        Me.Slct_SpeedMode_1.TabIndex = 148
        Me.Slct_SpeedMode_1.Text = "1"
        Me.Slct_SpeedMode_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_SpeedMode_1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(29, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(28, 12)
        Me.Label9.TabIndex = 158
        Me.Label9.Text = "Axis"
        '
        'Set_DriveSpeed_X
        '
        Me.Set_DriveSpeed_X.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_DriveSpeed_X.Location = New System.Drawing.Point(401, 31)
        Me.Set_DriveSpeed_X.Name = "Set_DriveSpeed_X"
        Me.Set_DriveSpeed_X.Size = New System.Drawing.Size(68, 22)
        Me.Set_DriveSpeed_X.TabIndex = 149
        Me.Set_DriveSpeed_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_DriveSpeed_Y
        '
        Me.Set_DriveSpeed_Y.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_DriveSpeed_Y.Location = New System.Drawing.Point(401, 63)
        Me.Set_DriveSpeed_Y.Name = "Set_DriveSpeed_Y"
        Me.Set_DriveSpeed_Y.Size = New System.Drawing.Size(68, 22)
        Me.Set_DriveSpeed_Y.TabIndex = 150
        Me.Set_DriveSpeed_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_DriveSpeed_Z
        '
        Me.Set_DriveSpeed_Z.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_DriveSpeed_Z.Location = New System.Drawing.Point(401, 96)
        Me.Set_DriveSpeed_Z.Name = "Set_DriveSpeed_Z"
        Me.Set_DriveSpeed_Z.Size = New System.Drawing.Size(68, 22)
        Me.Set_DriveSpeed_Z.TabIndex = 151
        Me.Set_DriveSpeed_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Set_DriveSpeed_U
        '
        Me.Set_DriveSpeed_U.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_DriveSpeed_U.Location = New System.Drawing.Point(401, 127)
        Me.Set_DriveSpeed_U.Name = "Set_DriveSpeed_U"
        Me.Set_DriveSpeed_U.Size = New System.Drawing.Size(68, 22)
        Me.Set_DriveSpeed_U.TabIndex = 152
        Me.Set_DriveSpeed_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(409, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(36, 12)
        Me.Label1.TabIndex = 153
        Me.Label1.Text = "Speed"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(495, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(75, 12)
        Me.Label2.TabIndex = 155
        Me.Label2.Text = "UpDown Rate"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Rate_SpeedUpDown_U)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Rate_SpeedUpDown_Z)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Rate_SpeedUpDown_Y)
        Me.GroupBox3.Controls.Add(Me.Set_DriveSpeed_U)
        Me.GroupBox3.Controls.Add(Me.Rate_SpeedUpDown_X)
        Me.GroupBox3.Controls.Add(Me.Set_DriveSpeed_Z)
        Me.GroupBox3.Controls.Add(Me.Set_DriveSpeed_Y)
        Me.GroupBox3.Controls.Add(Me.Set_DriveSpeed_X)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Set_Preset_U)
        Me.GroupBox3.Controls.Add(Me.Set_Preset_Z)
        Me.GroupBox3.Controls.Add(Me.Set_Preset_Y)
        Me.GroupBox3.Controls.Add(Me.Set_Preset_X)
        Me.GroupBox3.Controls.Add(Me.Run_DriveP_U)
        Me.GroupBox3.Controls.Add(Me.Run_DriveP_Z)
        Me.GroupBox3.Controls.Add(Me.Run_DriveP_Y)
        Me.GroupBox3.Controls.Add(Me.Run_DriveP_X)
        Me.GroupBox3.Controls.Add(Me.Stop_Drive_U)
        Me.GroupBox3.Controls.Add(Me.Stop_Drive_Z)
        Me.GroupBox3.Controls.Add(Me.Stop_Drive_Y)
        Me.GroupBox3.Controls.Add(Me.Stop_Drive_X)
        Me.GroupBox3.Controls.Add(Me.Run_DriveM_U)
        Me.GroupBox3.Controls.Add(Me.Run_DriveM_Z)
        Me.GroupBox3.Controls.Add(Me.Run_DriveM_Y)
        Me.GroupBox3.Controls.Add(Me.Run_DriveM_X)
        Me.GroupBox3.Controls.Add(Me.Unit_Preset_U)
        Me.GroupBox3.Controls.Add(Me.Unit_Preset_Z)
        Me.GroupBox3.Controls.Add(Me.Unit_Preset_Y)
        Me.GroupBox3.Controls.Add(Me.Unit_Preset_X)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(285, 298)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(578, 157)
        Me.GroupBox3.TabIndex = 159
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Jog Operation"
        '
        'Rate_SpeedUpDown_U
        '
        Me.Rate_SpeedUpDown_U.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Rate_SpeedUpDown_U.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rate_SpeedUpDown_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rate_SpeedUpDown_U.Location = New System.Drawing.Point(497, 127)
        Me.Rate_SpeedUpDown_U.Name = "Rate_SpeedUpDown_U"
        Me.Rate_SpeedUpDown_U.Size = New System.Drawing.Size(62, 22)
        Me.Rate_SpeedUpDown_U.TabIndex = 198
        Me.Rate_SpeedUpDown_U.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Rate_SpeedUpDown_Z
        '
        Me.Rate_SpeedUpDown_Z.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Rate_SpeedUpDown_Z.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rate_SpeedUpDown_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rate_SpeedUpDown_Z.Location = New System.Drawing.Point(497, 96)
        Me.Rate_SpeedUpDown_Z.Name = "Rate_SpeedUpDown_Z"
        Me.Rate_SpeedUpDown_Z.Size = New System.Drawing.Size(62, 22)
        Me.Rate_SpeedUpDown_Z.TabIndex = 197
        Me.Rate_SpeedUpDown_Z.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Rate_SpeedUpDown_Y
        '
        Me.Rate_SpeedUpDown_Y.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Rate_SpeedUpDown_Y.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rate_SpeedUpDown_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rate_SpeedUpDown_Y.Location = New System.Drawing.Point(497, 65)
        Me.Rate_SpeedUpDown_Y.Name = "Rate_SpeedUpDown_Y"
        Me.Rate_SpeedUpDown_Y.Size = New System.Drawing.Size(62, 22)
        Me.Rate_SpeedUpDown_Y.TabIndex = 196
        Me.Rate_SpeedUpDown_Y.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Rate_SpeedUpDown_X
        '
        Me.Rate_SpeedUpDown_X.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Rate_SpeedUpDown_X.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Rate_SpeedUpDown_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Rate_SpeedUpDown_X.Location = New System.Drawing.Point(497, 34)
        Me.Rate_SpeedUpDown_X.Name = "Rate_SpeedUpDown_X"
        Me.Rate_SpeedUpDown_X.Size = New System.Drawing.Size(62, 22)
        Me.Rate_SpeedUpDown_X.TabIndex = 195
        Me.Rate_SpeedUpDown_X.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Lbl_PosClear)
        Me.GroupBox4.Controls.Add(Me.Set_Pos_U)
        Me.GroupBox4.Controls.Add(Me.Clr_Pos_U)
        Me.GroupBox4.Controls.Add(Me.Clr_Pos_Z)
        Me.GroupBox4.Controls.Add(Me.Clr_Pos_Y)
        Me.GroupBox4.Controls.Add(Me.Clr_Pos_X)
        Me.GroupBox4.Controls.Add(Me.Set_CSpeed_U)
        Me.GroupBox4.Controls.Add(Me.Set_CSpeed_Z)
        Me.GroupBox4.Controls.Add(Me.Set_CSpeed_Y)
        Me.GroupBox4.Controls.Add(Me.Set_CSpeed_X)
        Me.GroupBox4.Controls.Add(Me.Set_Pos_Z)
        Me.GroupBox4.Controls.Add(Me.Set_Pos_Y)
        Me.GroupBox4.Controls.Add(Me.Set_Pos_X)
        Me.GroupBox4.Controls.Add(Me.Unit_Pos_U)
        Me.GroupBox4.Controls.Add(Me.Unit_Pos_Z)
        Me.GroupBox4.Controls.Add(Me.Unit_Pos_Y)
        Me.GroupBox4.Controls.Add(Me.Unit_Pos_X)
        Me.GroupBox4.Controls.Add(Me.Lbl_Speed)
        Me.GroupBox4.Controls.Add(Me.Lbl_Position)
        Me.GroupBox4.Controls.Add(Me.Lbl_PosU)
        Me.GroupBox4.Controls.Add(Me.Lbl_PosZ)
        Me.GroupBox4.Controls.Add(Me.Lbl_PosY)
        Me.GroupBox4.Controls.Add(Me.Lbl_PosX)
        Me.GroupBox4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(58, 85)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(308, 187)
        Me.GroupBox4.TabIndex = 160
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Position/Speed"
        '
        'State_DriveRun_U
        '
        Me.State_DriveRun_U.Image = CType(resources.GetObject("State_DriveRun_U.Image"), System.Drawing.Image)
        Me.State_DriveRun_U.Location = New System.Drawing.Point(17, 230)
        Me.State_DriveRun_U.Name = "State_DriveRun_U"
        Me.State_DriveRun_U.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveRun_U.TabIndex = 147
        '
        'State_DriveRun_Z
        '
        Me.State_DriveRun_Z.Image = CType(resources.GetObject("State_DriveRun_Z.Image"), System.Drawing.Image)
        Me.State_DriveRun_Z.Location = New System.Drawing.Point(17, 192)
        Me.State_DriveRun_Z.Name = "State_DriveRun_Z"
        Me.State_DriveRun_Z.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveRun_Z.TabIndex = 146
        '
        'State_DriveRun_Y
        '
        Me.State_DriveRun_Y.Image = CType(resources.GetObject("State_DriveRun_Y.Image"), System.Drawing.Image)
        Me.State_DriveRun_Y.Location = New System.Drawing.Point(17, 154)
        Me.State_DriveRun_Y.Name = "State_DriveRun_Y"
        Me.State_DriveRun_Y.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveRun_Y.TabIndex = 145
        '
        'State_DriveRun_X
        '
        Me.State_DriveRun_X.Image = CType(resources.GetObject("State_DriveRun_X.Image"), System.Drawing.Image)
        Me.State_DriveRun_X.Location = New System.Drawing.Point(17, 116)
        Me.State_DriveRun_X.Name = "State_DriveRun_X"
        Me.State_DriveRun_X.Size = New System.Drawing.Size(33, 28)
        Me.State_DriveRun_X.TabIndex = 144
        '
        'Stop_HomeSearch
        '
        Me.Stop_HomeSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stop_HomeSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stop_HomeSearch.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_HomeSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stop_HomeSearch.Location = New System.Drawing.Point(93, 103)
        Me.Stop_HomeSearch.Name = "Stop_HomeSearch"
        Me.Stop_HomeSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stop_HomeSearch.Size = New System.Drawing.Size(49, 25)
        Me.Stop_HomeSearch.TabIndex = 162
        Me.Stop_HomeSearch.Text = "Stop"
        Me.Stop_HomeSearch.UseVisualStyleBackColor = False
        '
        'Run_HomeSearch
        '
        Me.Run_HomeSearch.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_HomeSearch.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_HomeSearch.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_HomeSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_HomeSearch.Location = New System.Drawing.Point(20, 103)
        Me.Run_HomeSearch.Name = "Run_HomeSearch"
        Me.Run_HomeSearch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_HomeSearch.Size = New System.Drawing.Size(57, 25)
        Me.Run_HomeSearch.TabIndex = 161
        Me.Run_HomeSearch.Text = "Run"
        Me.Run_HomeSearch.UseVisualStyleBackColor = False
        '
        'Slct_HomeSearchAxis_X
        '
        Me.Slct_HomeSearchAxis_X.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_HomeSearchAxis_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_HomeSearchAxis_X.Location = New System.Drawing.Point(12, 49)
        Me.Slct_HomeSearchAxis_X.Name = "Slct_HomeSearchAxis_X"
        Me.Slct_HomeSearchAxis_X.Size = New System.Drawing.Size(34, 28)
        Me.Slct_HomeSearchAxis_X.TabIndex = 163
        Me.Slct_HomeSearchAxis_X.Text = "X"
        Me.Slct_HomeSearchAxis_X.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_HomeSearchAxis_X.UseVisualStyleBackColor = True
        '
        'Slct_HomeSearchAxis_U
        '
        Me.Slct_HomeSearchAxis_U.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_HomeSearchAxis_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_HomeSearchAxis_U.Location = New System.Drawing.Point(133, 50)
        Me.Slct_HomeSearchAxis_U.Name = "Slct_HomeSearchAxis_U"
        Me.Slct_HomeSearchAxis_U.Size = New System.Drawing.Size(34, 28)
        Me.Slct_HomeSearchAxis_U.TabIndex = 166
        Me.Slct_HomeSearchAxis_U.Text = "U"
        Me.Slct_HomeSearchAxis_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_HomeSearchAxis_U.UseVisualStyleBackColor = True
        '
        'Slct_HomeSearchAxis_Z
        '
        Me.Slct_HomeSearchAxis_Z.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_HomeSearchAxis_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_HomeSearchAxis_Z.Location = New System.Drawing.Point(93, 49)
        Me.Slct_HomeSearchAxis_Z.Name = "Slct_HomeSearchAxis_Z"
        Me.Slct_HomeSearchAxis_Z.Size = New System.Drawing.Size(34, 28)
        Me.Slct_HomeSearchAxis_Z.TabIndex = 165
        Me.Slct_HomeSearchAxis_Z.Text = "Z"
        Me.Slct_HomeSearchAxis_Z.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_HomeSearchAxis_Z.UseVisualStyleBackColor = True
        '
        'Slct_HomeSearchAxis_Y
        '
        Me.Slct_HomeSearchAxis_Y.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_HomeSearchAxis_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_HomeSearchAxis_Y.Location = New System.Drawing.Point(53, 49)
        Me.Slct_HomeSearchAxis_Y.Name = "Slct_HomeSearchAxis_Y"
        Me.Slct_HomeSearchAxis_Y.Size = New System.Drawing.Size(34, 28)
        Me.Slct_HomeSearchAxis_Y.TabIndex = 164
        Me.Slct_HomeSearchAxis_Y.Text = "Y"
        Me.Slct_HomeSearchAxis_Y.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_HomeSearchAxis_Y.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Slct_HomeSearchAxis_U)
        Me.GroupBox5.Controls.Add(Me.Slct_HomeSearchAxis_Z)
        Me.GroupBox5.Controls.Add(Me.Slct_HomeSearchAxis_Y)
        Me.GroupBox5.Controls.Add(Me.Slct_HomeSearchAxis_X)
        Me.GroupBox5.Controls.Add(Me.Stop_HomeSearch)
        Me.GroupBox5.Controls.Add(Me.Run_HomeSearch)
        Me.GroupBox5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(59, 298)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(182, 157)
        Me.GroupBox5.TabIndex = 167
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Home Search"
        '
        'Slct_PrgMode_Index
        '
        Me.Slct_PrgMode_Index.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_PrgMode_Index.Location = New System.Drawing.Point(16, 27)
        Me.Slct_PrgMode_Index.Name = "Slct_PrgMode_Index"
        Me.Slct_PrgMode_Index.Size = New System.Drawing.Size(71, 21)
        Me.Slct_PrgMode_Index.TabIndex = 168
        Me.Slct_PrgMode_Index.TabStop = True
        Me.Slct_PrgMode_Index.Text = "Index"
        Me.Slct_PrgMode_Index.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_PrgMode_Index.UseVisualStyleBackColor = True
        '
        'Slct_PrgMode_Program
        '
        Me.Slct_PrgMode_Program.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_PrgMode_Program.Location = New System.Drawing.Point(93, 27)
        Me.Slct_PrgMode_Program.Name = "Slct_PrgMode_Program"
        Me.Slct_PrgMode_Program.Size = New System.Drawing.Size(71, 21)
        Me.Slct_PrgMode_Program.TabIndex = 169
        Me.Slct_PrgMode_Program.TabStop = True
        Me.Slct_PrgMode_Program.Text = "Program"
        Me.Slct_PrgMode_Program.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_PrgMode_Program.UseVisualStyleBackColor = True
        '
        'Set_ProgIndx_REG
        '
        Me.Set_ProgIndx_REG.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_ProgIndx_REG.Location = New System.Drawing.Point(169, 27)
        Me.Set_ProgIndx_REG.Name = "Set_ProgIndx_REG"
        Me.Set_ProgIndx_REG.Size = New System.Drawing.Size(61, 22)
        Me.Set_ProgIndx_REG.TabIndex = 170
        Me.Set_ProgIndx_REG.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Slct_ProgIndxAxis_U
        '
        Me.Slct_ProgIndxAxis_U.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_ProgIndxAxis_U.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_ProgIndxAxis_U.Location = New System.Drawing.Point(162, 23)
        Me.Slct_ProgIndxAxis_U.Name = "Slct_ProgIndxAxis_U"
        Me.Slct_ProgIndxAxis_U.Size = New System.Drawing.Size(34, 28)
        Me.Slct_ProgIndxAxis_U.TabIndex = 174
        Me.Slct_ProgIndxAxis_U.Text = "U"
        Me.Slct_ProgIndxAxis_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_ProgIndxAxis_U.UseVisualStyleBackColor = True
        '
        'Slct_ProgIndxAxis_Z
        '
        Me.Slct_ProgIndxAxis_Z.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_ProgIndxAxis_Z.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_ProgIndxAxis_Z.Location = New System.Drawing.Point(111, 23)
        Me.Slct_ProgIndxAxis_Z.Name = "Slct_ProgIndxAxis_Z"
        Me.Slct_ProgIndxAxis_Z.Size = New System.Drawing.Size(34, 28)
        Me.Slct_ProgIndxAxis_Z.TabIndex = 173
        Me.Slct_ProgIndxAxis_Z.Text = "Z"
        Me.Slct_ProgIndxAxis_Z.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_ProgIndxAxis_Z.UseVisualStyleBackColor = True
        '
        'Slct_ProgIndxAxis_Y
        '
        Me.Slct_ProgIndxAxis_Y.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_ProgIndxAxis_Y.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_ProgIndxAxis_Y.Location = New System.Drawing.Point(58, 23)
        Me.Slct_ProgIndxAxis_Y.Name = "Slct_ProgIndxAxis_Y"
        Me.Slct_ProgIndxAxis_Y.Size = New System.Drawing.Size(34, 28)
        Me.Slct_ProgIndxAxis_Y.TabIndex = 172
        Me.Slct_ProgIndxAxis_Y.Text = "Y"
        Me.Slct_ProgIndxAxis_Y.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_ProgIndxAxis_Y.UseVisualStyleBackColor = True
        '
        'Slct_ProgIndxAxis_X
        '
        Me.Slct_ProgIndxAxis_X.Appearance = System.Windows.Forms.Appearance.Button
        Me.Slct_ProgIndxAxis_X.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Slct_ProgIndxAxis_X.Location = New System.Drawing.Point(7, 23)
        Me.Slct_ProgIndxAxis_X.Name = "Slct_ProgIndxAxis_X"
        Me.Slct_ProgIndxAxis_X.Size = New System.Drawing.Size(34, 28)
        Me.Slct_ProgIndxAxis_X.TabIndex = 171
        Me.Slct_ProgIndxAxis_X.Text = "X"
        Me.Slct_ProgIndxAxis_X.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Slct_ProgIndxAxis_X.UseVisualStyleBackColor = True
        '
        'Stop_ProgIndx
        '
        Me.Stop_ProgIndx.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Stop_ProgIndx.Cursor = System.Windows.Forms.Cursors.Default
        Me.Stop_ProgIndx.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_ProgIndx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Stop_ProgIndx.Location = New System.Drawing.Point(246, 107)
        Me.Stop_ProgIndx.Name = "Stop_ProgIndx"
        Me.Stop_ProgIndx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Stop_ProgIndx.Size = New System.Drawing.Size(49, 25)
        Me.Stop_ProgIndx.TabIndex = 181
        Me.Stop_ProgIndx.Text = "Stop"
        Me.Stop_ProgIndx.UseVisualStyleBackColor = False
        '
        'Step_ProgIndx
        '
        Me.Step_ProgIndx.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Step_ProgIndx.Cursor = System.Windows.Forms.Cursors.Default
        Me.Step_ProgIndx.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Step_ProgIndx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Step_ProgIndx.Location = New System.Drawing.Point(247, 65)
        Me.Step_ProgIndx.Name = "Step_ProgIndx"
        Me.Step_ProgIndx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Step_ProgIndx.Size = New System.Drawing.Size(57, 25)
        Me.Step_ProgIndx.TabIndex = 180
        Me.Step_ProgIndx.Text = "Step"
        Me.Step_ProgIndx.UseVisualStyleBackColor = False
        '
        'Run_ProgIndx
        '
        Me.Run_ProgIndx.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Run_ProgIndx.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_ProgIndx.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Run_ProgIndx.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Run_ProgIndx.Location = New System.Drawing.Point(246, 27)
        Me.Run_ProgIndx.Name = "Run_ProgIndx"
        Me.Run_ProgIndx.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_ProgIndx.Size = New System.Drawing.Size(49, 25)
        Me.Run_ProgIndx.TabIndex = 179
        Me.Run_ProgIndx.Text = "Run"
        Me.Run_ProgIndx.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(175, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(28, 12)
        Me.Label10.TabIndex = 182
        Me.Label10.Text = "REG"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Run_ProgIndxAxis_U)
        Me.GroupBox6.Controls.Add(Me.Run_ProgIndxAxis_Z)
        Me.GroupBox6.Controls.Add(Me.Run_ProgIndxAxis_Y)
        Me.GroupBox6.Controls.Add(Me.Run_ProgIndxAxis_X)
        Me.GroupBox6.Controls.Add(Me.Slct_ProgIndxAxis_U)
        Me.GroupBox6.Controls.Add(Me.Slct_ProgIndxAxis_Z)
        Me.GroupBox6.Controls.Add(Me.Slct_ProgIndxAxis_Y)
        Me.GroupBox6.Controls.Add(Me.Slct_ProgIndxAxis_X)
        Me.GroupBox6.Location = New System.Drawing.Point(7, 65)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(211, 94)
        Me.GroupBox6.TabIndex = 183
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Axis Select"
        '
        'Run_ProgIndxAxis_U
        '
        Me.Run_ProgIndxAxis_U.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Run_ProgIndxAxis_U.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Run_ProgIndxAxis_U.Location = New System.Drawing.Point(155, 60)
        Me.Run_ProgIndxAxis_U.Name = "Run_ProgIndxAxis_U"
        Me.Run_ProgIndxAxis_U.Size = New System.Drawing.Size(44, 22)
        Me.Run_ProgIndxAxis_U.TabIndex = 200
        Me.Run_ProgIndxAxis_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Run_ProgIndxAxis_Z
        '
        Me.Run_ProgIndxAxis_Z.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Run_ProgIndxAxis_Z.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Run_ProgIndxAxis_Z.Location = New System.Drawing.Point(105, 60)
        Me.Run_ProgIndxAxis_Z.Name = "Run_ProgIndxAxis_Z"
        Me.Run_ProgIndxAxis_Z.Size = New System.Drawing.Size(44, 22)
        Me.Run_ProgIndxAxis_Z.TabIndex = 199
        Me.Run_ProgIndxAxis_Z.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Run_ProgIndxAxis_Y
        '
        Me.Run_ProgIndxAxis_Y.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Run_ProgIndxAxis_Y.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Run_ProgIndxAxis_Y.Location = New System.Drawing.Point(55, 60)
        Me.Run_ProgIndxAxis_Y.Name = "Run_ProgIndxAxis_Y"
        Me.Run_ProgIndxAxis_Y.Size = New System.Drawing.Size(44, 22)
        Me.Run_ProgIndxAxis_Y.TabIndex = 198
        Me.Run_ProgIndxAxis_Y.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Run_ProgIndxAxis_X
        '
        Me.Run_ProgIndxAxis_X.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Run_ProgIndxAxis_X.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Run_ProgIndxAxis_X.Location = New System.Drawing.Point(5, 60)
        Me.Run_ProgIndxAxis_X.Name = "Run_ProgIndxAxis_X"
        Me.Run_ProgIndxAxis_X.Size = New System.Drawing.Size(44, 22)
        Me.Run_ProgIndxAxis_X.TabIndex = 197
        Me.Run_ProgIndxAxis_X.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.GroupBox6)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Controls.Add(Me.Stop_ProgIndx)
        Me.GroupBox7.Controls.Add(Me.Step_ProgIndx)
        Me.GroupBox7.Controls.Add(Me.Run_ProgIndx)
        Me.GroupBox7.Controls.Add(Me.Set_ProgIndx_REG)
        Me.GroupBox7.Controls.Add(Me.Slct_PrgMode_Program)
        Me.GroupBox7.Controls.Add(Me.Slct_PrgMode_Index)
        Me.GroupBox7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(285, 461)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(333, 165)
        Me.GroupBox7.TabIndex = 184
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Index/Program"
        '
        'Disp_ABSPositionSet
        '
        Me.Disp_ABSPositionSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Disp_ABSPositionSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.Disp_ABSPositionSet.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_ABSPositionSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Disp_ABSPositionSet.Location = New System.Drawing.Point(707, 593)
        Me.Disp_ABSPositionSet.Name = "Disp_ABSPositionSet"
        Me.Disp_ABSPositionSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Disp_ABSPositionSet.Size = New System.Drawing.Size(153, 33)
        Me.Disp_ABSPositionSet.TabIndex = 188
        Me.Disp_ABSPositionSet.Text = "ABS.Position Set"
        Me.Disp_ABSPositionSet.UseVisualStyleBackColor = False
        '
        'Disp_InputOutput
        '
        Me.Disp_InputOutput.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Disp_InputOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.Disp_InputOutput.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_InputOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Disp_InputOutput.Location = New System.Drawing.Point(707, 553)
        Me.Disp_InputOutput.Name = "Disp_InputOutput"
        Me.Disp_InputOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Disp_InputOutput.Size = New System.Drawing.Size(153, 33)
        Me.Disp_InputOutput.TabIndex = 187
        Me.Disp_InputOutput.Text = "Input/Output"
        Me.Disp_InputOutput.UseVisualStyleBackColor = False
        '
        'Disp_ParameterMode
        '
        Me.Disp_ParameterMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Disp_ParameterMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.Disp_ParameterMode.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_ParameterMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Disp_ParameterMode.Location = New System.Drawing.Point(707, 473)
        Me.Disp_ParameterMode.Name = "Disp_ParameterMode"
        Me.Disp_ParameterMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Disp_ParameterMode.Size = New System.Drawing.Size(153, 33)
        Me.Disp_ParameterMode.TabIndex = 185
        Me.Disp_ParameterMode.Text = "Parameter/Mode"
        Me.Disp_ParameterMode.UseVisualStyleBackColor = False
        '
        'Disp_ProgramEdit
        '
        Me.Disp_ProgramEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Disp_ProgramEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.Disp_ProgramEdit.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_ProgramEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Disp_ProgramEdit.Location = New System.Drawing.Point(707, 513)
        Me.Disp_ProgramEdit.Name = "Disp_ProgramEdit"
        Me.Disp_ProgramEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Disp_ProgramEdit.Size = New System.Drawing.Size(153, 33)
        Me.Disp_ProgramEdit.TabIndex = 186
        Me.Disp_ProgramEdit.Text = "Program Edit"
        Me.Disp_ProgramEdit.UseVisualStyleBackColor = False
        '
        'Chg_MR
        '
        Me.Chg_MR.Location = New System.Drawing.Point(799, 44)
        Me.Chg_MR.Name = "Chg_MR"
        Me.Chg_MR.Size = New System.Drawing.Size(61, 19)
        Me.Chg_MR.TabIndex = 191
        Me.Chg_MR.Text = "Select"
        Me.Chg_MR.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(639, 47)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(83, 12)
        Me.Label16.TabIndex = 192
        Me.Label16.Text = "Transfer Speed"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.Control
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(295, 47)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(26, 12)
        Me.Label17.TabIndex = 193
        Me.Label17.Text = "Unit"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileFToolStripMenuItem, Me.OptionToolStripMenuItem, Me.HelpHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(879, 24)
        Me.MenuStrip1.TabIndex = 194
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileFToolStripMenuItem
        '
        Me.FileFToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenOToolStripMenuItem, Me.SaveSToolStripMenuItem, Me.ToolStripSeparator1, Me.UpLoadToolStripMenuItem, Me.DownLoadToolStripMenuItem, Me.ToolStripSeparator2, Me.ExitXToolStripMenuItem})
        Me.FileFToolStripMenuItem.Name = "FileFToolStripMenuItem"
        Me.FileFToolStripMenuItem.Size = New System.Drawing.Size(51, 20)
        Me.FileFToolStripMenuItem.Text = "File(F)"
        '
        'OpenOToolStripMenuItem
        '
        Me.OpenOToolStripMenuItem.Name = "OpenOToolStripMenuItem"
        Me.OpenOToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.OpenOToolStripMenuItem.Text = "Open(O)"
        '
        'SaveSToolStripMenuItem
        '
        Me.SaveSToolStripMenuItem.Name = "SaveSToolStripMenuItem"
        Me.SaveSToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.SaveSToolStripMenuItem.Text = "Save(S)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(128, 6)
        '
        'UpLoadToolStripMenuItem
        '
        Me.UpLoadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALLToolStripMenuItem, Me.ProgramToolStripMenuItem, Me.ParameterToolStripMenuItem})
        Me.UpLoadToolStripMenuItem.Name = "UpLoadToolStripMenuItem"
        Me.UpLoadToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.UpLoadToolStripMenuItem.Text = "UpLoad"
        '
        'ALLToolStripMenuItem
        '
        Me.ALLToolStripMenuItem.Name = "ALLToolStripMenuItem"
        Me.ALLToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ALLToolStripMenuItem.Text = "ALL"
        '
        'ProgramToolStripMenuItem
        '
        Me.ProgramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALLToolStripMenuItem1, Me.XaxisToolStripMenuItem, Me.YaxisToolStripMenuItem, Me.ZaxisToolStripMenuItem, Me.UaxisToolStripMenuItem})
        Me.ProgramToolStripMenuItem.Name = "ProgramToolStripMenuItem"
        Me.ProgramToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ProgramToolStripMenuItem.Text = "Program"
        '
        'ALLToolStripMenuItem1
        '
        Me.ALLToolStripMenuItem1.Name = "ALLToolStripMenuItem1"
        Me.ALLToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.ALLToolStripMenuItem1.Text = "ALL"
        '
        'XaxisToolStripMenuItem
        '
        Me.XaxisToolStripMenuItem.Name = "XaxisToolStripMenuItem"
        Me.XaxisToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.XaxisToolStripMenuItem.Text = "X-axis"
        '
        'YaxisToolStripMenuItem
        '
        Me.YaxisToolStripMenuItem.Name = "YaxisToolStripMenuItem"
        Me.YaxisToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.YaxisToolStripMenuItem.Text = "Y-axis"
        '
        'ZaxisToolStripMenuItem
        '
        Me.ZaxisToolStripMenuItem.Name = "ZaxisToolStripMenuItem"
        Me.ZaxisToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.ZaxisToolStripMenuItem.Text = "Z-axis"
        '
        'UaxisToolStripMenuItem
        '
        Me.UaxisToolStripMenuItem.Name = "UaxisToolStripMenuItem"
        Me.UaxisToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.UaxisToolStripMenuItem.Text = "U-axis"
        '
        'ParameterToolStripMenuItem
        '
        Me.ParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALLToolStripMenuItem2, Me.XaxisToolStripMenuItem1, Me.YaxisToolStripMenuItem1, Me.ZaxisToolStripMenuItem1, Me.UaxisToolStripMenuItem1})
        Me.ParameterToolStripMenuItem.Name = "ParameterToolStripMenuItem"
        Me.ParameterToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.ParameterToolStripMenuItem.Text = "Parameter"
        '
        'ALLToolStripMenuItem2
        '
        Me.ALLToolStripMenuItem2.Name = "ALLToolStripMenuItem2"
        Me.ALLToolStripMenuItem2.Size = New System.Drawing.Size(107, 22)
        Me.ALLToolStripMenuItem2.Text = "ALL"
        '
        'XaxisToolStripMenuItem1
        '
        Me.XaxisToolStripMenuItem1.Name = "XaxisToolStripMenuItem1"
        Me.XaxisToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.XaxisToolStripMenuItem1.Text = "X-axis"
        '
        'YaxisToolStripMenuItem1
        '
        Me.YaxisToolStripMenuItem1.Name = "YaxisToolStripMenuItem1"
        Me.YaxisToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.YaxisToolStripMenuItem1.Text = "Y-axis"
        '
        'ZaxisToolStripMenuItem1
        '
        Me.ZaxisToolStripMenuItem1.Name = "ZaxisToolStripMenuItem1"
        Me.ZaxisToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.ZaxisToolStripMenuItem1.Text = "Z-axis"
        '
        'UaxisToolStripMenuItem1
        '
        Me.UaxisToolStripMenuItem1.Name = "UaxisToolStripMenuItem1"
        Me.UaxisToolStripMenuItem1.Size = New System.Drawing.Size(107, 22)
        Me.UaxisToolStripMenuItem1.Text = "U-axis"
        '
        'DownLoadToolStripMenuItem
        '
        Me.DownLoadToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALLToolStripMenuItem3, Me.ProgramToolStripMenuItem1, Me.ParameterToolStripMenuItem1})
        Me.DownLoadToolStripMenuItem.Name = "DownLoadToolStripMenuItem"
        Me.DownLoadToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.DownLoadToolStripMenuItem.Text = "DownLoad"
        '
        'ALLToolStripMenuItem3
        '
        Me.ALLToolStripMenuItem3.Name = "ALLToolStripMenuItem3"
        Me.ALLToolStripMenuItem3.Size = New System.Drawing.Size(127, 22)
        Me.ALLToolStripMenuItem3.Text = "ALL"
        '
        'ProgramToolStripMenuItem1
        '
        Me.ProgramToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALLToolStripMenuItem4, Me.XaxisToolStripMenuItem2, Me.YaxisToolStripMenuItem2, Me.ZaxisToolStripMenuItem2, Me.UaxisToolStripMenuItem2})
        Me.ProgramToolStripMenuItem1.Name = "ProgramToolStripMenuItem1"
        Me.ProgramToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.ProgramToolStripMenuItem1.Text = "Program"
        '
        'ALLToolStripMenuItem4
        '
        Me.ALLToolStripMenuItem4.Name = "ALLToolStripMenuItem4"
        Me.ALLToolStripMenuItem4.Size = New System.Drawing.Size(107, 22)
        Me.ALLToolStripMenuItem4.Text = "ALL"
        '
        'XaxisToolStripMenuItem2
        '
        Me.XaxisToolStripMenuItem2.Name = "XaxisToolStripMenuItem2"
        Me.XaxisToolStripMenuItem2.Size = New System.Drawing.Size(107, 22)
        Me.XaxisToolStripMenuItem2.Text = "X-axis"
        '
        'YaxisToolStripMenuItem2
        '
        Me.YaxisToolStripMenuItem2.Name = "YaxisToolStripMenuItem2"
        Me.YaxisToolStripMenuItem2.Size = New System.Drawing.Size(107, 22)
        Me.YaxisToolStripMenuItem2.Text = "Y-axis"
        '
        'ZaxisToolStripMenuItem2
        '
        Me.ZaxisToolStripMenuItem2.Name = "ZaxisToolStripMenuItem2"
        Me.ZaxisToolStripMenuItem2.Size = New System.Drawing.Size(107, 22)
        Me.ZaxisToolStripMenuItem2.Text = "Z-axis"
        '
        'UaxisToolStripMenuItem2
        '
        Me.UaxisToolStripMenuItem2.Name = "UaxisToolStripMenuItem2"
        Me.UaxisToolStripMenuItem2.Size = New System.Drawing.Size(107, 22)
        Me.UaxisToolStripMenuItem2.Text = "U-axis"
        '
        'ParameterToolStripMenuItem1
        '
        Me.ParameterToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALLToolStripMenuItem5, Me.XaxisToolStripMenuItem3, Me.YaxisToolStripMenuItem3, Me.ZaxisToolStripMenuItem3, Me.UaxisToolStripMenuItem3})
        Me.ParameterToolStripMenuItem1.Name = "ParameterToolStripMenuItem1"
        Me.ParameterToolStripMenuItem1.Size = New System.Drawing.Size(127, 22)
        Me.ParameterToolStripMenuItem1.Text = "Parameter"
        '
        'ALLToolStripMenuItem5
        '
        Me.ALLToolStripMenuItem5.Name = "ALLToolStripMenuItem5"
        Me.ALLToolStripMenuItem5.Size = New System.Drawing.Size(107, 22)
        Me.ALLToolStripMenuItem5.Text = "ALL"
        '
        'XaxisToolStripMenuItem3
        '
        Me.XaxisToolStripMenuItem3.Name = "XaxisToolStripMenuItem3"
        Me.XaxisToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.XaxisToolStripMenuItem3.Text = "X-axis"
        '
        'YaxisToolStripMenuItem3
        '
        Me.YaxisToolStripMenuItem3.Name = "YaxisToolStripMenuItem3"
        Me.YaxisToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.YaxisToolStripMenuItem3.Text = "Y-axis"
        '
        'ZaxisToolStripMenuItem3
        '
        Me.ZaxisToolStripMenuItem3.Name = "ZaxisToolStripMenuItem3"
        Me.ZaxisToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.ZaxisToolStripMenuItem3.Text = "Z-axis"
        '
        'UaxisToolStripMenuItem3
        '
        Me.UaxisToolStripMenuItem3.Name = "UaxisToolStripMenuItem3"
        Me.UaxisToolStripMenuItem3.Size = New System.Drawing.Size(107, 22)
        Me.UaxisToolStripMenuItem3.Text = "U-axis"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(128, 6)
        '
        'ExitXToolStripMenuItem
        '
        Me.ExitXToolStripMenuItem.Name = "ExitXToolStripMenuItem"
        Me.ExitXToolStripMenuItem.Size = New System.Drawing.Size(131, 22)
        Me.ExitXToolStripMenuItem.Text = "Exit(X)"
        '
        'OptionToolStripMenuItem
        '
        Me.OptionToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ScanTimeToolStripMenuItem, Me.ScaleToolStripMenuItem})
        Me.OptionToolStripMenuItem.Name = "OptionToolStripMenuItem"
        Me.OptionToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionToolStripMenuItem.Text = "Option"
        '
        'ScanTimeToolStripMenuItem
        '
        Me.ScanTimeToolStripMenuItem.Name = "ScanTimeToolStripMenuItem"
        Me.ScanTimeToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.ScanTimeToolStripMenuItem.Text = "ScanTime"
        '
        'ScaleToolStripMenuItem
        '
        Me.ScaleToolStripMenuItem.Name = "ScaleToolStripMenuItem"
        Me.ScaleToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.ScaleToolStripMenuItem.Text = "Scale"
        '
        'HelpHToolStripMenuItem
        '
        Me.HelpHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerisonVToolStripMenuItem})
        Me.HelpHToolStripMenuItem.Name = "HelpHToolStripMenuItem"
        Me.HelpHToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.HelpHToolStripMenuItem.Text = "Help(H)"
        '
        'VerisonVToolStripMenuItem
        '
        Me.VerisonVToolStripMenuItem.Name = "VerisonVToolStripMenuItem"
        Me.VerisonVToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.VerisonVToolStripMenuItem.Text = "Verison(V)"
        '
        'RcvMng_Timer
        '
        Me.RcvMng_Timer.Interval = 50
        '
        'Disp_DebugError
        '
        Me.Disp_DebugError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_DebugError.Location = New System.Drawing.Point(24, 590)
        Me.Disp_DebugError.Name = "Disp_DebugError"
        Me.Disp_DebugError.Size = New System.Drawing.Size(239, 44)
        Me.Disp_DebugError.TabIndex = 195
        Me.Disp_DebugError.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(29, 574)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(107, 12)
        Me.Label18.TabIndex = 196
        Me.Label18.Text = "デバッグ用の表示です"
        Me.Label18.Visible = False
        '
        'UpLoad_Timer
        '
        Me.UpLoad_Timer.Interval = 500
        '
        'Disp_SelectMR
        '
        Me.Disp_SelectMR.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Disp_SelectMR.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_SelectMR.Location = New System.Drawing.Point(327, 41)
        Me.Disp_SelectMR.Name = "Disp_SelectMR"
        Me.Disp_SelectMR.Size = New System.Drawing.Size(306, 22)
        Me.Disp_SelectMR.TabIndex = 197
        Me.Disp_SelectMR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Disp_SelectSpeed
        '
        Me.Disp_SelectSpeed.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Disp_SelectSpeed.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Disp_SelectSpeed.Location = New System.Drawing.Point(725, 41)
        Me.Disp_SelectSpeed.Name = "Disp_SelectSpeed"
        Me.Disp_SelectSpeed.Size = New System.Drawing.Size(68, 22)
        Me.Disp_SelectSpeed.TabIndex = 198
        Me.Disp_SelectSpeed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PrgUpLoad_Timer
        '
        Me.PrgUpLoad_Timer.Interval = 500
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(191, 553)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(72, 27)
        Me.Button1.TabIndex = 199
        Me.Button1.Text = "テスト"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Disp_Message
        '
        Me.Disp_Message.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_Message.Location = New System.Drawing.Point(6, 15)
        Me.Disp_Message.Name = "Disp_Message"
        Me.Disp_Message.Size = New System.Drawing.Size(274, 25)
        Me.Disp_Message.TabIndex = 200
        Me.Disp_Message.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Disp_Message)
        Me.GroupBox8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(6, 27)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(286, 46)
        Me.GroupBox8.TabIndex = 201
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Error Message"
        '
        'Stop_EMG
        '
        Me.Stop_EMG.BackColor = System.Drawing.Color.Yellow
        Me.Stop_EMG.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Stop_EMG.Location = New System.Drawing.Point(96, 488)
        Me.Stop_EMG.Name = "Stop_EMG"
        Me.Stop_EMG.Size = New System.Drawing.Size(88, 65)
        Me.Stop_EMG.TabIndex = 202
        Me.Stop_EMG.Text = "EMG STOP"
        Me.Stop_EMG.UseVisualStyleBackColor = False
        '
        'Dbg_List
        '
        Me.Dbg_List.FormattingEnabled = True
        Me.Dbg_List.ItemHeight = 12
        Me.Dbg_List.Location = New System.Drawing.Point(29, 660)
        Me.Dbg_List.Name = "Dbg_List"
        Me.Dbg_List.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.Dbg_List.Size = New System.Drawing.Size(605, 88)
        Me.Dbg_List.TabIndex = 203
        '
        'Dbg_Btn_Copy
        '
        Me.Dbg_Btn_Copy.Location = New System.Drawing.Point(653, 710)
        Me.Dbg_Btn_Copy.Name = "Dbg_Btn_Copy"
        Me.Dbg_Btn_Copy.Size = New System.Drawing.Size(65, 37)
        Me.Dbg_Btn_Copy.TabIndex = 204
        Me.Dbg_Btn_Copy.Text = "コピー"
        Me.Dbg_Btn_Copy.UseVisualStyleBackColor = True
        '
        'MR440AU_Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(879, 648)
        Me.Controls.Add(Me.Dbg_Btn_Copy)
        Me.Controls.Add(Me.Dbg_List)
        Me.Controls.Add(Me.Stop_EMG)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.State_DriveStop_U)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.State_DriveStop_Z)
        Me.Controls.Add(Me.Lbl_Drive)
        Me.Controls.Add(Me.State_DriveRun_U)
        Me.Controls.Add(Me.Disp_SelectSpeed)
        Me.Controls.Add(Me.Disp_SelectMR)
        Me.Controls.Add(Me.State_DriveStop_Y)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Disp_DebugError)
        Me.Controls.Add(Me.State_DriveStop_X)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.State_DriveRun_Z)
        Me.Controls.Add(Me.Chg_MR)
        Me.Controls.Add(Me.Disp_ABSPositionSet)
        Me.Controls.Add(Me.Disp_InputOutput)
        Me.Controls.Add(Me.Disp_ParameterMode)
        Me.Controls.Add(Me.State_DriveRun_Y)
        Me.Controls.Add(Me.Disp_ProgramEdit)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.State_DriveRun_X)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MR440AU_Main"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Main"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Disp_SelectSpeed_Axis.ResumeLayout(False)
        Me.Disp_SelectSpeed_Axis.PerformLayout()
        CType(Me.Set_DriveSpeed_X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Set_DriveSpeed_Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Set_DriveSpeed_Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Set_DriveSpeed_U, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.Set_ProgIndx_REG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
