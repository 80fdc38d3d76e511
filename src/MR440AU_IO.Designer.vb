Partial Class MR440AU_IO
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MR440AU_IO))
        Me.Mng_Exit = New System.Windows.Forms.Button()
        Me.Chk_NameChange = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.StateOFF_OUT1_U = New System.Windows.Forms.Label()
        Me.StateON_OUT1_U = New System.Windows.Forms.Label()
        Me.StateOFF_OUT0_U = New System.Windows.Forms.Label()
        Me.StateON_OUT0_U = New System.Windows.Forms.Label()
        Me.OUT1_U = New System.Windows.Forms.Label()
        Me.OUT0_U = New System.Windows.Forms.Label()
        Me.StateOFF_OUT1_Z = New System.Windows.Forms.Label()
        Me.StateON_OUT1_Z = New System.Windows.Forms.Label()
        Me.StateOFF_OUT0_Z = New System.Windows.Forms.Label()
        Me.StateON_OUT0_Z = New System.Windows.Forms.Label()
        Me.OUT1_Z = New System.Windows.Forms.Label()
        Me.OUT0_Z = New System.Windows.Forms.Label()
        Me.StateOFF_OUT1_Y = New System.Windows.Forms.Label()
        Me.StateON_OUT1_Y = New System.Windows.Forms.Label()
        Me.StateOFF_OUT0_Y = New System.Windows.Forms.Label()
        Me.StateON_OUT0_Y = New System.Windows.Forms.Label()
        Me.OUT1_Y = New System.Windows.Forms.Label()
        Me.OUT0_Y = New System.Windows.Forms.Label()
        Me.StateOFF_OUT1_X = New System.Windows.Forms.Label()
        Me.StateON_OUT1_X = New System.Windows.Forms.Label()
        Me.StateOFF_OUT0_X = New System.Windows.Forms.Label()
        Me.StateON_OUT0_X = New System.Windows.Forms.Label()
        Me.OUT1_X = New System.Windows.Forms.Label()
        Me.OUT0_X = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.StateOFF_HOME_U = New System.Windows.Forms.Label()
        Me.StateOFF_HOME_Z = New System.Windows.Forms.Label()
        Me.StateOFF_HOME_Y = New System.Windows.Forms.Label()
        Me.ECZ_U = New System.Windows.Forms.Label()
        Me.ECZ_Z = New System.Windows.Forms.Label()
        Me.ECZ_Y = New System.Windows.Forms.Label()
        Me.ECZ_X = New System.Windows.Forms.Label()
        Me.INPOS_U = New System.Windows.Forms.Label()
        Me.StateOFF_INPOS_U = New System.Windows.Forms.Label()
        Me.HOME_U = New System.Windows.Forms.Label()
        Me.StateOFF_ECZ_U = New System.Windows.Forms.Label()
        Me.NHOME_U = New System.Windows.Forms.Label()
        Me.StateOFF_NHOME_U = New System.Windows.Forms.Label()
        Me.LMTM_U = New System.Windows.Forms.Label()
        Me.StateOFF_LMTM_U = New System.Windows.Forms.Label()
        Me.StateOFF_LMTP_U = New System.Windows.Forms.Label()
        Me.LMTP_U = New System.Windows.Forms.Label()
        Me.INPOS_Z = New System.Windows.Forms.Label()
        Me.StateOFF_INPOS_Z = New System.Windows.Forms.Label()
        Me.HOME_Z = New System.Windows.Forms.Label()
        Me.StateOFF_ECZ_Z = New System.Windows.Forms.Label()
        Me.NHOME_Z = New System.Windows.Forms.Label()
        Me.StateOFF_NHOME_Z = New System.Windows.Forms.Label()
        Me.LMTM_Z = New System.Windows.Forms.Label()
        Me.StateOFF_LMTM_Z = New System.Windows.Forms.Label()
        Me.StateOFF_LMTP_Z = New System.Windows.Forms.Label()
        Me.LMTP_Z = New System.Windows.Forms.Label()
        Me.INPOS_Y = New System.Windows.Forms.Label()
        Me.StateOFF_INPOS_Y = New System.Windows.Forms.Label()
        Me.HOME_Y = New System.Windows.Forms.Label()
        Me.StateOFF_ECZ_Y = New System.Windows.Forms.Label()
        Me.NHOME_Y = New System.Windows.Forms.Label()
        Me.StateOFF_NHOME_Y = New System.Windows.Forms.Label()
        Me.LMTM_Y = New System.Windows.Forms.Label()
        Me.StateOFF_LMTM_Y = New System.Windows.Forms.Label()
        Me.StateOFF_LMTP_Y = New System.Windows.Forms.Label()
        Me.LMTP_Y = New System.Windows.Forms.Label()
        Me.ALARM_U = New System.Windows.Forms.Label()
        Me.StateOFF_ALARM_U = New System.Windows.Forms.Label()
        Me.ALARM_Z = New System.Windows.Forms.Label()
        Me.StateOFF_ALARM_Z = New System.Windows.Forms.Label()
        Me.ALARM_Y = New System.Windows.Forms.Label()
        Me.StateOFF_ALARM_Y = New System.Windows.Forms.Label()
        Me.ALARM_X = New System.Windows.Forms.Label()
        Me.INPOS_X = New System.Windows.Forms.Label()
        Me.HOME_X = New System.Windows.Forms.Label()
        Me.NHOME_X = New System.Windows.Forms.Label()
        Me.LMTM_X = New System.Windows.Forms.Label()
        Me.StateOFF_LMTP_X = New System.Windows.Forms.Label()
        Me.LMTP_X = New System.Windows.Forms.Label()
        Me.StateON_LMTP_X = New System.Windows.Forms.Label()
        Me.StateOFF_HOME_X = New System.Windows.Forms.Label()
        Me.StateOFF_ALARM_X = New System.Windows.Forms.Label()
        Me.StateOFF_INPOS_X = New System.Windows.Forms.Label()
        Me.StateOFF_ECZ_X = New System.Windows.Forms.Label()
        Me.StateOFF_NHOME_X = New System.Windows.Forms.Label()
        Me.StateOFF_LMTM_X = New System.Windows.Forms.Label()
        Me.StateON_LMTM_X = New System.Windows.Forms.Label()
        Me.StateON_NHOME_X = New System.Windows.Forms.Label()
        Me.StateON_HOME_X = New System.Windows.Forms.Label()
        Me.StateON_ECZ_X = New System.Windows.Forms.Label()
        Me.StateON_INPOS_X = New System.Windows.Forms.Label()
        Me.StateON_ALARM_X = New System.Windows.Forms.Label()
        Me.StateON_LMTP_Y = New System.Windows.Forms.Label()
        Me.StateON_LMTM_Y = New System.Windows.Forms.Label()
        Me.StateON_NHOME_Y = New System.Windows.Forms.Label()
        Me.StateON_HOME_Y = New System.Windows.Forms.Label()
        Me.StateON_ECZ_Y = New System.Windows.Forms.Label()
        Me.StateON_INPOS_Y = New System.Windows.Forms.Label()
        Me.StateON_ALARM_Y = New System.Windows.Forms.Label()
        Me.StateON_LMTP_Z = New System.Windows.Forms.Label()
        Me.StateON_LMTM_Z = New System.Windows.Forms.Label()
        Me.StateON_NHOME_Z = New System.Windows.Forms.Label()
        Me.StateON_HOME_Z = New System.Windows.Forms.Label()
        Me.StateON_ECZ_Z = New System.Windows.Forms.Label()
        Me.StateON_INPOS_Z = New System.Windows.Forms.Label()
        Me.StateON_ALARM_Z = New System.Windows.Forms.Label()
        Me.StateON_LMTP_U = New System.Windows.Forms.Label()
        Me.StateON_LMTM_U = New System.Windows.Forms.Label()
        Me.StateON_NHOME_U = New System.Windows.Forms.Label()
        Me.StateON_HOME_U = New System.Windows.Forms.Label()
        Me.StateON_ECZ_U = New System.Windows.Forms.Label()
        Me.StateON_INPOS_U = New System.Windows.Forms.Label()
        Me.StateON_ALARM_U = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.StateOFF_EX_OUTP15 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP14 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP13 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP12 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP11 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP10 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP9 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP8 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP7 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP6 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP5 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP4 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP3 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP2 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP1 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_OUTP0 = New System.Windows.Forms.Label()
        Me.EX_OUTP15 = New System.Windows.Forms.Label()
        Me.EX_OUTP14 = New System.Windows.Forms.Label()
        Me.EX_OUTP13 = New System.Windows.Forms.Label()
        Me.EX_OUTP12 = New System.Windows.Forms.Label()
        Me.EX_OUTP11 = New System.Windows.Forms.Label()
        Me.EX_OUTP10 = New System.Windows.Forms.Label()
        Me.EX_OUTP9 = New System.Windows.Forms.Label()
        Me.EX_OUTP8 = New System.Windows.Forms.Label()
        Me.EX_OUTP7 = New System.Windows.Forms.Label()
        Me.EX_OUTP6 = New System.Windows.Forms.Label()
        Me.EX_OUTP5 = New System.Windows.Forms.Label()
        Me.EX_OUTP4 = New System.Windows.Forms.Label()
        Me.EX_OUTP3 = New System.Windows.Forms.Label()
        Me.EX_OUTP2 = New System.Windows.Forms.Label()
        Me.EX_OUTP1 = New System.Windows.Forms.Label()
        Me.EX_OUTP0 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP0 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP1 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP2 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP3 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP4 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP5 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP6 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP7 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP8 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP9 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP10 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP11 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP12 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP13 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP14 = New System.Windows.Forms.Label()
        Me.StateON_EX_OUTP15 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.StateOFF_EX_INP15 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP14 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP13 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP12 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP11 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP10 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP9 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP8 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP7 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP6 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP5 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP4 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP3 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP2 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP1 = New System.Windows.Forms.Label()
        Me.StateOFF_EX_INP0 = New System.Windows.Forms.Label()
        Me.EX_INP15 = New System.Windows.Forms.Label()
        Me.EX_INP14 = New System.Windows.Forms.Label()
        Me.EX_INP13 = New System.Windows.Forms.Label()
        Me.EX_INP12 = New System.Windows.Forms.Label()
        Me.EX_INP11 = New System.Windows.Forms.Label()
        Me.EX_INP10 = New System.Windows.Forms.Label()
        Me.EX_INP9 = New System.Windows.Forms.Label()
        Me.EX_INP8 = New System.Windows.Forms.Label()
        Me.EX_INP7 = New System.Windows.Forms.Label()
        Me.EX_INP6 = New System.Windows.Forms.Label()
        Me.EX_INP5 = New System.Windows.Forms.Label()
        Me.EX_INP4 = New System.Windows.Forms.Label()
        Me.EX_INP3 = New System.Windows.Forms.Label()
        Me.EX_INP2 = New System.Windows.Forms.Label()
        Me.EX_INP1 = New System.Windows.Forms.Label()
        Me.EX_INP0 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP0 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP1 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP2 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP3 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP4 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP5 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP6 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP7 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP8 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP9 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP10 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP11 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP13 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP12 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP14 = New System.Windows.Forms.Label()
        Me.StateON_EX_INP15 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.StateOFF_PARALLEL_ERR2 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_ERR2 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_ERR1 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_ERR1 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_ERR0 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_ERR0 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_URUN = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_URUN = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_ZRUN = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_ZRUN = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_YRUN = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_YRUN = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_XRUN = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_XRUN = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_ACK = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_ACK = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_MODE1 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_MODE1 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_MODE0 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_MODE0 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_STOP0 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_STOP0 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG6 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG6 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG5 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG5 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG4 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG4 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG3 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG3 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG2 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG2 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG1 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG1 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_REG0 = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_REG0 = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_U = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_U = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_Z = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_Z = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_Y = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_Y = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_X = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_X = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_STROBE = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_STROBE = New System.Windows.Forms.Label()
        Me.StateOFF_PARALLEL_HOME = New System.Windows.Forms.Label()
        Me.StateON_PARALLEL_HOME = New System.Windows.Forms.Label()
        Me.PARALLEL_ERR2 = New System.Windows.Forms.Label()
        Me.PARALLEL_ERR1 = New System.Windows.Forms.Label()
        Me.PARALLEL_ERR0 = New System.Windows.Forms.Label()
        Me.PARALLEL_URUN = New System.Windows.Forms.Label()
        Me.PARALLEL_ZRUN = New System.Windows.Forms.Label()
        Me.PARALLEL_YRUN = New System.Windows.Forms.Label()
        Me.PARALLEL_XRUN = New System.Windows.Forms.Label()
        Me.PARALLEL_ACK = New System.Windows.Forms.Label()
        Me.PARALLEL_MODE1 = New System.Windows.Forms.Label()
        Me.PARALLEL_MODE0 = New System.Windows.Forms.Label()
        Me.PARALLEL_STOP0 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG6 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG5 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG4 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG3 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG2 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG1 = New System.Windows.Forms.Label()
        Me.PARALLEL_REG0 = New System.Windows.Forms.Label()
        Me.PARALLEL_U = New System.Windows.Forms.Label()
        Me.PARALLEL_Z = New System.Windows.Forms.Label()
        Me.PARALLEL_Y = New System.Windows.Forms.Label()
        Me.PARALLEL_X = New System.Windows.Forms.Label()
        Me.PARALLEL_STROBE = New System.Windows.Forms.Label()
        Me.PARALLEL_HOME = New System.Windows.Forms.Label()
        Me.IO_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Mng_Exit
        '
        Me.Mng_Exit.Location = New System.Drawing.Point(578, 551)
        Me.Mng_Exit.Name = "Mng_Exit"
        Me.Mng_Exit.Size = New System.Drawing.Size(107, 34)
        Me.Mng_Exit.TabIndex = 0
        Me.Mng_Exit.Text = "Exit"
        Me.Mng_Exit.UseVisualStyleBackColor = True
        '
        'Chk_NameChange
        '
        Me.Chk_NameChange.AutoSize = True
        Me.Chk_NameChange.Location = New System.Drawing.Point(451, 561)
        Me.Chk_NameChange.Name = "Chk_NameChange"
        Me.Chk_NameChange.Size = New System.Drawing.Size(95, 16)
        Me.Chk_NameChange.TabIndex = 1
        Me.Chk_NameChange.Text = "Name Change"
        Me.Chk_NameChange.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 333)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Axis"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT1_U)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT1_U)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT0_U)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT0_U)
        Me.GroupBox3.Controls.Add(Me.OUT1_U)
        Me.GroupBox3.Controls.Add(Me.OUT0_U)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT1_Z)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT1_Z)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT0_Z)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT0_Z)
        Me.GroupBox3.Controls.Add(Me.OUT1_Z)
        Me.GroupBox3.Controls.Add(Me.OUT0_Z)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT1_Y)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT1_Y)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT0_Y)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT0_Y)
        Me.GroupBox3.Controls.Add(Me.OUT1_Y)
        Me.GroupBox3.Controls.Add(Me.OUT0_Y)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT1_X)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT1_X)
        Me.GroupBox3.Controls.Add(Me.StateOFF_OUT0_X)
        Me.GroupBox3.Controls.Add(Me.StateON_OUT0_X)
        Me.GroupBox3.Controls.Add(Me.OUT1_X)
        Me.GroupBox3.Controls.Add(Me.OUT0_X)
        Me.GroupBox3.Location = New System.Drawing.Point(20, 242)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(406, 72)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "OUTPUT"
        '
        'StateOFF_OUT1_U
        '
        Me.StateOFF_OUT1_U.Image = CType(resources.GetObject("StateOFF_OUT1_U.Image"), System.Drawing.Image)
        Me.StateOFF_OUT1_U.Location = New System.Drawing.Point(302, 42)
        Me.StateOFF_OUT1_U.Name = "StateOFF_OUT1_U"
        Me.StateOFF_OUT1_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT1_U.TabIndex = 24
        '
        'StateON_OUT1_U
        '
        Me.StateON_OUT1_U.Image = CType(resources.GetObject("StateON_OUT1_U.Image"), System.Drawing.Image)
        Me.StateON_OUT1_U.Location = New System.Drawing.Point(302, 42)
        Me.StateON_OUT1_U.Name = "StateON_OUT1_U"
        Me.StateON_OUT1_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT1_U.TabIndex = 23
        '
        'StateOFF_OUT0_U
        '
        Me.StateOFF_OUT0_U.Image = CType(resources.GetObject("StateOFF_OUT0_U.Image"), System.Drawing.Image)
        Me.StateOFF_OUT0_U.Location = New System.Drawing.Point(302, 17)
        Me.StateOFF_OUT0_U.Name = "StateOFF_OUT0_U"
        Me.StateOFF_OUT0_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT0_U.TabIndex = 21
        '
        'StateON_OUT0_U
        '
        Me.StateON_OUT0_U.Image = CType(resources.GetObject("StateON_OUT0_U.Image"), System.Drawing.Image)
        Me.StateON_OUT0_U.Location = New System.Drawing.Point(302, 17)
        Me.StateON_OUT0_U.Name = "StateON_OUT0_U"
        Me.StateON_OUT0_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT0_U.TabIndex = 22
        '
        'OUT1_U
        '
        Me.OUT1_U.Location = New System.Drawing.Point(338, 44)
        Me.OUT1_U.Name = "OUT1_U"
        Me.OUT1_U.Size = New System.Drawing.Size(54, 23)
        Me.OUT1_U.TabIndex = 20
        Me.OUT1_U.Text = "UOUT1"
        Me.OUT1_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OUT0_U
        '
        Me.OUT0_U.Location = New System.Drawing.Point(338, 17)
        Me.OUT0_U.Name = "OUT0_U"
        Me.OUT0_U.Size = New System.Drawing.Size(54, 23)
        Me.OUT0_U.TabIndex = 19
        Me.OUT0_U.Text = "UOUT0"
        Me.OUT0_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_OUT1_Z
        '
        Me.StateOFF_OUT1_Z.Image = CType(resources.GetObject("StateOFF_OUT1_Z.Image"), System.Drawing.Image)
        Me.StateOFF_OUT1_Z.Location = New System.Drawing.Point(201, 42)
        Me.StateOFF_OUT1_Z.Name = "StateOFF_OUT1_Z"
        Me.StateOFF_OUT1_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT1_Z.TabIndex = 18
        '
        'StateON_OUT1_Z
        '
        Me.StateON_OUT1_Z.Image = CType(resources.GetObject("StateON_OUT1_Z.Image"), System.Drawing.Image)
        Me.StateON_OUT1_Z.Location = New System.Drawing.Point(201, 42)
        Me.StateON_OUT1_Z.Name = "StateON_OUT1_Z"
        Me.StateON_OUT1_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT1_Z.TabIndex = 17
        '
        'StateOFF_OUT0_Z
        '
        Me.StateOFF_OUT0_Z.Image = CType(resources.GetObject("StateOFF_OUT0_Z.Image"), System.Drawing.Image)
        Me.StateOFF_OUT0_Z.Location = New System.Drawing.Point(201, 17)
        Me.StateOFF_OUT0_Z.Name = "StateOFF_OUT0_Z"
        Me.StateOFF_OUT0_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT0_Z.TabIndex = 15
        '
        'StateON_OUT0_Z
        '
        Me.StateON_OUT0_Z.Image = CType(resources.GetObject("StateON_OUT0_Z.Image"), System.Drawing.Image)
        Me.StateON_OUT0_Z.Location = New System.Drawing.Point(201, 17)
        Me.StateON_OUT0_Z.Name = "StateON_OUT0_Z"
        Me.StateON_OUT0_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT0_Z.TabIndex = 16
        '
        'OUT1_Z
        '
        Me.OUT1_Z.Location = New System.Drawing.Point(239, 44)
        Me.OUT1_Z.Name = "OUT1_Z"
        Me.OUT1_Z.Size = New System.Drawing.Size(54, 23)
        Me.OUT1_Z.TabIndex = 14
        Me.OUT1_Z.Text = "ZOUT1"
        Me.OUT1_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OUT0_Z
        '
        Me.OUT0_Z.Location = New System.Drawing.Point(239, 17)
        Me.OUT0_Z.Name = "OUT0_Z"
        Me.OUT0_Z.Size = New System.Drawing.Size(54, 23)
        Me.OUT0_Z.TabIndex = 13
        Me.OUT0_Z.Text = "ZOUT0"
        Me.OUT0_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_OUT1_Y
        '
        Me.StateOFF_OUT1_Y.Image = CType(resources.GetObject("StateOFF_OUT1_Y.Image"), System.Drawing.Image)
        Me.StateOFF_OUT1_Y.Location = New System.Drawing.Point(109, 42)
        Me.StateOFF_OUT1_Y.Name = "StateOFF_OUT1_Y"
        Me.StateOFF_OUT1_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT1_Y.TabIndex = 12
        '
        'StateON_OUT1_Y
        '
        Me.StateON_OUT1_Y.Image = CType(resources.GetObject("StateON_OUT1_Y.Image"), System.Drawing.Image)
        Me.StateON_OUT1_Y.Location = New System.Drawing.Point(109, 42)
        Me.StateON_OUT1_Y.Name = "StateON_OUT1_Y"
        Me.StateON_OUT1_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT1_Y.TabIndex = 11
        '
        'StateOFF_OUT0_Y
        '
        Me.StateOFF_OUT0_Y.Image = CType(resources.GetObject("StateOFF_OUT0_Y.Image"), System.Drawing.Image)
        Me.StateOFF_OUT0_Y.Location = New System.Drawing.Point(109, 17)
        Me.StateOFF_OUT0_Y.Name = "StateOFF_OUT0_Y"
        Me.StateOFF_OUT0_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT0_Y.TabIndex = 9
        '
        'StateON_OUT0_Y
        '
        Me.StateON_OUT0_Y.Image = CType(resources.GetObject("StateON_OUT0_Y.Image"), System.Drawing.Image)
        Me.StateON_OUT0_Y.Location = New System.Drawing.Point(109, 17)
        Me.StateON_OUT0_Y.Name = "StateON_OUT0_Y"
        Me.StateON_OUT0_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT0_Y.TabIndex = 10
        '
        'OUT1_Y
        '
        Me.OUT1_Y.Location = New System.Drawing.Point(142, 44)
        Me.OUT1_Y.Name = "OUT1_Y"
        Me.OUT1_Y.Size = New System.Drawing.Size(54, 23)
        Me.OUT1_Y.TabIndex = 8
        Me.OUT1_Y.Text = "YOUT1"
        Me.OUT1_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OUT0_Y
        '
        Me.OUT0_Y.Location = New System.Drawing.Point(142, 17)
        Me.OUT0_Y.Name = "OUT0_Y"
        Me.OUT0_Y.Size = New System.Drawing.Size(54, 23)
        Me.OUT0_Y.TabIndex = 7
        Me.OUT0_Y.Text = "YOUT0"
        Me.OUT0_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_OUT1_X
        '
        Me.StateOFF_OUT1_X.Image = CType(resources.GetObject("StateOFF_OUT1_X.Image"), System.Drawing.Image)
        Me.StateOFF_OUT1_X.Location = New System.Drawing.Point(11, 42)
        Me.StateOFF_OUT1_X.Name = "StateOFF_OUT1_X"
        Me.StateOFF_OUT1_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT1_X.TabIndex = 6
        '
        'StateON_OUT1_X
        '
        Me.StateON_OUT1_X.Image = CType(resources.GetObject("StateON_OUT1_X.Image"), System.Drawing.Image)
        Me.StateON_OUT1_X.Location = New System.Drawing.Point(12, 42)
        Me.StateON_OUT1_X.Name = "StateON_OUT1_X"
        Me.StateON_OUT1_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT1_X.TabIndex = 5
        '
        'StateOFF_OUT0_X
        '
        Me.StateOFF_OUT0_X.Image = CType(resources.GetObject("StateOFF_OUT0_X.Image"), System.Drawing.Image)
        Me.StateOFF_OUT0_X.Location = New System.Drawing.Point(11, 17)
        Me.StateOFF_OUT0_X.Name = "StateOFF_OUT0_X"
        Me.StateOFF_OUT0_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_OUT0_X.TabIndex = 3
        '
        'StateON_OUT0_X
        '
        Me.StateON_OUT0_X.Image = CType(resources.GetObject("StateON_OUT0_X.Image"), System.Drawing.Image)
        Me.StateON_OUT0_X.Location = New System.Drawing.Point(12, 17)
        Me.StateON_OUT0_X.Name = "StateON_OUT0_X"
        Me.StateON_OUT0_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_OUT0_X.TabIndex = 4
        '
        'OUT1_X
        '
        Me.OUT1_X.Location = New System.Drawing.Point(45, 44)
        Me.OUT1_X.Name = "OUT1_X"
        Me.OUT1_X.Size = New System.Drawing.Size(58, 23)
        Me.OUT1_X.TabIndex = 2
        Me.OUT1_X.Text = "XOUT1"
        Me.OUT1_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OUT0_X
        '
        Me.OUT0_X.Location = New System.Drawing.Point(45, 17)
        Me.OUT0_X.Name = "OUT0_X"
        Me.OUT0_X.Size = New System.Drawing.Size(58, 23)
        Me.OUT0_X.TabIndex = 1
        Me.OUT0_X.Text = "XOUT0"
        Me.OUT0_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.StateOFF_HOME_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_HOME_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_HOME_Y)
        Me.GroupBox2.Controls.Add(Me.ECZ_U)
        Me.GroupBox2.Controls.Add(Me.ECZ_Z)
        Me.GroupBox2.Controls.Add(Me.ECZ_Y)
        Me.GroupBox2.Controls.Add(Me.ECZ_X)
        Me.GroupBox2.Controls.Add(Me.INPOS_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_INPOS_U)
        Me.GroupBox2.Controls.Add(Me.HOME_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ECZ_U)
        Me.GroupBox2.Controls.Add(Me.NHOME_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_NHOME_U)
        Me.GroupBox2.Controls.Add(Me.LMTM_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTM_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTP_U)
        Me.GroupBox2.Controls.Add(Me.LMTP_U)
        Me.GroupBox2.Controls.Add(Me.INPOS_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_INPOS_Z)
        Me.GroupBox2.Controls.Add(Me.HOME_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ECZ_Z)
        Me.GroupBox2.Controls.Add(Me.NHOME_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_NHOME_Z)
        Me.GroupBox2.Controls.Add(Me.LMTM_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTM_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTP_Z)
        Me.GroupBox2.Controls.Add(Me.LMTP_Z)
        Me.GroupBox2.Controls.Add(Me.INPOS_Y)
        Me.GroupBox2.Controls.Add(Me.StateOFF_INPOS_Y)
        Me.GroupBox2.Controls.Add(Me.HOME_Y)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ECZ_Y)
        Me.GroupBox2.Controls.Add(Me.NHOME_Y)
        Me.GroupBox2.Controls.Add(Me.StateOFF_NHOME_Y)
        Me.GroupBox2.Controls.Add(Me.LMTM_Y)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTM_Y)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTP_Y)
        Me.GroupBox2.Controls.Add(Me.LMTP_Y)
        Me.GroupBox2.Controls.Add(Me.ALARM_U)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ALARM_U)
        Me.GroupBox2.Controls.Add(Me.ALARM_Z)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ALARM_Z)
        Me.GroupBox2.Controls.Add(Me.ALARM_Y)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ALARM_Y)
        Me.GroupBox2.Controls.Add(Me.ALARM_X)
        Me.GroupBox2.Controls.Add(Me.INPOS_X)
        Me.GroupBox2.Controls.Add(Me.HOME_X)
        Me.GroupBox2.Controls.Add(Me.NHOME_X)
        Me.GroupBox2.Controls.Add(Me.LMTM_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTP_X)
        Me.GroupBox2.Controls.Add(Me.LMTP_X)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTP_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_HOME_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ALARM_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_INPOS_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_ECZ_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_NHOME_X)
        Me.GroupBox2.Controls.Add(Me.StateOFF_LMTM_X)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTM_X)
        Me.GroupBox2.Controls.Add(Me.StateON_NHOME_X)
        Me.GroupBox2.Controls.Add(Me.StateON_HOME_X)
        Me.GroupBox2.Controls.Add(Me.StateON_ECZ_X)
        Me.GroupBox2.Controls.Add(Me.StateON_INPOS_X)
        Me.GroupBox2.Controls.Add(Me.StateON_ALARM_X)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTP_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTM_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_NHOME_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_HOME_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_ECZ_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_INPOS_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_ALARM_Y)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTP_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTM_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_NHOME_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_HOME_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_ECZ_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_INPOS_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_ALARM_Z)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTP_U)
        Me.GroupBox2.Controls.Add(Me.StateON_LMTM_U)
        Me.GroupBox2.Controls.Add(Me.StateON_NHOME_U)
        Me.GroupBox2.Controls.Add(Me.StateON_HOME_U)
        Me.GroupBox2.Controls.Add(Me.StateON_ECZ_U)
        Me.GroupBox2.Controls.Add(Me.StateON_INPOS_U)
        Me.GroupBox2.Controls.Add(Me.StateON_ALARM_U)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 18)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(406, 213)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "INPUT"
        '
        'StateOFF_HOME_U
        '
        Me.StateOFF_HOME_U.Image = CType(resources.GetObject("StateOFF_HOME_U.Image"), System.Drawing.Image)
        Me.StateOFF_HOME_U.Location = New System.Drawing.Point(301, 96)
        Me.StateOFF_HOME_U.Name = "StateOFF_HOME_U"
        Me.StateOFF_HOME_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_HOME_U.TabIndex = 77
        '
        'StateOFF_HOME_Z
        '
        Me.StateOFF_HOME_Z.Image = CType(resources.GetObject("StateOFF_HOME_Z.Image"), System.Drawing.Image)
        Me.StateOFF_HOME_Z.Location = New System.Drawing.Point(200, 96)
        Me.StateOFF_HOME_Z.Name = "StateOFF_HOME_Z"
        Me.StateOFF_HOME_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_HOME_Z.TabIndex = 79
        '
        'StateOFF_HOME_Y
        '
        Me.StateOFF_HOME_Y.Image = CType(resources.GetObject("StateOFF_HOME_Y.Image"), System.Drawing.Image)
        Me.StateOFF_HOME_Y.Location = New System.Drawing.Point(109, 96)
        Me.StateOFF_HOME_Y.Name = "StateOFF_HOME_Y"
        Me.StateOFF_HOME_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_HOME_Y.TabIndex = 77
        '
        'ECZ_U
        '
        Me.ECZ_U.Location = New System.Drawing.Point(338, 121)
        Me.ECZ_U.Name = "ECZ_U"
        Me.ECZ_U.Size = New System.Drawing.Size(54, 23)
        Me.ECZ_U.TabIndex = 74
        Me.ECZ_U.Text = "UEC-Z"
        Me.ECZ_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ECZ_Z
        '
        Me.ECZ_Z.Location = New System.Drawing.Point(239, 121)
        Me.ECZ_Z.Name = "ECZ_Z"
        Me.ECZ_Z.Size = New System.Drawing.Size(54, 23)
        Me.ECZ_Z.TabIndex = 73
        Me.ECZ_Z.Text = "ZEC-Z"
        Me.ECZ_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ECZ_Y
        '
        Me.ECZ_Y.Location = New System.Drawing.Point(142, 121)
        Me.ECZ_Y.Name = "ECZ_Y"
        Me.ECZ_Y.Size = New System.Drawing.Size(54, 23)
        Me.ECZ_Y.TabIndex = 72
        Me.ECZ_Y.Text = "YEC-Z"
        Me.ECZ_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ECZ_X
        '
        Me.ECZ_X.Location = New System.Drawing.Point(45, 121)
        Me.ECZ_X.Name = "ECZ_X"
        Me.ECZ_X.Size = New System.Drawing.Size(54, 23)
        Me.ECZ_X.TabIndex = 10
        Me.ECZ_X.Text = "XEC-Z"
        Me.ECZ_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'INPOS_U
        '
        Me.INPOS_U.Location = New System.Drawing.Point(338, 146)
        Me.INPOS_U.Name = "INPOS_U"
        Me.INPOS_U.Size = New System.Drawing.Size(54, 23)
        Me.INPOS_U.TabIndex = 69
        Me.INPOS_U.Text = "UINPOS"
        Me.INPOS_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_INPOS_U
        '
        Me.StateOFF_INPOS_U.Image = CType(resources.GetObject("StateOFF_INPOS_U.Image"), System.Drawing.Image)
        Me.StateOFF_INPOS_U.Location = New System.Drawing.Point(301, 146)
        Me.StateOFF_INPOS_U.Name = "StateOFF_INPOS_U"
        Me.StateOFF_INPOS_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_INPOS_U.TabIndex = 68
        '
        'HOME_U
        '
        Me.HOME_U.Location = New System.Drawing.Point(338, 96)
        Me.HOME_U.Name = "HOME_U"
        Me.HOME_U.Size = New System.Drawing.Size(54, 23)
        Me.HOME_U.TabIndex = 66
        Me.HOME_U.Text = "UHOME"
        Me.HOME_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_ECZ_U
        '
        Me.StateOFF_ECZ_U.Image = CType(resources.GetObject("StateOFF_ECZ_U.Image"), System.Drawing.Image)
        Me.StateOFF_ECZ_U.Location = New System.Drawing.Point(301, 121)
        Me.StateOFF_ECZ_U.Name = "StateOFF_ECZ_U"
        Me.StateOFF_ECZ_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ECZ_U.TabIndex = 65
        '
        'NHOME_U
        '
        Me.NHOME_U.Location = New System.Drawing.Point(338, 71)
        Me.NHOME_U.Name = "NHOME_U"
        Me.NHOME_U.Size = New System.Drawing.Size(54, 23)
        Me.NHOME_U.TabIndex = 63
        Me.NHOME_U.Text = "UNHOME"
        Me.NHOME_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_NHOME_U
        '
        Me.StateOFF_NHOME_U.Image = CType(resources.GetObject("StateOFF_NHOME_U.Image"), System.Drawing.Image)
        Me.StateOFF_NHOME_U.Location = New System.Drawing.Point(301, 71)
        Me.StateOFF_NHOME_U.Name = "StateOFF_NHOME_U"
        Me.StateOFF_NHOME_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_NHOME_U.TabIndex = 62
        '
        'LMTM_U
        '
        Me.LMTM_U.Location = New System.Drawing.Point(338, 46)
        Me.LMTM_U.Name = "LMTM_U"
        Me.LMTM_U.Size = New System.Drawing.Size(54, 23)
        Me.LMTM_U.TabIndex = 60
        Me.LMTM_U.Text = "ULMT-"
        Me.LMTM_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_LMTM_U
        '
        Me.StateOFF_LMTM_U.Image = CType(resources.GetObject("StateOFF_LMTM_U.Image"), System.Drawing.Image)
        Me.StateOFF_LMTM_U.Location = New System.Drawing.Point(301, 46)
        Me.StateOFF_LMTM_U.Name = "StateOFF_LMTM_U"
        Me.StateOFF_LMTM_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTM_U.TabIndex = 59
        '
        'StateOFF_LMTP_U
        '
        Me.StateOFF_LMTP_U.Image = CType(resources.GetObject("StateOFF_LMTP_U.Image"), System.Drawing.Image)
        Me.StateOFF_LMTP_U.Location = New System.Drawing.Point(301, 21)
        Me.StateOFF_LMTP_U.Name = "StateOFF_LMTP_U"
        Me.StateOFF_LMTP_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTP_U.TabIndex = 57
        '
        'LMTP_U
        '
        Me.LMTP_U.Location = New System.Drawing.Point(338, 21)
        Me.LMTP_U.Name = "LMTP_U"
        Me.LMTP_U.Size = New System.Drawing.Size(54, 23)
        Me.LMTP_U.TabIndex = 56
        Me.LMTP_U.Text = "ULMT+"
        Me.LMTP_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'INPOS_Z
        '
        Me.INPOS_Z.Location = New System.Drawing.Point(239, 146)
        Me.INPOS_Z.Name = "INPOS_Z"
        Me.INPOS_Z.Size = New System.Drawing.Size(54, 23)
        Me.INPOS_Z.TabIndex = 53
        Me.INPOS_Z.Text = "ZINPOS"
        Me.INPOS_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_INPOS_Z
        '
        Me.StateOFF_INPOS_Z.Image = CType(resources.GetObject("StateOFF_INPOS_Z.Image"), System.Drawing.Image)
        Me.StateOFF_INPOS_Z.Location = New System.Drawing.Point(200, 146)
        Me.StateOFF_INPOS_Z.Name = "StateOFF_INPOS_Z"
        Me.StateOFF_INPOS_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_INPOS_Z.TabIndex = 52
        '
        'HOME_Z
        '
        Me.HOME_Z.Location = New System.Drawing.Point(239, 96)
        Me.HOME_Z.Name = "HOME_Z"
        Me.HOME_Z.Size = New System.Drawing.Size(54, 23)
        Me.HOME_Z.TabIndex = 50
        Me.HOME_Z.Text = "ZHOME"
        Me.HOME_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_ECZ_Z
        '
        Me.StateOFF_ECZ_Z.Image = CType(resources.GetObject("StateOFF_ECZ_Z.Image"), System.Drawing.Image)
        Me.StateOFF_ECZ_Z.Location = New System.Drawing.Point(200, 121)
        Me.StateOFF_ECZ_Z.Name = "StateOFF_ECZ_Z"
        Me.StateOFF_ECZ_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ECZ_Z.TabIndex = 49
        '
        'NHOME_Z
        '
        Me.NHOME_Z.Location = New System.Drawing.Point(239, 71)
        Me.NHOME_Z.Name = "NHOME_Z"
        Me.NHOME_Z.Size = New System.Drawing.Size(54, 23)
        Me.NHOME_Z.TabIndex = 47
        Me.NHOME_Z.Text = "ZNHOME"
        Me.NHOME_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_NHOME_Z
        '
        Me.StateOFF_NHOME_Z.Image = CType(resources.GetObject("StateOFF_NHOME_Z.Image"), System.Drawing.Image)
        Me.StateOFF_NHOME_Z.Location = New System.Drawing.Point(200, 71)
        Me.StateOFF_NHOME_Z.Name = "StateOFF_NHOME_Z"
        Me.StateOFF_NHOME_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_NHOME_Z.TabIndex = 46
        '
        'LMTM_Z
        '
        Me.LMTM_Z.Location = New System.Drawing.Point(239, 46)
        Me.LMTM_Z.Name = "LMTM_Z"
        Me.LMTM_Z.Size = New System.Drawing.Size(54, 23)
        Me.LMTM_Z.TabIndex = 44
        Me.LMTM_Z.Text = "ZLMT-"
        Me.LMTM_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_LMTM_Z
        '
        Me.StateOFF_LMTM_Z.Image = CType(resources.GetObject("StateOFF_LMTM_Z.Image"), System.Drawing.Image)
        Me.StateOFF_LMTM_Z.Location = New System.Drawing.Point(200, 46)
        Me.StateOFF_LMTM_Z.Name = "StateOFF_LMTM_Z"
        Me.StateOFF_LMTM_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTM_Z.TabIndex = 43
        '
        'StateOFF_LMTP_Z
        '
        Me.StateOFF_LMTP_Z.Image = CType(resources.GetObject("StateOFF_LMTP_Z.Image"), System.Drawing.Image)
        Me.StateOFF_LMTP_Z.Location = New System.Drawing.Point(200, 21)
        Me.StateOFF_LMTP_Z.Name = "StateOFF_LMTP_Z"
        Me.StateOFF_LMTP_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTP_Z.TabIndex = 41
        '
        'LMTP_Z
        '
        Me.LMTP_Z.Location = New System.Drawing.Point(239, 21)
        Me.LMTP_Z.Name = "LMTP_Z"
        Me.LMTP_Z.Size = New System.Drawing.Size(54, 23)
        Me.LMTP_Z.TabIndex = 40
        Me.LMTP_Z.Text = "ZLMT+"
        Me.LMTP_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'INPOS_Y
        '
        Me.INPOS_Y.Location = New System.Drawing.Point(142, 146)
        Me.INPOS_Y.Name = "INPOS_Y"
        Me.INPOS_Y.Size = New System.Drawing.Size(54, 23)
        Me.INPOS_Y.TabIndex = 37
        Me.INPOS_Y.Text = "YINPOS"
        Me.INPOS_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_INPOS_Y
        '
        Me.StateOFF_INPOS_Y.Image = CType(resources.GetObject("StateOFF_INPOS_Y.Image"), System.Drawing.Image)
        Me.StateOFF_INPOS_Y.Location = New System.Drawing.Point(109, 146)
        Me.StateOFF_INPOS_Y.Name = "StateOFF_INPOS_Y"
        Me.StateOFF_INPOS_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_INPOS_Y.TabIndex = 36
        '
        'HOME_Y
        '
        Me.HOME_Y.Location = New System.Drawing.Point(142, 96)
        Me.HOME_Y.Name = "HOME_Y"
        Me.HOME_Y.Size = New System.Drawing.Size(54, 23)
        Me.HOME_Y.TabIndex = 34
        Me.HOME_Y.Text = "YHOME"
        Me.HOME_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_ECZ_Y
        '
        Me.StateOFF_ECZ_Y.Image = CType(resources.GetObject("StateOFF_ECZ_Y.Image"), System.Drawing.Image)
        Me.StateOFF_ECZ_Y.Location = New System.Drawing.Point(109, 121)
        Me.StateOFF_ECZ_Y.Name = "StateOFF_ECZ_Y"
        Me.StateOFF_ECZ_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ECZ_Y.TabIndex = 33
        '
        'NHOME_Y
        '
        Me.NHOME_Y.Location = New System.Drawing.Point(142, 71)
        Me.NHOME_Y.Name = "NHOME_Y"
        Me.NHOME_Y.Size = New System.Drawing.Size(54, 23)
        Me.NHOME_Y.TabIndex = 31
        Me.NHOME_Y.Text = "YNHOME"
        Me.NHOME_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_NHOME_Y
        '
        Me.StateOFF_NHOME_Y.Image = CType(resources.GetObject("StateOFF_NHOME_Y.Image"), System.Drawing.Image)
        Me.StateOFF_NHOME_Y.Location = New System.Drawing.Point(109, 71)
        Me.StateOFF_NHOME_Y.Name = "StateOFF_NHOME_Y"
        Me.StateOFF_NHOME_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_NHOME_Y.TabIndex = 30
        '
        'LMTM_Y
        '
        Me.LMTM_Y.Location = New System.Drawing.Point(142, 46)
        Me.LMTM_Y.Name = "LMTM_Y"
        Me.LMTM_Y.Size = New System.Drawing.Size(54, 23)
        Me.LMTM_Y.TabIndex = 28
        Me.LMTM_Y.Text = "YLMT-"
        Me.LMTM_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_LMTM_Y
        '
        Me.StateOFF_LMTM_Y.Image = CType(resources.GetObject("StateOFF_LMTM_Y.Image"), System.Drawing.Image)
        Me.StateOFF_LMTM_Y.Location = New System.Drawing.Point(109, 46)
        Me.StateOFF_LMTM_Y.Name = "StateOFF_LMTM_Y"
        Me.StateOFF_LMTM_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTM_Y.TabIndex = 27
        '
        'StateOFF_LMTP_Y
        '
        Me.StateOFF_LMTP_Y.Image = CType(resources.GetObject("StateOFF_LMTP_Y.Image"), System.Drawing.Image)
        Me.StateOFF_LMTP_Y.Location = New System.Drawing.Point(109, 21)
        Me.StateOFF_LMTP_Y.Name = "StateOFF_LMTP_Y"
        Me.StateOFF_LMTP_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTP_Y.TabIndex = 25
        '
        'LMTP_Y
        '
        Me.LMTP_Y.Location = New System.Drawing.Point(142, 21)
        Me.LMTP_Y.Name = "LMTP_Y"
        Me.LMTP_Y.Size = New System.Drawing.Size(54, 23)
        Me.LMTP_Y.TabIndex = 24
        Me.LMTP_Y.Text = "YLMT+"
        Me.LMTP_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ALARM_U
        '
        Me.ALARM_U.Location = New System.Drawing.Point(338, 171)
        Me.ALARM_U.Name = "ALARM_U"
        Me.ALARM_U.Size = New System.Drawing.Size(54, 23)
        Me.ALARM_U.TabIndex = 17
        Me.ALARM_U.Text = "UALARM"
        Me.ALARM_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_ALARM_U
        '
        Me.StateOFF_ALARM_U.Image = CType(resources.GetObject("StateOFF_ALARM_U.Image"), System.Drawing.Image)
        Me.StateOFF_ALARM_U.Location = New System.Drawing.Point(301, 171)
        Me.StateOFF_ALARM_U.Name = "StateOFF_ALARM_U"
        Me.StateOFF_ALARM_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ALARM_U.TabIndex = 16
        '
        'ALARM_Z
        '
        Me.ALARM_Z.Location = New System.Drawing.Point(239, 171)
        Me.ALARM_Z.Name = "ALARM_Z"
        Me.ALARM_Z.Size = New System.Drawing.Size(54, 23)
        Me.ALARM_Z.TabIndex = 15
        Me.ALARM_Z.Text = "ZALARM"
        Me.ALARM_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_ALARM_Z
        '
        Me.StateOFF_ALARM_Z.Image = CType(resources.GetObject("StateOFF_ALARM_Z.Image"), System.Drawing.Image)
        Me.StateOFF_ALARM_Z.Location = New System.Drawing.Point(200, 171)
        Me.StateOFF_ALARM_Z.Name = "StateOFF_ALARM_Z"
        Me.StateOFF_ALARM_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ALARM_Z.TabIndex = 14
        '
        'ALARM_Y
        '
        Me.ALARM_Y.Location = New System.Drawing.Point(142, 171)
        Me.ALARM_Y.Name = "ALARM_Y"
        Me.ALARM_Y.Size = New System.Drawing.Size(54, 23)
        Me.ALARM_Y.TabIndex = 13
        Me.ALARM_Y.Text = "YALARM"
        Me.ALARM_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_ALARM_Y
        '
        Me.StateOFF_ALARM_Y.Image = CType(resources.GetObject("StateOFF_ALARM_Y.Image"), System.Drawing.Image)
        Me.StateOFF_ALARM_Y.Location = New System.Drawing.Point(109, 171)
        Me.StateOFF_ALARM_Y.Name = "StateOFF_ALARM_Y"
        Me.StateOFF_ALARM_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ALARM_Y.TabIndex = 12
        '
        'ALARM_X
        '
        Me.ALARM_X.Location = New System.Drawing.Point(45, 171)
        Me.ALARM_X.Name = "ALARM_X"
        Me.ALARM_X.Size = New System.Drawing.Size(54, 23)
        Me.ALARM_X.TabIndex = 11
        Me.ALARM_X.Text = "XALARM"
        Me.ALARM_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'INPOS_X
        '
        Me.INPOS_X.Location = New System.Drawing.Point(45, 146)
        Me.INPOS_X.Name = "INPOS_X"
        Me.INPOS_X.Size = New System.Drawing.Size(54, 23)
        Me.INPOS_X.TabIndex = 10
        Me.INPOS_X.Text = "XINPOS"
        Me.INPOS_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'HOME_X
        '
        Me.HOME_X.Location = New System.Drawing.Point(45, 96)
        Me.HOME_X.Name = "HOME_X"
        Me.HOME_X.Size = New System.Drawing.Size(54, 23)
        Me.HOME_X.TabIndex = 9
        Me.HOME_X.Text = "XHOME"
        Me.HOME_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'NHOME_X
        '
        Me.NHOME_X.Location = New System.Drawing.Point(45, 71)
        Me.NHOME_X.Name = "NHOME_X"
        Me.NHOME_X.Size = New System.Drawing.Size(54, 23)
        Me.NHOME_X.TabIndex = 8
        Me.NHOME_X.Text = "XNHOME"
        Me.NHOME_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LMTM_X
        '
        Me.LMTM_X.Location = New System.Drawing.Point(45, 46)
        Me.LMTM_X.Name = "LMTM_X"
        Me.LMTM_X.Size = New System.Drawing.Size(54, 23)
        Me.LMTM_X.TabIndex = 7
        Me.LMTM_X.Text = "XLMT-"
        Me.LMTM_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateOFF_LMTP_X
        '
        Me.StateOFF_LMTP_X.Image = CType(resources.GetObject("StateOFF_LMTP_X.Image"), System.Drawing.Image)
        Me.StateOFF_LMTP_X.Location = New System.Drawing.Point(11, 21)
        Me.StateOFF_LMTP_X.Name = "StateOFF_LMTP_X"
        Me.StateOFF_LMTP_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTP_X.TabIndex = 1
        '
        'LMTP_X
        '
        Me.LMTP_X.Location = New System.Drawing.Point(45, 21)
        Me.LMTP_X.Name = "LMTP_X"
        Me.LMTP_X.Size = New System.Drawing.Size(54, 23)
        Me.LMTP_X.TabIndex = 0
        Me.LMTP_X.Text = "XLMT+"
        Me.LMTP_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateON_LMTP_X
        '
        Me.StateON_LMTP_X.Image = CType(resources.GetObject("StateON_LMTP_X.Image"), System.Drawing.Image)
        Me.StateON_LMTP_X.Location = New System.Drawing.Point(12, 21)
        Me.StateON_LMTP_X.Name = "StateON_LMTP_X"
        Me.StateON_LMTP_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTP_X.TabIndex = 18
        '
        'StateOFF_HOME_X
        '
        Me.StateOFF_HOME_X.Image = CType(resources.GetObject("StateOFF_HOME_X.Image"), System.Drawing.Image)
        Me.StateOFF_HOME_X.Location = New System.Drawing.Point(11, 96)
        Me.StateOFF_HOME_X.Name = "StateOFF_HOME_X"
        Me.StateOFF_HOME_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_HOME_X.TabIndex = 75
        '
        'StateOFF_ALARM_X
        '
        Me.StateOFF_ALARM_X.Image = CType(resources.GetObject("StateOFF_ALARM_X.Image"), System.Drawing.Image)
        Me.StateOFF_ALARM_X.Location = New System.Drawing.Point(11, 171)
        Me.StateOFF_ALARM_X.Name = "StateOFF_ALARM_X"
        Me.StateOFF_ALARM_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ALARM_X.TabIndex = 6
        '
        'StateOFF_INPOS_X
        '
        Me.StateOFF_INPOS_X.Image = CType(resources.GetObject("StateOFF_INPOS_X.Image"), System.Drawing.Image)
        Me.StateOFF_INPOS_X.Location = New System.Drawing.Point(11, 146)
        Me.StateOFF_INPOS_X.Name = "StateOFF_INPOS_X"
        Me.StateOFF_INPOS_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_INPOS_X.TabIndex = 5
        '
        'StateOFF_ECZ_X
        '
        Me.StateOFF_ECZ_X.Image = CType(resources.GetObject("StateOFF_ECZ_X.Image"), System.Drawing.Image)
        Me.StateOFF_ECZ_X.Location = New System.Drawing.Point(11, 121)
        Me.StateOFF_ECZ_X.Name = "StateOFF_ECZ_X"
        Me.StateOFF_ECZ_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_ECZ_X.TabIndex = 4
        '
        'StateOFF_NHOME_X
        '
        Me.StateOFF_NHOME_X.Image = CType(resources.GetObject("StateOFF_NHOME_X.Image"), System.Drawing.Image)
        Me.StateOFF_NHOME_X.Location = New System.Drawing.Point(11, 71)
        Me.StateOFF_NHOME_X.Name = "StateOFF_NHOME_X"
        Me.StateOFF_NHOME_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_NHOME_X.TabIndex = 3
        '
        'StateOFF_LMTM_X
        '
        Me.StateOFF_LMTM_X.Image = CType(resources.GetObject("StateOFF_LMTM_X.Image"), System.Drawing.Image)
        Me.StateOFF_LMTM_X.Location = New System.Drawing.Point(11, 46)
        Me.StateOFF_LMTM_X.Name = "StateOFF_LMTM_X"
        Me.StateOFF_LMTM_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_LMTM_X.TabIndex = 2
        '
        'StateON_LMTM_X
        '
        Me.StateON_LMTM_X.Image = CType(resources.GetObject("StateON_LMTM_X.Image"), System.Drawing.Image)
        Me.StateON_LMTM_X.Location = New System.Drawing.Point(12, 46)
        Me.StateON_LMTM_X.Name = "StateON_LMTM_X"
        Me.StateON_LMTM_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTM_X.TabIndex = 19
        '
        'StateON_NHOME_X
        '
        Me.StateON_NHOME_X.Image = CType(resources.GetObject("StateON_NHOME_X.Image"), System.Drawing.Image)
        Me.StateON_NHOME_X.Location = New System.Drawing.Point(12, 71)
        Me.StateON_NHOME_X.Name = "StateON_NHOME_X"
        Me.StateON_NHOME_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_NHOME_X.TabIndex = 20
        '
        'StateON_HOME_X
        '
        Me.StateON_HOME_X.Image = CType(resources.GetObject("StateON_HOME_X.Image"), System.Drawing.Image)
        Me.StateON_HOME_X.Location = New System.Drawing.Point(12, 96)
        Me.StateON_HOME_X.Name = "StateON_HOME_X"
        Me.StateON_HOME_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_HOME_X.TabIndex = 76
        '
        'StateON_ECZ_X
        '
        Me.StateON_ECZ_X.Image = CType(resources.GetObject("StateON_ECZ_X.Image"), System.Drawing.Image)
        Me.StateON_ECZ_X.Location = New System.Drawing.Point(12, 121)
        Me.StateON_ECZ_X.Name = "StateON_ECZ_X"
        Me.StateON_ECZ_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ECZ_X.TabIndex = 21
        '
        'StateON_INPOS_X
        '
        Me.StateON_INPOS_X.Image = CType(resources.GetObject("StateON_INPOS_X.Image"), System.Drawing.Image)
        Me.StateON_INPOS_X.Location = New System.Drawing.Point(12, 146)
        Me.StateON_INPOS_X.Name = "StateON_INPOS_X"
        Me.StateON_INPOS_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_INPOS_X.TabIndex = 22
        '
        'StateON_ALARM_X
        '
        Me.StateON_ALARM_X.Image = CType(resources.GetObject("StateON_ALARM_X.Image"), System.Drawing.Image)
        Me.StateON_ALARM_X.Location = New System.Drawing.Point(12, 171)
        Me.StateON_ALARM_X.Name = "StateON_ALARM_X"
        Me.StateON_ALARM_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ALARM_X.TabIndex = 23
        '
        'StateON_LMTP_Y
        '
        Me.StateON_LMTP_Y.Image = CType(resources.GetObject("StateON_LMTP_Y.Image"), System.Drawing.Image)
        Me.StateON_LMTP_Y.Location = New System.Drawing.Point(109, 21)
        Me.StateON_LMTP_Y.Name = "StateON_LMTP_Y"
        Me.StateON_LMTP_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTP_Y.TabIndex = 26
        '
        'StateON_LMTM_Y
        '
        Me.StateON_LMTM_Y.Image = CType(resources.GetObject("StateON_LMTM_Y.Image"), System.Drawing.Image)
        Me.StateON_LMTM_Y.Location = New System.Drawing.Point(109, 46)
        Me.StateON_LMTM_Y.Name = "StateON_LMTM_Y"
        Me.StateON_LMTM_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTM_Y.TabIndex = 29
        '
        'StateON_NHOME_Y
        '
        Me.StateON_NHOME_Y.Image = CType(resources.GetObject("StateON_NHOME_Y.Image"), System.Drawing.Image)
        Me.StateON_NHOME_Y.Location = New System.Drawing.Point(109, 71)
        Me.StateON_NHOME_Y.Name = "StateON_NHOME_Y"
        Me.StateON_NHOME_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_NHOME_Y.TabIndex = 32
        '
        'StateON_HOME_Y
        '
        Me.StateON_HOME_Y.Image = CType(resources.GetObject("StateON_HOME_Y.Image"), System.Drawing.Image)
        Me.StateON_HOME_Y.Location = New System.Drawing.Point(109, 96)
        Me.StateON_HOME_Y.Name = "StateON_HOME_Y"
        Me.StateON_HOME_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_HOME_Y.TabIndex = 78
        '
        'StateON_ECZ_Y
        '
        Me.StateON_ECZ_Y.Image = CType(resources.GetObject("StateON_ECZ_Y.Image"), System.Drawing.Image)
        Me.StateON_ECZ_Y.Location = New System.Drawing.Point(109, 121)
        Me.StateON_ECZ_Y.Name = "StateON_ECZ_Y"
        Me.StateON_ECZ_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ECZ_Y.TabIndex = 35
        '
        'StateON_INPOS_Y
        '
        Me.StateON_INPOS_Y.Image = CType(resources.GetObject("StateON_INPOS_Y.Image"), System.Drawing.Image)
        Me.StateON_INPOS_Y.Location = New System.Drawing.Point(109, 146)
        Me.StateON_INPOS_Y.Name = "StateON_INPOS_Y"
        Me.StateON_INPOS_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_INPOS_Y.TabIndex = 38
        '
        'StateON_ALARM_Y
        '
        Me.StateON_ALARM_Y.Image = CType(resources.GetObject("StateON_ALARM_Y.Image"), System.Drawing.Image)
        Me.StateON_ALARM_Y.Location = New System.Drawing.Point(109, 171)
        Me.StateON_ALARM_Y.Name = "StateON_ALARM_Y"
        Me.StateON_ALARM_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ALARM_Y.TabIndex = 39
        '
        'StateON_LMTP_Z
        '
        Me.StateON_LMTP_Z.Image = CType(resources.GetObject("StateON_LMTP_Z.Image"), System.Drawing.Image)
        Me.StateON_LMTP_Z.Location = New System.Drawing.Point(201, 21)
        Me.StateON_LMTP_Z.Name = "StateON_LMTP_Z"
        Me.StateON_LMTP_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTP_Z.TabIndex = 42
        '
        'StateON_LMTM_Z
        '
        Me.StateON_LMTM_Z.Image = CType(resources.GetObject("StateON_LMTM_Z.Image"), System.Drawing.Image)
        Me.StateON_LMTM_Z.Location = New System.Drawing.Point(201, 46)
        Me.StateON_LMTM_Z.Name = "StateON_LMTM_Z"
        Me.StateON_LMTM_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTM_Z.TabIndex = 45
        '
        'StateON_NHOME_Z
        '
        Me.StateON_NHOME_Z.Image = CType(resources.GetObject("StateON_NHOME_Z.Image"), System.Drawing.Image)
        Me.StateON_NHOME_Z.Location = New System.Drawing.Point(201, 71)
        Me.StateON_NHOME_Z.Name = "StateON_NHOME_Z"
        Me.StateON_NHOME_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_NHOME_Z.TabIndex = 48
        '
        'StateON_HOME_Z
        '
        Me.StateON_HOME_Z.Image = CType(resources.GetObject("StateON_HOME_Z.Image"), System.Drawing.Image)
        Me.StateON_HOME_Z.Location = New System.Drawing.Point(201, 96)
        Me.StateON_HOME_Z.Name = "StateON_HOME_Z"
        Me.StateON_HOME_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_HOME_Z.TabIndex = 80
        '
        'StateON_ECZ_Z
        '
        Me.StateON_ECZ_Z.Image = CType(resources.GetObject("StateON_ECZ_Z.Image"), System.Drawing.Image)
        Me.StateON_ECZ_Z.Location = New System.Drawing.Point(201, 121)
        Me.StateON_ECZ_Z.Name = "StateON_ECZ_Z"
        Me.StateON_ECZ_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ECZ_Z.TabIndex = 51
        '
        'StateON_INPOS_Z
        '
        Me.StateON_INPOS_Z.Image = CType(resources.GetObject("StateON_INPOS_Z.Image"), System.Drawing.Image)
        Me.StateON_INPOS_Z.Location = New System.Drawing.Point(201, 146)
        Me.StateON_INPOS_Z.Name = "StateON_INPOS_Z"
        Me.StateON_INPOS_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_INPOS_Z.TabIndex = 54
        '
        'StateON_ALARM_Z
        '
        Me.StateON_ALARM_Z.Image = CType(resources.GetObject("StateON_ALARM_Z.Image"), System.Drawing.Image)
        Me.StateON_ALARM_Z.Location = New System.Drawing.Point(201, 171)
        Me.StateON_ALARM_Z.Name = "StateON_ALARM_Z"
        Me.StateON_ALARM_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ALARM_Z.TabIndex = 55
        '
        'StateON_LMTP_U
        '
        Me.StateON_LMTP_U.Image = CType(resources.GetObject("StateON_LMTP_U.Image"), System.Drawing.Image)
        Me.StateON_LMTP_U.Location = New System.Drawing.Point(302, 21)
        Me.StateON_LMTP_U.Name = "StateON_LMTP_U"
        Me.StateON_LMTP_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTP_U.TabIndex = 58
        '
        'StateON_LMTM_U
        '
        Me.StateON_LMTM_U.Image = CType(resources.GetObject("StateON_LMTM_U.Image"), System.Drawing.Image)
        Me.StateON_LMTM_U.Location = New System.Drawing.Point(302, 46)
        Me.StateON_LMTM_U.Name = "StateON_LMTM_U"
        Me.StateON_LMTM_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_LMTM_U.TabIndex = 61
        '
        'StateON_NHOME_U
        '
        Me.StateON_NHOME_U.Image = CType(resources.GetObject("StateON_NHOME_U.Image"), System.Drawing.Image)
        Me.StateON_NHOME_U.Location = New System.Drawing.Point(302, 71)
        Me.StateON_NHOME_U.Name = "StateON_NHOME_U"
        Me.StateON_NHOME_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_NHOME_U.TabIndex = 64
        '
        'StateON_HOME_U
        '
        Me.StateON_HOME_U.Image = CType(resources.GetObject("StateON_HOME_U.Image"), System.Drawing.Image)
        Me.StateON_HOME_U.Location = New System.Drawing.Point(302, 96)
        Me.StateON_HOME_U.Name = "StateON_HOME_U"
        Me.StateON_HOME_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_HOME_U.TabIndex = 78
        '
        'StateON_ECZ_U
        '
        Me.StateON_ECZ_U.Image = CType(resources.GetObject("StateON_ECZ_U.Image"), System.Drawing.Image)
        Me.StateON_ECZ_U.Location = New System.Drawing.Point(302, 121)
        Me.StateON_ECZ_U.Name = "StateON_ECZ_U"
        Me.StateON_ECZ_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ECZ_U.TabIndex = 67
        '
        'StateON_INPOS_U
        '
        Me.StateON_INPOS_U.Image = CType(resources.GetObject("StateON_INPOS_U.Image"), System.Drawing.Image)
        Me.StateON_INPOS_U.Location = New System.Drawing.Point(302, 146)
        Me.StateON_INPOS_U.Name = "StateON_INPOS_U"
        Me.StateON_INPOS_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_INPOS_U.TabIndex = 70
        '
        'StateON_ALARM_U
        '
        Me.StateON_ALARM_U.Image = CType(resources.GetObject("StateON_ALARM_U.Image"), System.Drawing.Image)
        Me.StateON_ALARM_U.Location = New System.Drawing.Point(302, 171)
        Me.StateON_ALARM_U.Name = "StateON_ALARM_U"
        Me.StateON_ALARM_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_ALARM_U.TabIndex = 71
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(470, 12)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(215, 518)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Expended I/O"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP15)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP14)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP13)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP12)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP11)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP10)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP9)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP8)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP7)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP6)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP5)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP4)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP3)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP2)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP1)
        Me.GroupBox6.Controls.Add(Me.StateOFF_EX_OUTP0)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP15)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP14)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP13)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP12)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP11)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP10)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP9)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP8)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP7)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP6)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP5)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP4)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP3)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP2)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP1)
        Me.GroupBox6.Controls.Add(Me.EX_OUTP0)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP0)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP1)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP2)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP3)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP4)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP5)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP6)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP7)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP8)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP9)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP10)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP11)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP12)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP13)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP14)
        Me.GroupBox6.Controls.Add(Me.StateON_EX_OUTP15)
        Me.GroupBox6.Location = New System.Drawing.Point(14, 269)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(182, 230)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "OUTPUT"
        '
        'StateOFF_EX_OUTP15
        '
        Me.StateOFF_EX_OUTP15.Image = CType(resources.GetObject("StateOFF_EX_OUTP15.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP15.Location = New System.Drawing.Point(94, 195)
        Me.StateOFF_EX_OUTP15.Name = "StateOFF_EX_OUTP15"
        Me.StateOFF_EX_OUTP15.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP15.TabIndex = 121
        '
        'StateOFF_EX_OUTP14
        '
        Me.StateOFF_EX_OUTP14.Image = CType(resources.GetObject("StateOFF_EX_OUTP14.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP14.Location = New System.Drawing.Point(94, 170)
        Me.StateOFF_EX_OUTP14.Name = "StateOFF_EX_OUTP14"
        Me.StateOFF_EX_OUTP14.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP14.TabIndex = 119
        '
        'StateOFF_EX_OUTP13
        '
        Me.StateOFF_EX_OUTP13.Image = CType(resources.GetObject("StateOFF_EX_OUTP13.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP13.Location = New System.Drawing.Point(94, 145)
        Me.StateOFF_EX_OUTP13.Name = "StateOFF_EX_OUTP13"
        Me.StateOFF_EX_OUTP13.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP13.TabIndex = 117
        '
        'StateOFF_EX_OUTP12
        '
        Me.StateOFF_EX_OUTP12.Image = CType(resources.GetObject("StateOFF_EX_OUTP12.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP12.Location = New System.Drawing.Point(94, 120)
        Me.StateOFF_EX_OUTP12.Name = "StateOFF_EX_OUTP12"
        Me.StateOFF_EX_OUTP12.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP12.TabIndex = 115
        '
        'StateOFF_EX_OUTP11
        '
        Me.StateOFF_EX_OUTP11.Image = CType(resources.GetObject("StateOFF_EX_OUTP11.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP11.Location = New System.Drawing.Point(94, 95)
        Me.StateOFF_EX_OUTP11.Name = "StateOFF_EX_OUTP11"
        Me.StateOFF_EX_OUTP11.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP11.TabIndex = 113
        '
        'StateOFF_EX_OUTP10
        '
        Me.StateOFF_EX_OUTP10.Image = CType(resources.GetObject("StateOFF_EX_OUTP10.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP10.Location = New System.Drawing.Point(94, 70)
        Me.StateOFF_EX_OUTP10.Name = "StateOFF_EX_OUTP10"
        Me.StateOFF_EX_OUTP10.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP10.TabIndex = 111
        '
        'StateOFF_EX_OUTP9
        '
        Me.StateOFF_EX_OUTP9.Image = CType(resources.GetObject("StateOFF_EX_OUTP9.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP9.Location = New System.Drawing.Point(94, 45)
        Me.StateOFF_EX_OUTP9.Name = "StateOFF_EX_OUTP9"
        Me.StateOFF_EX_OUTP9.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP9.TabIndex = 109
        '
        'StateOFF_EX_OUTP8
        '
        Me.StateOFF_EX_OUTP8.Image = CType(resources.GetObject("StateOFF_EX_OUTP8.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP8.Location = New System.Drawing.Point(94, 20)
        Me.StateOFF_EX_OUTP8.Name = "StateOFF_EX_OUTP8"
        Me.StateOFF_EX_OUTP8.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP8.TabIndex = 107
        '
        'StateOFF_EX_OUTP7
        '
        Me.StateOFF_EX_OUTP7.Image = CType(resources.GetObject("StateOFF_EX_OUTP7.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP7.Location = New System.Drawing.Point(14, 195)
        Me.StateOFF_EX_OUTP7.Name = "StateOFF_EX_OUTP7"
        Me.StateOFF_EX_OUTP7.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP7.TabIndex = 105
        '
        'StateOFF_EX_OUTP6
        '
        Me.StateOFF_EX_OUTP6.Image = CType(resources.GetObject("StateOFF_EX_OUTP6.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP6.Location = New System.Drawing.Point(14, 170)
        Me.StateOFF_EX_OUTP6.Name = "StateOFF_EX_OUTP6"
        Me.StateOFF_EX_OUTP6.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP6.TabIndex = 103
        '
        'StateOFF_EX_OUTP5
        '
        Me.StateOFF_EX_OUTP5.Image = CType(resources.GetObject("StateOFF_EX_OUTP5.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP5.Location = New System.Drawing.Point(14, 145)
        Me.StateOFF_EX_OUTP5.Name = "StateOFF_EX_OUTP5"
        Me.StateOFF_EX_OUTP5.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP5.TabIndex = 101
        '
        'StateOFF_EX_OUTP4
        '
        Me.StateOFF_EX_OUTP4.Image = CType(resources.GetObject("StateOFF_EX_OUTP4.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP4.Location = New System.Drawing.Point(14, 120)
        Me.StateOFF_EX_OUTP4.Name = "StateOFF_EX_OUTP4"
        Me.StateOFF_EX_OUTP4.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP4.TabIndex = 99
        '
        'StateOFF_EX_OUTP3
        '
        Me.StateOFF_EX_OUTP3.Image = CType(resources.GetObject("StateOFF_EX_OUTP3.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP3.Location = New System.Drawing.Point(14, 95)
        Me.StateOFF_EX_OUTP3.Name = "StateOFF_EX_OUTP3"
        Me.StateOFF_EX_OUTP3.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP3.TabIndex = 97
        '
        'StateOFF_EX_OUTP2
        '
        Me.StateOFF_EX_OUTP2.Image = CType(resources.GetObject("StateOFF_EX_OUTP2.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP2.Location = New System.Drawing.Point(14, 70)
        Me.StateOFF_EX_OUTP2.Name = "StateOFF_EX_OUTP2"
        Me.StateOFF_EX_OUTP2.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP2.TabIndex = 95
        '
        'StateOFF_EX_OUTP1
        '
        Me.StateOFF_EX_OUTP1.Image = CType(resources.GetObject("StateOFF_EX_OUTP1.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP1.Location = New System.Drawing.Point(14, 45)
        Me.StateOFF_EX_OUTP1.Name = "StateOFF_EX_OUTP1"
        Me.StateOFF_EX_OUTP1.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP1.TabIndex = 93
        '
        'StateOFF_EX_OUTP0
        '
        Me.StateOFF_EX_OUTP0.Image = CType(resources.GetObject("StateOFF_EX_OUTP0.Image"), System.Drawing.Image)
        Me.StateOFF_EX_OUTP0.Location = New System.Drawing.Point(14, 20)
        Me.StateOFF_EX_OUTP0.Name = "StateOFF_EX_OUTP0"
        Me.StateOFF_EX_OUTP0.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_OUTP0.TabIndex = 91
        '
        'EX_OUTP15
        '
        Me.EX_OUTP15.Location = New System.Drawing.Point(128, 195)
        Me.EX_OUTP15.Name = "EX_OUTP15"
        Me.EX_OUTP15.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP15.TabIndex = 19
        Me.EX_OUTP15.Text = "OUTP15"
        Me.EX_OUTP15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP14
        '
        Me.EX_OUTP14.Location = New System.Drawing.Point(128, 170)
        Me.EX_OUTP14.Name = "EX_OUTP14"
        Me.EX_OUTP14.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP14.TabIndex = 18
        Me.EX_OUTP14.Text = "OUTP14"
        Me.EX_OUTP14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP13
        '
        Me.EX_OUTP13.Location = New System.Drawing.Point(128, 145)
        Me.EX_OUTP13.Name = "EX_OUTP13"
        Me.EX_OUTP13.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP13.TabIndex = 17
        Me.EX_OUTP13.Text = "OUTP13"
        Me.EX_OUTP13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP12
        '
        Me.EX_OUTP12.Location = New System.Drawing.Point(128, 120)
        Me.EX_OUTP12.Name = "EX_OUTP12"
        Me.EX_OUTP12.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP12.TabIndex = 16
        Me.EX_OUTP12.Text = "OUTP12"
        Me.EX_OUTP12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP11
        '
        Me.EX_OUTP11.Location = New System.Drawing.Point(128, 95)
        Me.EX_OUTP11.Name = "EX_OUTP11"
        Me.EX_OUTP11.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP11.TabIndex = 15
        Me.EX_OUTP11.Text = "OUTP11"
        Me.EX_OUTP11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP10
        '
        Me.EX_OUTP10.Location = New System.Drawing.Point(128, 70)
        Me.EX_OUTP10.Name = "EX_OUTP10"
        Me.EX_OUTP10.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP10.TabIndex = 14
        Me.EX_OUTP10.Text = "OUTP10"
        Me.EX_OUTP10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP9
        '
        Me.EX_OUTP9.Location = New System.Drawing.Point(128, 45)
        Me.EX_OUTP9.Name = "EX_OUTP9"
        Me.EX_OUTP9.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP9.TabIndex = 13
        Me.EX_OUTP9.Text = "OUTP9"
        Me.EX_OUTP9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP8
        '
        Me.EX_OUTP8.Location = New System.Drawing.Point(128, 20)
        Me.EX_OUTP8.Name = "EX_OUTP8"
        Me.EX_OUTP8.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP8.TabIndex = 12
        Me.EX_OUTP8.Text = "OUTP8"
        Me.EX_OUTP8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP7
        '
        Me.EX_OUTP7.Location = New System.Drawing.Point(48, 195)
        Me.EX_OUTP7.Name = "EX_OUTP7"
        Me.EX_OUTP7.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP7.TabIndex = 11
        Me.EX_OUTP7.Text = "OUTP7"
        Me.EX_OUTP7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP6
        '
        Me.EX_OUTP6.Location = New System.Drawing.Point(48, 170)
        Me.EX_OUTP6.Name = "EX_OUTP6"
        Me.EX_OUTP6.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP6.TabIndex = 10
        Me.EX_OUTP6.Text = "OUTP6"
        Me.EX_OUTP6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP5
        '
        Me.EX_OUTP5.Location = New System.Drawing.Point(48, 145)
        Me.EX_OUTP5.Name = "EX_OUTP5"
        Me.EX_OUTP5.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP5.TabIndex = 9
        Me.EX_OUTP5.Text = "OUTP5"
        Me.EX_OUTP5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP4
        '
        Me.EX_OUTP4.Location = New System.Drawing.Point(48, 120)
        Me.EX_OUTP4.Name = "EX_OUTP4"
        Me.EX_OUTP4.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP4.TabIndex = 8
        Me.EX_OUTP4.Text = "OUTP4"
        Me.EX_OUTP4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP3
        '
        Me.EX_OUTP3.Location = New System.Drawing.Point(48, 95)
        Me.EX_OUTP3.Name = "EX_OUTP3"
        Me.EX_OUTP3.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP3.TabIndex = 7
        Me.EX_OUTP3.Text = "OUTP3"
        Me.EX_OUTP3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP2
        '
        Me.EX_OUTP2.Location = New System.Drawing.Point(48, 70)
        Me.EX_OUTP2.Name = "EX_OUTP2"
        Me.EX_OUTP2.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP2.TabIndex = 6
        Me.EX_OUTP2.Text = "OUTP2"
        Me.EX_OUTP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP1
        '
        Me.EX_OUTP1.Location = New System.Drawing.Point(48, 45)
        Me.EX_OUTP1.Name = "EX_OUTP1"
        Me.EX_OUTP1.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP1.TabIndex = 5
        Me.EX_OUTP1.Text = "OUTP1"
        Me.EX_OUTP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_OUTP0
        '
        Me.EX_OUTP0.Location = New System.Drawing.Point(48, 20)
        Me.EX_OUTP0.Name = "EX_OUTP0"
        Me.EX_OUTP0.Size = New System.Drawing.Size(48, 23)
        Me.EX_OUTP0.TabIndex = 4
        Me.EX_OUTP0.Text = "OUTP0"
        Me.EX_OUTP0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateON_EX_OUTP0
        '
        Me.StateON_EX_OUTP0.Image = CType(resources.GetObject("StateON_EX_OUTP0.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP0.Location = New System.Drawing.Point(15, 20)
        Me.StateON_EX_OUTP0.Name = "StateON_EX_OUTP0"
        Me.StateON_EX_OUTP0.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP0.TabIndex = 92
        '
        'StateON_EX_OUTP1
        '
        Me.StateON_EX_OUTP1.Image = CType(resources.GetObject("StateON_EX_OUTP1.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP1.Location = New System.Drawing.Point(15, 45)
        Me.StateON_EX_OUTP1.Name = "StateON_EX_OUTP1"
        Me.StateON_EX_OUTP1.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP1.TabIndex = 94
        '
        'StateON_EX_OUTP2
        '
        Me.StateON_EX_OUTP2.Image = CType(resources.GetObject("StateON_EX_OUTP2.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP2.Location = New System.Drawing.Point(15, 70)
        Me.StateON_EX_OUTP2.Name = "StateON_EX_OUTP2"
        Me.StateON_EX_OUTP2.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP2.TabIndex = 96
        '
        'StateON_EX_OUTP3
        '
        Me.StateON_EX_OUTP3.Image = CType(resources.GetObject("StateON_EX_OUTP3.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP3.Location = New System.Drawing.Point(15, 95)
        Me.StateON_EX_OUTP3.Name = "StateON_EX_OUTP3"
        Me.StateON_EX_OUTP3.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP3.TabIndex = 98
        '
        'StateON_EX_OUTP4
        '
        Me.StateON_EX_OUTP4.Image = CType(resources.GetObject("StateON_EX_OUTP4.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP4.Location = New System.Drawing.Point(15, 120)
        Me.StateON_EX_OUTP4.Name = "StateON_EX_OUTP4"
        Me.StateON_EX_OUTP4.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP4.TabIndex = 100
        '
        'StateON_EX_OUTP5
        '
        Me.StateON_EX_OUTP5.Image = CType(resources.GetObject("StateON_EX_OUTP5.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP5.Location = New System.Drawing.Point(15, 145)
        Me.StateON_EX_OUTP5.Name = "StateON_EX_OUTP5"
        Me.StateON_EX_OUTP5.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP5.TabIndex = 102
        '
        'StateON_EX_OUTP6
        '
        Me.StateON_EX_OUTP6.Image = CType(resources.GetObject("StateON_EX_OUTP6.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP6.Location = New System.Drawing.Point(15, 170)
        Me.StateON_EX_OUTP6.Name = "StateON_EX_OUTP6"
        Me.StateON_EX_OUTP6.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP6.TabIndex = 104
        '
        'StateON_EX_OUTP7
        '
        Me.StateON_EX_OUTP7.Image = CType(resources.GetObject("StateON_EX_OUTP7.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP7.Location = New System.Drawing.Point(15, 195)
        Me.StateON_EX_OUTP7.Name = "StateON_EX_OUTP7"
        Me.StateON_EX_OUTP7.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP7.TabIndex = 106
        '
        'StateON_EX_OUTP8
        '
        Me.StateON_EX_OUTP8.Image = CType(resources.GetObject("StateON_EX_OUTP8.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP8.Location = New System.Drawing.Point(95, 20)
        Me.StateON_EX_OUTP8.Name = "StateON_EX_OUTP8"
        Me.StateON_EX_OUTP8.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP8.TabIndex = 108
        '
        'StateON_EX_OUTP9
        '
        Me.StateON_EX_OUTP9.Image = CType(resources.GetObject("StateON_EX_OUTP9.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP9.Location = New System.Drawing.Point(95, 45)
        Me.StateON_EX_OUTP9.Name = "StateON_EX_OUTP9"
        Me.StateON_EX_OUTP9.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP9.TabIndex = 110
        '
        'StateON_EX_OUTP10
        '
        Me.StateON_EX_OUTP10.Image = CType(resources.GetObject("StateON_EX_OUTP10.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP10.Location = New System.Drawing.Point(95, 70)
        Me.StateON_EX_OUTP10.Name = "StateON_EX_OUTP10"
        Me.StateON_EX_OUTP10.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP10.TabIndex = 112
        '
        'StateON_EX_OUTP11
        '
        Me.StateON_EX_OUTP11.Image = CType(resources.GetObject("StateON_EX_OUTP11.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP11.Location = New System.Drawing.Point(95, 95)
        Me.StateON_EX_OUTP11.Name = "StateON_EX_OUTP11"
        Me.StateON_EX_OUTP11.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP11.TabIndex = 114
        '
        'StateON_EX_OUTP12
        '
        Me.StateON_EX_OUTP12.Image = CType(resources.GetObject("StateON_EX_OUTP12.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP12.Location = New System.Drawing.Point(95, 120)
        Me.StateON_EX_OUTP12.Name = "StateON_EX_OUTP12"
        Me.StateON_EX_OUTP12.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP12.TabIndex = 116
        '
        'StateON_EX_OUTP13
        '
        Me.StateON_EX_OUTP13.Image = CType(resources.GetObject("StateON_EX_OUTP13.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP13.Location = New System.Drawing.Point(95, 145)
        Me.StateON_EX_OUTP13.Name = "StateON_EX_OUTP13"
        Me.StateON_EX_OUTP13.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP13.TabIndex = 118
        '
        'StateON_EX_OUTP14
        '
        Me.StateON_EX_OUTP14.Image = CType(resources.GetObject("StateON_EX_OUTP14.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP14.Location = New System.Drawing.Point(95, 170)
        Me.StateON_EX_OUTP14.Name = "StateON_EX_OUTP14"
        Me.StateON_EX_OUTP14.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP14.TabIndex = 120
        '
        'StateON_EX_OUTP15
        '
        Me.StateON_EX_OUTP15.Image = CType(resources.GetObject("StateON_EX_OUTP15.Image"), System.Drawing.Image)
        Me.StateON_EX_OUTP15.Location = New System.Drawing.Point(95, 195)
        Me.StateON_EX_OUTP15.Name = "StateON_EX_OUTP15"
        Me.StateON_EX_OUTP15.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_OUTP15.TabIndex = 122
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP15)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP14)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP13)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP12)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP11)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP10)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP9)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP8)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP7)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP6)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP5)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP4)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP3)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP2)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP1)
        Me.GroupBox5.Controls.Add(Me.StateOFF_EX_INP0)
        Me.GroupBox5.Controls.Add(Me.EX_INP15)
        Me.GroupBox5.Controls.Add(Me.EX_INP14)
        Me.GroupBox5.Controls.Add(Me.EX_INP13)
        Me.GroupBox5.Controls.Add(Me.EX_INP12)
        Me.GroupBox5.Controls.Add(Me.EX_INP11)
        Me.GroupBox5.Controls.Add(Me.EX_INP10)
        Me.GroupBox5.Controls.Add(Me.EX_INP9)
        Me.GroupBox5.Controls.Add(Me.EX_INP8)
        Me.GroupBox5.Controls.Add(Me.EX_INP7)
        Me.GroupBox5.Controls.Add(Me.EX_INP6)
        Me.GroupBox5.Controls.Add(Me.EX_INP5)
        Me.GroupBox5.Controls.Add(Me.EX_INP4)
        Me.GroupBox5.Controls.Add(Me.EX_INP3)
        Me.GroupBox5.Controls.Add(Me.EX_INP2)
        Me.GroupBox5.Controls.Add(Me.EX_INP1)
        Me.GroupBox5.Controls.Add(Me.EX_INP0)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP0)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP1)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP2)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP3)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP4)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP5)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP6)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP7)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP8)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP9)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP10)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP11)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP13)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP12)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP14)
        Me.GroupBox5.Controls.Add(Me.StateON_EX_INP15)
        Me.GroupBox5.Location = New System.Drawing.Point(14, 18)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(182, 230)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "INPUT"
        '
        'StateOFF_EX_INP15
        '
        Me.StateOFF_EX_INP15.Image = CType(resources.GetObject("StateOFF_EX_INP15.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP15.Location = New System.Drawing.Point(94, 199)
        Me.StateOFF_EX_INP15.Name = "StateOFF_EX_INP15"
        Me.StateOFF_EX_INP15.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP15.TabIndex = 89
        '
        'StateOFF_EX_INP14
        '
        Me.StateOFF_EX_INP14.Image = CType(resources.GetObject("StateOFF_EX_INP14.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP14.Location = New System.Drawing.Point(94, 174)
        Me.StateOFF_EX_INP14.Name = "StateOFF_EX_INP14"
        Me.StateOFF_EX_INP14.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP14.TabIndex = 87
        '
        'StateOFF_EX_INP13
        '
        Me.StateOFF_EX_INP13.Image = CType(resources.GetObject("StateOFF_EX_INP13.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP13.Location = New System.Drawing.Point(94, 149)
        Me.StateOFF_EX_INP13.Name = "StateOFF_EX_INP13"
        Me.StateOFF_EX_INP13.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP13.TabIndex = 85
        '
        'StateOFF_EX_INP12
        '
        Me.StateOFF_EX_INP12.Image = CType(resources.GetObject("StateOFF_EX_INP12.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP12.Location = New System.Drawing.Point(94, 124)
        Me.StateOFF_EX_INP12.Name = "StateOFF_EX_INP12"
        Me.StateOFF_EX_INP12.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP12.TabIndex = 83
        '
        'StateOFF_EX_INP11
        '
        Me.StateOFF_EX_INP11.Image = CType(resources.GetObject("StateOFF_EX_INP11.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP11.Location = New System.Drawing.Point(94, 99)
        Me.StateOFF_EX_INP11.Name = "StateOFF_EX_INP11"
        Me.StateOFF_EX_INP11.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP11.TabIndex = 81
        '
        'StateOFF_EX_INP10
        '
        Me.StateOFF_EX_INP10.Image = CType(resources.GetObject("StateOFF_EX_INP10.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP10.Location = New System.Drawing.Point(94, 74)
        Me.StateOFF_EX_INP10.Name = "StateOFF_EX_INP10"
        Me.StateOFF_EX_INP10.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP10.TabIndex = 79
        '
        'StateOFF_EX_INP9
        '
        Me.StateOFF_EX_INP9.Image = CType(resources.GetObject("StateOFF_EX_INP9.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP9.Location = New System.Drawing.Point(94, 49)
        Me.StateOFF_EX_INP9.Name = "StateOFF_EX_INP9"
        Me.StateOFF_EX_INP9.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP9.TabIndex = 77
        '
        'StateOFF_EX_INP8
        '
        Me.StateOFF_EX_INP8.Image = CType(resources.GetObject("StateOFF_EX_INP8.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP8.Location = New System.Drawing.Point(94, 24)
        Me.StateOFF_EX_INP8.Name = "StateOFF_EX_INP8"
        Me.StateOFF_EX_INP8.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP8.TabIndex = 75
        '
        'StateOFF_EX_INP7
        '
        Me.StateOFF_EX_INP7.Image = CType(resources.GetObject("StateOFF_EX_INP7.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP7.Location = New System.Drawing.Point(14, 199)
        Me.StateOFF_EX_INP7.Name = "StateOFF_EX_INP7"
        Me.StateOFF_EX_INP7.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP7.TabIndex = 73
        '
        'StateOFF_EX_INP6
        '
        Me.StateOFF_EX_INP6.Image = CType(resources.GetObject("StateOFF_EX_INP6.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP6.Location = New System.Drawing.Point(14, 174)
        Me.StateOFF_EX_INP6.Name = "StateOFF_EX_INP6"
        Me.StateOFF_EX_INP6.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP6.TabIndex = 71
        '
        'StateOFF_EX_INP5
        '
        Me.StateOFF_EX_INP5.Image = CType(resources.GetObject("StateOFF_EX_INP5.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP5.Location = New System.Drawing.Point(14, 149)
        Me.StateOFF_EX_INP5.Name = "StateOFF_EX_INP5"
        Me.StateOFF_EX_INP5.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP5.TabIndex = 69
        '
        'StateOFF_EX_INP4
        '
        Me.StateOFF_EX_INP4.Image = CType(resources.GetObject("StateOFF_EX_INP4.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP4.Location = New System.Drawing.Point(14, 124)
        Me.StateOFF_EX_INP4.Name = "StateOFF_EX_INP4"
        Me.StateOFF_EX_INP4.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP4.TabIndex = 67
        '
        'StateOFF_EX_INP3
        '
        Me.StateOFF_EX_INP3.Image = CType(resources.GetObject("StateOFF_EX_INP3.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP3.Location = New System.Drawing.Point(14, 99)
        Me.StateOFF_EX_INP3.Name = "StateOFF_EX_INP3"
        Me.StateOFF_EX_INP3.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP3.TabIndex = 65
        '
        'StateOFF_EX_INP2
        '
        Me.StateOFF_EX_INP2.Image = CType(resources.GetObject("StateOFF_EX_INP2.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP2.Location = New System.Drawing.Point(14, 74)
        Me.StateOFF_EX_INP2.Name = "StateOFF_EX_INP2"
        Me.StateOFF_EX_INP2.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP2.TabIndex = 63
        '
        'StateOFF_EX_INP1
        '
        Me.StateOFF_EX_INP1.Image = CType(resources.GetObject("StateOFF_EX_INP1.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP1.Location = New System.Drawing.Point(14, 49)
        Me.StateOFF_EX_INP1.Name = "StateOFF_EX_INP1"
        Me.StateOFF_EX_INP1.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP1.TabIndex = 61
        '
        'StateOFF_EX_INP0
        '
        Me.StateOFF_EX_INP0.Image = CType(resources.GetObject("StateOFF_EX_INP0.Image"), System.Drawing.Image)
        Me.StateOFF_EX_INP0.Location = New System.Drawing.Point(14, 24)
        Me.StateOFF_EX_INP0.Name = "StateOFF_EX_INP0"
        Me.StateOFF_EX_INP0.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_EX_INP0.TabIndex = 59
        '
        'EX_INP15
        '
        Me.EX_INP15.Location = New System.Drawing.Point(128, 199)
        Me.EX_INP15.Name = "EX_INP15"
        Me.EX_INP15.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP15.TabIndex = 18
        Me.EX_INP15.Text = "INP15"
        Me.EX_INP15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP14
        '
        Me.EX_INP14.Location = New System.Drawing.Point(128, 174)
        Me.EX_INP14.Name = "EX_INP14"
        Me.EX_INP14.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP14.TabIndex = 17
        Me.EX_INP14.Text = "INP14"
        Me.EX_INP14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP13
        '
        Me.EX_INP13.Location = New System.Drawing.Point(128, 149)
        Me.EX_INP13.Name = "EX_INP13"
        Me.EX_INP13.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP13.TabIndex = 16
        Me.EX_INP13.Text = "INP13"
        Me.EX_INP13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP12
        '
        Me.EX_INP12.Location = New System.Drawing.Point(128, 124)
        Me.EX_INP12.Name = "EX_INP12"
        Me.EX_INP12.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP12.TabIndex = 15
        Me.EX_INP12.Text = "INP12"
        Me.EX_INP12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP11
        '
        Me.EX_INP11.Location = New System.Drawing.Point(128, 99)
        Me.EX_INP11.Name = "EX_INP11"
        Me.EX_INP11.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP11.TabIndex = 14
        Me.EX_INP11.Text = "INP11"
        Me.EX_INP11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP10
        '
        Me.EX_INP10.Location = New System.Drawing.Point(128, 74)
        Me.EX_INP10.Name = "EX_INP10"
        Me.EX_INP10.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP10.TabIndex = 13
        Me.EX_INP10.Text = "INP10"
        Me.EX_INP10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP9
        '
        Me.EX_INP9.Location = New System.Drawing.Point(128, 49)
        Me.EX_INP9.Name = "EX_INP9"
        Me.EX_INP9.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP9.TabIndex = 12
        Me.EX_INP9.Text = "INP9"
        Me.EX_INP9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP8
        '
        Me.EX_INP8.Location = New System.Drawing.Point(128, 24)
        Me.EX_INP8.Name = "EX_INP8"
        Me.EX_INP8.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP8.TabIndex = 11
        Me.EX_INP8.Text = "INP8"
        Me.EX_INP8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP7
        '
        Me.EX_INP7.Location = New System.Drawing.Point(48, 199)
        Me.EX_INP7.Name = "EX_INP7"
        Me.EX_INP7.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP7.TabIndex = 10
        Me.EX_INP7.Text = "INP7"
        Me.EX_INP7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP6
        '
        Me.EX_INP6.Location = New System.Drawing.Point(48, 174)
        Me.EX_INP6.Name = "EX_INP6"
        Me.EX_INP6.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP6.TabIndex = 9
        Me.EX_INP6.Text = "INP6"
        Me.EX_INP6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP5
        '
        Me.EX_INP5.Location = New System.Drawing.Point(48, 149)
        Me.EX_INP5.Name = "EX_INP5"
        Me.EX_INP5.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP5.TabIndex = 8
        Me.EX_INP5.Text = "INP5"
        Me.EX_INP5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP4
        '
        Me.EX_INP4.Location = New System.Drawing.Point(48, 124)
        Me.EX_INP4.Name = "EX_INP4"
        Me.EX_INP4.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP4.TabIndex = 7
        Me.EX_INP4.Text = "INP4"
        Me.EX_INP4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP3
        '
        Me.EX_INP3.Location = New System.Drawing.Point(48, 99)
        Me.EX_INP3.Name = "EX_INP3"
        Me.EX_INP3.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP3.TabIndex = 6
        Me.EX_INP3.Text = "INP3"
        Me.EX_INP3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP2
        '
        Me.EX_INP2.Location = New System.Drawing.Point(48, 74)
        Me.EX_INP2.Name = "EX_INP2"
        Me.EX_INP2.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP2.TabIndex = 5
        Me.EX_INP2.Text = "INP2"
        Me.EX_INP2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP1
        '
        Me.EX_INP1.Location = New System.Drawing.Point(48, 49)
        Me.EX_INP1.Name = "EX_INP1"
        Me.EX_INP1.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP1.TabIndex = 4
        Me.EX_INP1.Text = "INP1"
        Me.EX_INP1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'EX_INP0
        '
        Me.EX_INP0.Location = New System.Drawing.Point(48, 24)
        Me.EX_INP0.Name = "EX_INP0"
        Me.EX_INP0.Size = New System.Drawing.Size(50, 23)
        Me.EX_INP0.TabIndex = 3
        Me.EX_INP0.Text = "INP0"
        Me.EX_INP0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StateON_EX_INP0
        '
        Me.StateON_EX_INP0.Image = CType(resources.GetObject("StateON_EX_INP0.Image"), System.Drawing.Image)
        Me.StateON_EX_INP0.Location = New System.Drawing.Point(15, 24)
        Me.StateON_EX_INP0.Name = "StateON_EX_INP0"
        Me.StateON_EX_INP0.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP0.TabIndex = 60
        '
        'StateON_EX_INP1
        '
        Me.StateON_EX_INP1.Image = CType(resources.GetObject("StateON_EX_INP1.Image"), System.Drawing.Image)
        Me.StateON_EX_INP1.Location = New System.Drawing.Point(15, 49)
        Me.StateON_EX_INP1.Name = "StateON_EX_INP1"
        Me.StateON_EX_INP1.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP1.TabIndex = 62
        '
        'StateON_EX_INP2
        '
        Me.StateON_EX_INP2.Image = CType(resources.GetObject("StateON_EX_INP2.Image"), System.Drawing.Image)
        Me.StateON_EX_INP2.Location = New System.Drawing.Point(15, 74)
        Me.StateON_EX_INP2.Name = "StateON_EX_INP2"
        Me.StateON_EX_INP2.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP2.TabIndex = 64
        '
        'StateON_EX_INP3
        '
        Me.StateON_EX_INP3.Image = CType(resources.GetObject("StateON_EX_INP3.Image"), System.Drawing.Image)
        Me.StateON_EX_INP3.Location = New System.Drawing.Point(15, 99)
        Me.StateON_EX_INP3.Name = "StateON_EX_INP3"
        Me.StateON_EX_INP3.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP3.TabIndex = 66
        '
        'StateON_EX_INP4
        '
        Me.StateON_EX_INP4.Image = CType(resources.GetObject("StateON_EX_INP4.Image"), System.Drawing.Image)
        Me.StateON_EX_INP4.Location = New System.Drawing.Point(15, 124)
        Me.StateON_EX_INP4.Name = "StateON_EX_INP4"
        Me.StateON_EX_INP4.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP4.TabIndex = 68
        '
        'StateON_EX_INP5
        '
        Me.StateON_EX_INP5.Image = CType(resources.GetObject("StateON_EX_INP5.Image"), System.Drawing.Image)
        Me.StateON_EX_INP5.Location = New System.Drawing.Point(15, 149)
        Me.StateON_EX_INP5.Name = "StateON_EX_INP5"
        Me.StateON_EX_INP5.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP5.TabIndex = 70
        '
        'StateON_EX_INP6
        '
        Me.StateON_EX_INP6.Image = CType(resources.GetObject("StateON_EX_INP6.Image"), System.Drawing.Image)
        Me.StateON_EX_INP6.Location = New System.Drawing.Point(15, 174)
        Me.StateON_EX_INP6.Name = "StateON_EX_INP6"
        Me.StateON_EX_INP6.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP6.TabIndex = 72
        '
        'StateON_EX_INP7
        '
        Me.StateON_EX_INP7.Image = CType(resources.GetObject("StateON_EX_INP7.Image"), System.Drawing.Image)
        Me.StateON_EX_INP7.Location = New System.Drawing.Point(15, 199)
        Me.StateON_EX_INP7.Name = "StateON_EX_INP7"
        Me.StateON_EX_INP7.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP7.TabIndex = 74
        '
        'StateON_EX_INP8
        '
        Me.StateON_EX_INP8.Image = CType(resources.GetObject("StateON_EX_INP8.Image"), System.Drawing.Image)
        Me.StateON_EX_INP8.Location = New System.Drawing.Point(95, 24)
        Me.StateON_EX_INP8.Name = "StateON_EX_INP8"
        Me.StateON_EX_INP8.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP8.TabIndex = 76
        '
        'StateON_EX_INP9
        '
        Me.StateON_EX_INP9.Image = CType(resources.GetObject("StateON_EX_INP9.Image"), System.Drawing.Image)
        Me.StateON_EX_INP9.Location = New System.Drawing.Point(95, 49)
        Me.StateON_EX_INP9.Name = "StateON_EX_INP9"
        Me.StateON_EX_INP9.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP9.TabIndex = 78
        '
        'StateON_EX_INP10
        '
        Me.StateON_EX_INP10.Image = CType(resources.GetObject("StateON_EX_INP10.Image"), System.Drawing.Image)
        Me.StateON_EX_INP10.Location = New System.Drawing.Point(95, 74)
        Me.StateON_EX_INP10.Name = "StateON_EX_INP10"
        Me.StateON_EX_INP10.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP10.TabIndex = 80
        '
        'StateON_EX_INP11
        '
        Me.StateON_EX_INP11.Image = CType(resources.GetObject("StateON_EX_INP11.Image"), System.Drawing.Image)
        Me.StateON_EX_INP11.Location = New System.Drawing.Point(95, 99)
        Me.StateON_EX_INP11.Name = "StateON_EX_INP11"
        Me.StateON_EX_INP11.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP11.TabIndex = 82
        '
        'StateON_EX_INP13
        '
        Me.StateON_EX_INP13.Image = CType(resources.GetObject("StateON_EX_INP13.Image"), System.Drawing.Image)
        Me.StateON_EX_INP13.Location = New System.Drawing.Point(95, 149)
        Me.StateON_EX_INP13.Name = "StateON_EX_INP13"
        Me.StateON_EX_INP13.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP13.TabIndex = 86
        '
        'StateON_EX_INP12
        '
        Me.StateON_EX_INP12.Image = CType(resources.GetObject("StateON_EX_INP12.Image"), System.Drawing.Image)
        Me.StateON_EX_INP12.Location = New System.Drawing.Point(95, 124)
        Me.StateON_EX_INP12.Name = "StateON_EX_INP12"
        Me.StateON_EX_INP12.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP12.TabIndex = 84
        '
        'StateON_EX_INP14
        '
        Me.StateON_EX_INP14.Image = CType(resources.GetObject("StateON_EX_INP14.Image"), System.Drawing.Image)
        Me.StateON_EX_INP14.Location = New System.Drawing.Point(95, 174)
        Me.StateON_EX_INP14.Name = "StateON_EX_INP14"
        Me.StateON_EX_INP14.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP14.TabIndex = 88
        '
        'StateON_EX_INP15
        '
        Me.StateON_EX_INP15.Image = CType(resources.GetObject("StateON_EX_INP15.Image"), System.Drawing.Image)
        Me.StateON_EX_INP15.Location = New System.Drawing.Point(95, 199)
        Me.StateON_EX_INP15.Name = "StateON_EX_INP15"
        Me.StateON_EX_INP15.Size = New System.Drawing.Size(27, 25)
        Me.StateON_EX_INP15.TabIndex = 90
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_ERR2)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_ERR2)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_ERR1)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_ERR1)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_ERR0)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_ERR0)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_URUN)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_URUN)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_ZRUN)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_ZRUN)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_YRUN)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_YRUN)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_XRUN)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_XRUN)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_ACK)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_ACK)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_MODE1)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_MODE1)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_MODE0)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_MODE0)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_STOP0)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_STOP0)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG6)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG6)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG5)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG5)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG4)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG4)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG3)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG3)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG2)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG2)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG1)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG1)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_REG0)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_REG0)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_U)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_U)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_Z)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_Z)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_Y)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_Y)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_X)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_X)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_STROBE)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_STROBE)
        Me.GroupBox7.Controls.Add(Me.StateOFF_PARALLEL_HOME)
        Me.GroupBox7.Controls.Add(Me.StateON_PARALLEL_HOME)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_ERR2)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_ERR1)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_ERR0)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_URUN)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_ZRUN)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_YRUN)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_XRUN)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_ACK)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_MODE1)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_MODE0)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_STOP0)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG6)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG5)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG4)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG3)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG2)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG1)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_REG0)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_U)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_Z)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_Y)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_X)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_STROBE)
        Me.GroupBox7.Controls.Add(Me.PARALLEL_HOME)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 351)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(440, 179)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Parallel"
        '
        'StateOFF_PARALLEL_ERR2
        '
        Me.StateOFF_PARALLEL_ERR2.Image = CType(resources.GetObject("StateOFF_PARALLEL_ERR2.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_ERR2.Location = New System.Drawing.Point(322, 147)
        Me.StateOFF_PARALLEL_ERR2.Name = "StateOFF_PARALLEL_ERR2"
        Me.StateOFF_PARALLEL_ERR2.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_ERR2.TabIndex = 72
        '
        'StateON_PARALLEL_ERR2
        '
        Me.StateON_PARALLEL_ERR2.Image = CType(resources.GetObject("StateON_PARALLEL_ERR2.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_ERR2.Location = New System.Drawing.Point(322, 147)
        Me.StateON_PARALLEL_ERR2.Name = "StateON_PARALLEL_ERR2"
        Me.StateON_PARALLEL_ERR2.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_ERR2.TabIndex = 73
        '
        'StateOFF_PARALLEL_ERR1
        '
        Me.StateOFF_PARALLEL_ERR1.Image = CType(resources.GetObject("StateOFF_PARALLEL_ERR1.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_ERR1.Location = New System.Drawing.Point(322, 122)
        Me.StateOFF_PARALLEL_ERR1.Name = "StateOFF_PARALLEL_ERR1"
        Me.StateOFF_PARALLEL_ERR1.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_ERR1.TabIndex = 70
        '
        'StateON_PARALLEL_ERR1
        '
        Me.StateON_PARALLEL_ERR1.Image = CType(resources.GetObject("StateON_PARALLEL_ERR1.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_ERR1.Location = New System.Drawing.Point(322, 122)
        Me.StateON_PARALLEL_ERR1.Name = "StateON_PARALLEL_ERR1"
        Me.StateON_PARALLEL_ERR1.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_ERR1.TabIndex = 71
        '
        'StateOFF_PARALLEL_ERR0
        '
        Me.StateOFF_PARALLEL_ERR0.Image = CType(resources.GetObject("StateOFF_PARALLEL_ERR0.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_ERR0.Location = New System.Drawing.Point(322, 97)
        Me.StateOFF_PARALLEL_ERR0.Name = "StateOFF_PARALLEL_ERR0"
        Me.StateOFF_PARALLEL_ERR0.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_ERR0.TabIndex = 68
        '
        'StateON_PARALLEL_ERR0
        '
        Me.StateON_PARALLEL_ERR0.Image = CType(resources.GetObject("StateON_PARALLEL_ERR0.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_ERR0.Location = New System.Drawing.Point(322, 97)
        Me.StateON_PARALLEL_ERR0.Name = "StateON_PARALLEL_ERR0"
        Me.StateON_PARALLEL_ERR0.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_ERR0.TabIndex = 69
        '
        'StateOFF_PARALLEL_URUN
        '
        Me.StateOFF_PARALLEL_URUN.Image = CType(resources.GetObject("StateOFF_PARALLEL_URUN.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_URUN.Location = New System.Drawing.Point(322, 72)
        Me.StateOFF_PARALLEL_URUN.Name = "StateOFF_PARALLEL_URUN"
        Me.StateOFF_PARALLEL_URUN.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_URUN.TabIndex = 66
        '
        'StateON_PARALLEL_URUN
        '
        Me.StateON_PARALLEL_URUN.Image = CType(resources.GetObject("StateON_PARALLEL_URUN.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_URUN.Location = New System.Drawing.Point(322, 72)
        Me.StateON_PARALLEL_URUN.Name = "StateON_PARALLEL_URUN"
        Me.StateON_PARALLEL_URUN.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_URUN.TabIndex = 67
        '
        'StateOFF_PARALLEL_ZRUN
        '
        Me.StateOFF_PARALLEL_ZRUN.Image = CType(resources.GetObject("StateOFF_PARALLEL_ZRUN.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_ZRUN.Location = New System.Drawing.Point(322, 47)
        Me.StateOFF_PARALLEL_ZRUN.Name = "StateOFF_PARALLEL_ZRUN"
        Me.StateOFF_PARALLEL_ZRUN.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_ZRUN.TabIndex = 64
        '
        'StateON_PARALLEL_ZRUN
        '
        Me.StateON_PARALLEL_ZRUN.Image = CType(resources.GetObject("StateON_PARALLEL_ZRUN.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_ZRUN.Location = New System.Drawing.Point(322, 47)
        Me.StateON_PARALLEL_ZRUN.Name = "StateON_PARALLEL_ZRUN"
        Me.StateON_PARALLEL_ZRUN.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_ZRUN.TabIndex = 65
        '
        'StateOFF_PARALLEL_YRUN
        '
        Me.StateOFF_PARALLEL_YRUN.Image = CType(resources.GetObject("StateOFF_PARALLEL_YRUN.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_YRUN.Location = New System.Drawing.Point(322, 22)
        Me.StateOFF_PARALLEL_YRUN.Name = "StateOFF_PARALLEL_YRUN"
        Me.StateOFF_PARALLEL_YRUN.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_YRUN.TabIndex = 62
        '
        'StateON_PARALLEL_YRUN
        '
        Me.StateON_PARALLEL_YRUN.Image = CType(resources.GetObject("StateON_PARALLEL_YRUN.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_YRUN.Location = New System.Drawing.Point(322, 22)
        Me.StateON_PARALLEL_YRUN.Name = "StateON_PARALLEL_YRUN"
        Me.StateON_PARALLEL_YRUN.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_YRUN.TabIndex = 63
        '
        'StateOFF_PARALLEL_XRUN
        '
        Me.StateOFF_PARALLEL_XRUN.Image = CType(resources.GetObject("StateOFF_PARALLEL_XRUN.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_XRUN.Location = New System.Drawing.Point(221, 147)
        Me.StateOFF_PARALLEL_XRUN.Name = "StateOFF_PARALLEL_XRUN"
        Me.StateOFF_PARALLEL_XRUN.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_XRUN.TabIndex = 60
        '
        'StateON_PARALLEL_XRUN
        '
        Me.StateON_PARALLEL_XRUN.Image = CType(resources.GetObject("StateON_PARALLEL_XRUN.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_XRUN.Location = New System.Drawing.Point(221, 147)
        Me.StateON_PARALLEL_XRUN.Name = "StateON_PARALLEL_XRUN"
        Me.StateON_PARALLEL_XRUN.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_XRUN.TabIndex = 61
        '
        'StateOFF_PARALLEL_ACK
        '
        Me.StateOFF_PARALLEL_ACK.Image = CType(resources.GetObject("StateOFF_PARALLEL_ACK.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_ACK.Location = New System.Drawing.Point(221, 122)
        Me.StateOFF_PARALLEL_ACK.Name = "StateOFF_PARALLEL_ACK"
        Me.StateOFF_PARALLEL_ACK.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_ACK.TabIndex = 58
        '
        'StateON_PARALLEL_ACK
        '
        Me.StateON_PARALLEL_ACK.Image = CType(resources.GetObject("StateON_PARALLEL_ACK.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_ACK.Location = New System.Drawing.Point(221, 122)
        Me.StateON_PARALLEL_ACK.Name = "StateON_PARALLEL_ACK"
        Me.StateON_PARALLEL_ACK.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_ACK.TabIndex = 59
        '
        'StateOFF_PARALLEL_MODE1
        '
        Me.StateOFF_PARALLEL_MODE1.Image = CType(resources.GetObject("StateOFF_PARALLEL_MODE1.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_MODE1.Location = New System.Drawing.Point(221, 97)
        Me.StateOFF_PARALLEL_MODE1.Name = "StateOFF_PARALLEL_MODE1"
        Me.StateOFF_PARALLEL_MODE1.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_MODE1.TabIndex = 56
        '
        'StateON_PARALLEL_MODE1
        '
        Me.StateON_PARALLEL_MODE1.Image = CType(resources.GetObject("StateON_PARALLEL_MODE1.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_MODE1.Location = New System.Drawing.Point(221, 97)
        Me.StateON_PARALLEL_MODE1.Name = "StateON_PARALLEL_MODE1"
        Me.StateON_PARALLEL_MODE1.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_MODE1.TabIndex = 57
        '
        'StateOFF_PARALLEL_MODE0
        '
        Me.StateOFF_PARALLEL_MODE0.Image = CType(resources.GetObject("StateOFF_PARALLEL_MODE0.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_MODE0.Location = New System.Drawing.Point(221, 72)
        Me.StateOFF_PARALLEL_MODE0.Name = "StateOFF_PARALLEL_MODE0"
        Me.StateOFF_PARALLEL_MODE0.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_MODE0.TabIndex = 54
        '
        'StateON_PARALLEL_MODE0
        '
        Me.StateON_PARALLEL_MODE0.Image = CType(resources.GetObject("StateON_PARALLEL_MODE0.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_MODE0.Location = New System.Drawing.Point(221, 72)
        Me.StateON_PARALLEL_MODE0.Name = "StateON_PARALLEL_MODE0"
        Me.StateON_PARALLEL_MODE0.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_MODE0.TabIndex = 55
        '
        'StateOFF_PARALLEL_STOP0
        '
        Me.StateOFF_PARALLEL_STOP0.Image = CType(resources.GetObject("StateOFF_PARALLEL_STOP0.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_STOP0.Location = New System.Drawing.Point(221, 47)
        Me.StateOFF_PARALLEL_STOP0.Name = "StateOFF_PARALLEL_STOP0"
        Me.StateOFF_PARALLEL_STOP0.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_STOP0.TabIndex = 52
        '
        'StateON_PARALLEL_STOP0
        '
        Me.StateON_PARALLEL_STOP0.Image = CType(resources.GetObject("StateON_PARALLEL_STOP0.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_STOP0.Location = New System.Drawing.Point(221, 47)
        Me.StateON_PARALLEL_STOP0.Name = "StateON_PARALLEL_STOP0"
        Me.StateON_PARALLEL_STOP0.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_STOP0.TabIndex = 53
        '
        'StateOFF_PARALLEL_REG6
        '
        Me.StateOFF_PARALLEL_REG6.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG6.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG6.Location = New System.Drawing.Point(221, 22)
        Me.StateOFF_PARALLEL_REG6.Name = "StateOFF_PARALLEL_REG6"
        Me.StateOFF_PARALLEL_REG6.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG6.TabIndex = 50
        '
        'StateON_PARALLEL_REG6
        '
        Me.StateON_PARALLEL_REG6.Image = CType(resources.GetObject("StateON_PARALLEL_REG6.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG6.Location = New System.Drawing.Point(221, 22)
        Me.StateON_PARALLEL_REG6.Name = "StateON_PARALLEL_REG6"
        Me.StateON_PARALLEL_REG6.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG6.TabIndex = 51
        '
        'StateOFF_PARALLEL_REG5
        '
        Me.StateOFF_PARALLEL_REG5.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG5.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG5.Location = New System.Drawing.Point(129, 147)
        Me.StateOFF_PARALLEL_REG5.Name = "StateOFF_PARALLEL_REG5"
        Me.StateOFF_PARALLEL_REG5.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG5.TabIndex = 48
        '
        'StateON_PARALLEL_REG5
        '
        Me.StateON_PARALLEL_REG5.Image = CType(resources.GetObject("StateON_PARALLEL_REG5.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG5.Location = New System.Drawing.Point(129, 147)
        Me.StateON_PARALLEL_REG5.Name = "StateON_PARALLEL_REG5"
        Me.StateON_PARALLEL_REG5.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG5.TabIndex = 49
        '
        'StateOFF_PARALLEL_REG4
        '
        Me.StateOFF_PARALLEL_REG4.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG4.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG4.Location = New System.Drawing.Point(129, 122)
        Me.StateOFF_PARALLEL_REG4.Name = "StateOFF_PARALLEL_REG4"
        Me.StateOFF_PARALLEL_REG4.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG4.TabIndex = 46
        '
        'StateON_PARALLEL_REG4
        '
        Me.StateON_PARALLEL_REG4.Image = CType(resources.GetObject("StateON_PARALLEL_REG4.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG4.Location = New System.Drawing.Point(129, 122)
        Me.StateON_PARALLEL_REG4.Name = "StateON_PARALLEL_REG4"
        Me.StateON_PARALLEL_REG4.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG4.TabIndex = 47
        '
        'StateOFF_PARALLEL_REG3
        '
        Me.StateOFF_PARALLEL_REG3.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG3.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG3.Location = New System.Drawing.Point(129, 97)
        Me.StateOFF_PARALLEL_REG3.Name = "StateOFF_PARALLEL_REG3"
        Me.StateOFF_PARALLEL_REG3.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG3.TabIndex = 44
        '
        'StateON_PARALLEL_REG3
        '
        Me.StateON_PARALLEL_REG3.Image = CType(resources.GetObject("StateON_PARALLEL_REG3.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG3.Location = New System.Drawing.Point(129, 97)
        Me.StateON_PARALLEL_REG3.Name = "StateON_PARALLEL_REG3"
        Me.StateON_PARALLEL_REG3.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG3.TabIndex = 45
        '
        'StateOFF_PARALLEL_REG2
        '
        Me.StateOFF_PARALLEL_REG2.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG2.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG2.Location = New System.Drawing.Point(129, 72)
        Me.StateOFF_PARALLEL_REG2.Name = "StateOFF_PARALLEL_REG2"
        Me.StateOFF_PARALLEL_REG2.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG2.TabIndex = 42
        '
        'StateON_PARALLEL_REG2
        '
        Me.StateON_PARALLEL_REG2.Image = CType(resources.GetObject("StateON_PARALLEL_REG2.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG2.Location = New System.Drawing.Point(129, 72)
        Me.StateON_PARALLEL_REG2.Name = "StateON_PARALLEL_REG2"
        Me.StateON_PARALLEL_REG2.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG2.TabIndex = 43
        '
        'StateOFF_PARALLEL_REG1
        '
        Me.StateOFF_PARALLEL_REG1.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG1.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG1.Location = New System.Drawing.Point(129, 47)
        Me.StateOFF_PARALLEL_REG1.Name = "StateOFF_PARALLEL_REG1"
        Me.StateOFF_PARALLEL_REG1.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG1.TabIndex = 40
        '
        'StateON_PARALLEL_REG1
        '
        Me.StateON_PARALLEL_REG1.Image = CType(resources.GetObject("StateON_PARALLEL_REG1.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG1.Location = New System.Drawing.Point(129, 47)
        Me.StateON_PARALLEL_REG1.Name = "StateON_PARALLEL_REG1"
        Me.StateON_PARALLEL_REG1.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG1.TabIndex = 41
        '
        'StateOFF_PARALLEL_REG0
        '
        Me.StateOFF_PARALLEL_REG0.Image = CType(resources.GetObject("StateOFF_PARALLEL_REG0.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_REG0.Location = New System.Drawing.Point(129, 22)
        Me.StateOFF_PARALLEL_REG0.Name = "StateOFF_PARALLEL_REG0"
        Me.StateOFF_PARALLEL_REG0.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_REG0.TabIndex = 38
        '
        'StateON_PARALLEL_REG0
        '
        Me.StateON_PARALLEL_REG0.Image = CType(resources.GetObject("StateON_PARALLEL_REG0.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_REG0.Location = New System.Drawing.Point(129, 22)
        Me.StateON_PARALLEL_REG0.Name = "StateON_PARALLEL_REG0"
        Me.StateON_PARALLEL_REG0.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_REG0.TabIndex = 39
        '
        'StateOFF_PARALLEL_U
        '
        Me.StateOFF_PARALLEL_U.Image = CType(resources.GetObject("StateOFF_PARALLEL_U.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_U.Location = New System.Drawing.Point(31, 147)
        Me.StateOFF_PARALLEL_U.Name = "StateOFF_PARALLEL_U"
        Me.StateOFF_PARALLEL_U.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_U.TabIndex = 36
        '
        'StateON_PARALLEL_U
        '
        Me.StateON_PARALLEL_U.Image = CType(resources.GetObject("StateON_PARALLEL_U.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_U.Location = New System.Drawing.Point(32, 147)
        Me.StateON_PARALLEL_U.Name = "StateON_PARALLEL_U"
        Me.StateON_PARALLEL_U.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_U.TabIndex = 37
        '
        'StateOFF_PARALLEL_Z
        '
        Me.StateOFF_PARALLEL_Z.Image = CType(resources.GetObject("StateOFF_PARALLEL_Z.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_Z.Location = New System.Drawing.Point(31, 122)
        Me.StateOFF_PARALLEL_Z.Name = "StateOFF_PARALLEL_Z"
        Me.StateOFF_PARALLEL_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_Z.TabIndex = 34
        '
        'StateON_PARALLEL_Z
        '
        Me.StateON_PARALLEL_Z.Image = CType(resources.GetObject("StateON_PARALLEL_Z.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_Z.Location = New System.Drawing.Point(32, 122)
        Me.StateON_PARALLEL_Z.Name = "StateON_PARALLEL_Z"
        Me.StateON_PARALLEL_Z.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_Z.TabIndex = 35
        '
        'StateOFF_PARALLEL_Y
        '
        Me.StateOFF_PARALLEL_Y.Image = CType(resources.GetObject("StateOFF_PARALLEL_Y.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_Y.Location = New System.Drawing.Point(31, 97)
        Me.StateOFF_PARALLEL_Y.Name = "StateOFF_PARALLEL_Y"
        Me.StateOFF_PARALLEL_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_Y.TabIndex = 32
        '
        'StateON_PARALLEL_Y
        '
        Me.StateON_PARALLEL_Y.Image = CType(resources.GetObject("StateON_PARALLEL_Y.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_Y.Location = New System.Drawing.Point(32, 97)
        Me.StateON_PARALLEL_Y.Name = "StateON_PARALLEL_Y"
        Me.StateON_PARALLEL_Y.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_Y.TabIndex = 33
        '
        'StateOFF_PARALLEL_X
        '
        Me.StateOFF_PARALLEL_X.Image = CType(resources.GetObject("StateOFF_PARALLEL_X.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_X.Location = New System.Drawing.Point(31, 72)
        Me.StateOFF_PARALLEL_X.Name = "StateOFF_PARALLEL_X"
        Me.StateOFF_PARALLEL_X.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_X.TabIndex = 30
        '
        'StateON_PARALLEL_X
        '
        Me.StateON_PARALLEL_X.Image = CType(resources.GetObject("StateON_PARALLEL_X.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_X.Location = New System.Drawing.Point(32, 72)
        Me.StateON_PARALLEL_X.Name = "StateON_PARALLEL_X"
        Me.StateON_PARALLEL_X.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_X.TabIndex = 31
        '
        'StateOFF_PARALLEL_STROBE
        '
        Me.StateOFF_PARALLEL_STROBE.Image = CType(resources.GetObject("StateOFF_PARALLEL_STROBE.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_STROBE.Location = New System.Drawing.Point(31, 47)
        Me.StateOFF_PARALLEL_STROBE.Name = "StateOFF_PARALLEL_STROBE"
        Me.StateOFF_PARALLEL_STROBE.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_STROBE.TabIndex = 28
        '
        'StateON_PARALLEL_STROBE
        '
        Me.StateON_PARALLEL_STROBE.Image = CType(resources.GetObject("StateON_PARALLEL_STROBE.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_STROBE.Location = New System.Drawing.Point(32, 47)
        Me.StateON_PARALLEL_STROBE.Name = "StateON_PARALLEL_STROBE"
        Me.StateON_PARALLEL_STROBE.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_STROBE.TabIndex = 29
        '
        'StateOFF_PARALLEL_HOME
        '
        Me.StateOFF_PARALLEL_HOME.Image = CType(resources.GetObject("StateOFF_PARALLEL_HOME.Image"), System.Drawing.Image)
        Me.StateOFF_PARALLEL_HOME.Location = New System.Drawing.Point(31, 22)
        Me.StateOFF_PARALLEL_HOME.Name = "StateOFF_PARALLEL_HOME"
        Me.StateOFF_PARALLEL_HOME.Size = New System.Drawing.Size(27, 25)
        Me.StateOFF_PARALLEL_HOME.TabIndex = 26
        '
        'StateON_PARALLEL_HOME
        '
        Me.StateON_PARALLEL_HOME.Image = CType(resources.GetObject("StateON_PARALLEL_HOME.Image"), System.Drawing.Image)
        Me.StateON_PARALLEL_HOME.Location = New System.Drawing.Point(32, 22)
        Me.StateON_PARALLEL_HOME.Name = "StateON_PARALLEL_HOME"
        Me.StateON_PARALLEL_HOME.Size = New System.Drawing.Size(27, 25)
        Me.StateON_PARALLEL_HOME.TabIndex = 27
        '
        'PARALLEL_ERR2
        '
        Me.PARALLEL_ERR2.Location = New System.Drawing.Point(358, 147)
        Me.PARALLEL_ERR2.Name = "PARALLEL_ERR2"
        Me.PARALLEL_ERR2.Size = New System.Drawing.Size(44, 23)
        Me.PARALLEL_ERR2.TabIndex = 25
        Me.PARALLEL_ERR2.Text = "ERR2"
        Me.PARALLEL_ERR2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_ERR1
        '
        Me.PARALLEL_ERR1.Location = New System.Drawing.Point(358, 122)
        Me.PARALLEL_ERR1.Name = "PARALLEL_ERR1"
        Me.PARALLEL_ERR1.Size = New System.Drawing.Size(44, 23)
        Me.PARALLEL_ERR1.TabIndex = 24
        Me.PARALLEL_ERR1.Text = "ERR1"
        Me.PARALLEL_ERR1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_ERR0
        '
        Me.PARALLEL_ERR0.Location = New System.Drawing.Point(358, 97)
        Me.PARALLEL_ERR0.Name = "PARALLEL_ERR0"
        Me.PARALLEL_ERR0.Size = New System.Drawing.Size(44, 23)
        Me.PARALLEL_ERR0.TabIndex = 23
        Me.PARALLEL_ERR0.Text = "ERR0"
        Me.PARALLEL_ERR0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_URUN
        '
        Me.PARALLEL_URUN.Location = New System.Drawing.Point(358, 72)
        Me.PARALLEL_URUN.Name = "PARALLEL_URUN"
        Me.PARALLEL_URUN.Size = New System.Drawing.Size(44, 23)
        Me.PARALLEL_URUN.TabIndex = 22
        Me.PARALLEL_URUN.Text = "U-RUN"
        Me.PARALLEL_URUN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_ZRUN
        '
        Me.PARALLEL_ZRUN.Location = New System.Drawing.Point(358, 47)
        Me.PARALLEL_ZRUN.Name = "PARALLEL_ZRUN"
        Me.PARALLEL_ZRUN.Size = New System.Drawing.Size(44, 23)
        Me.PARALLEL_ZRUN.TabIndex = 21
        Me.PARALLEL_ZRUN.Text = "Z-RUN"
        Me.PARALLEL_ZRUN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_YRUN
        '
        Me.PARALLEL_YRUN.Location = New System.Drawing.Point(358, 22)
        Me.PARALLEL_YRUN.Name = "PARALLEL_YRUN"
        Me.PARALLEL_YRUN.Size = New System.Drawing.Size(44, 23)
        Me.PARALLEL_YRUN.TabIndex = 20
        Me.PARALLEL_YRUN.Text = "Y-RUN"
        Me.PARALLEL_YRUN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_XRUN
        '
        Me.PARALLEL_XRUN.Location = New System.Drawing.Point(259, 147)
        Me.PARALLEL_XRUN.Name = "PARALLEL_XRUN"
        Me.PARALLEL_XRUN.Size = New System.Drawing.Size(51, 23)
        Me.PARALLEL_XRUN.TabIndex = 19
        Me.PARALLEL_XRUN.Text = "X-RUN"
        Me.PARALLEL_XRUN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_ACK
        '
        Me.PARALLEL_ACK.Location = New System.Drawing.Point(259, 122)
        Me.PARALLEL_ACK.Name = "PARALLEL_ACK"
        Me.PARALLEL_ACK.Size = New System.Drawing.Size(51, 23)
        Me.PARALLEL_ACK.TabIndex = 18
        Me.PARALLEL_ACK.Text = "ACK"
        Me.PARALLEL_ACK.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_MODE1
        '
        Me.PARALLEL_MODE1.Location = New System.Drawing.Point(259, 97)
        Me.PARALLEL_MODE1.Name = "PARALLEL_MODE1"
        Me.PARALLEL_MODE1.Size = New System.Drawing.Size(51, 23)
        Me.PARALLEL_MODE1.TabIndex = 17
        Me.PARALLEL_MODE1.Text = "MODE1"
        Me.PARALLEL_MODE1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_MODE0
        '
        Me.PARALLEL_MODE0.Location = New System.Drawing.Point(259, 72)
        Me.PARALLEL_MODE0.Name = "PARALLEL_MODE0"
        Me.PARALLEL_MODE0.Size = New System.Drawing.Size(51, 23)
        Me.PARALLEL_MODE0.TabIndex = 16
        Me.PARALLEL_MODE0.Text = "MODE0"
        Me.PARALLEL_MODE0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_STOP0
        '
        Me.PARALLEL_STOP0.Location = New System.Drawing.Point(259, 47)
        Me.PARALLEL_STOP0.Name = "PARALLEL_STOP0"
        Me.PARALLEL_STOP0.Size = New System.Drawing.Size(51, 23)
        Me.PARALLEL_STOP0.TabIndex = 15
        Me.PARALLEL_STOP0.Text = "STOP"
        Me.PARALLEL_STOP0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG6
        '
        Me.PARALLEL_REG6.Location = New System.Drawing.Point(259, 22)
        Me.PARALLEL_REG6.Name = "PARALLEL_REG6"
        Me.PARALLEL_REG6.Size = New System.Drawing.Size(51, 23)
        Me.PARALLEL_REG6.TabIndex = 14
        Me.PARALLEL_REG6.Text = "REG6"
        Me.PARALLEL_REG6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG5
        '
        Me.PARALLEL_REG5.Location = New System.Drawing.Point(162, 147)
        Me.PARALLEL_REG5.Name = "PARALLEL_REG5"
        Me.PARALLEL_REG5.Size = New System.Drawing.Size(48, 23)
        Me.PARALLEL_REG5.TabIndex = 13
        Me.PARALLEL_REG5.Text = "REG5"
        Me.PARALLEL_REG5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG4
        '
        Me.PARALLEL_REG4.Location = New System.Drawing.Point(162, 122)
        Me.PARALLEL_REG4.Name = "PARALLEL_REG4"
        Me.PARALLEL_REG4.Size = New System.Drawing.Size(48, 23)
        Me.PARALLEL_REG4.TabIndex = 12
        Me.PARALLEL_REG4.Text = "REG4"
        Me.PARALLEL_REG4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG3
        '
        Me.PARALLEL_REG3.Location = New System.Drawing.Point(162, 97)
        Me.PARALLEL_REG3.Name = "PARALLEL_REG3"
        Me.PARALLEL_REG3.Size = New System.Drawing.Size(48, 23)
        Me.PARALLEL_REG3.TabIndex = 11
        Me.PARALLEL_REG3.Text = "REG3"
        Me.PARALLEL_REG3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG2
        '
        Me.PARALLEL_REG2.Location = New System.Drawing.Point(162, 72)
        Me.PARALLEL_REG2.Name = "PARALLEL_REG2"
        Me.PARALLEL_REG2.Size = New System.Drawing.Size(48, 23)
        Me.PARALLEL_REG2.TabIndex = 10
        Me.PARALLEL_REG2.Text = "REG2"
        Me.PARALLEL_REG2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG1
        '
        Me.PARALLEL_REG1.Location = New System.Drawing.Point(162, 47)
        Me.PARALLEL_REG1.Name = "PARALLEL_REG1"
        Me.PARALLEL_REG1.Size = New System.Drawing.Size(48, 23)
        Me.PARALLEL_REG1.TabIndex = 9
        Me.PARALLEL_REG1.Text = "REG1"
        Me.PARALLEL_REG1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_REG0
        '
        Me.PARALLEL_REG0.Location = New System.Drawing.Point(162, 22)
        Me.PARALLEL_REG0.Name = "PARALLEL_REG0"
        Me.PARALLEL_REG0.Size = New System.Drawing.Size(48, 23)
        Me.PARALLEL_REG0.TabIndex = 8
        Me.PARALLEL_REG0.Text = "REG0"
        Me.PARALLEL_REG0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_U
        '
        Me.PARALLEL_U.Location = New System.Drawing.Point(65, 147)
        Me.PARALLEL_U.Name = "PARALLEL_U"
        Me.PARALLEL_U.Size = New System.Drawing.Size(55, 23)
        Me.PARALLEL_U.TabIndex = 7
        Me.PARALLEL_U.Text = "U"
        Me.PARALLEL_U.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_Z
        '
        Me.PARALLEL_Z.Location = New System.Drawing.Point(65, 122)
        Me.PARALLEL_Z.Name = "PARALLEL_Z"
        Me.PARALLEL_Z.Size = New System.Drawing.Size(55, 23)
        Me.PARALLEL_Z.TabIndex = 6
        Me.PARALLEL_Z.Text = "Z"
        Me.PARALLEL_Z.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_Y
        '
        Me.PARALLEL_Y.Location = New System.Drawing.Point(65, 97)
        Me.PARALLEL_Y.Name = "PARALLEL_Y"
        Me.PARALLEL_Y.Size = New System.Drawing.Size(55, 23)
        Me.PARALLEL_Y.TabIndex = 5
        Me.PARALLEL_Y.Text = "Y"
        Me.PARALLEL_Y.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_X
        '
        Me.PARALLEL_X.Location = New System.Drawing.Point(65, 72)
        Me.PARALLEL_X.Name = "PARALLEL_X"
        Me.PARALLEL_X.Size = New System.Drawing.Size(55, 23)
        Me.PARALLEL_X.TabIndex = 4
        Me.PARALLEL_X.Text = "X"
        Me.PARALLEL_X.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_STROBE
        '
        Me.PARALLEL_STROBE.Location = New System.Drawing.Point(65, 47)
        Me.PARALLEL_STROBE.Name = "PARALLEL_STROBE"
        Me.PARALLEL_STROBE.Size = New System.Drawing.Size(55, 23)
        Me.PARALLEL_STROBE.TabIndex = 3
        Me.PARALLEL_STROBE.Text = "STROBE"
        Me.PARALLEL_STROBE.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PARALLEL_HOME
        '
        Me.PARALLEL_HOME.Location = New System.Drawing.Point(65, 22)
        Me.PARALLEL_HOME.Name = "PARALLEL_HOME"
        Me.PARALLEL_HOME.Size = New System.Drawing.Size(55, 23)
        Me.PARALLEL_HOME.TabIndex = 2
        Me.PARALLEL_HOME.Text = "HOME"
        Me.PARALLEL_HOME.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'IO_Timer
        '
        Me.IO_Timer.Interval = 150
        '
        'MR440AU_IO
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(703, 590)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Chk_NameChange)
        Me.Controls.Add(Me.Mng_Exit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_IO"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Input/Output"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
