Partial Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Cancel_TransSlct = New System.Windows.Forms.Button()
        Me.Start_TransSlct = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Check_Cmnt_X = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Set_REGX_Num18 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num17 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num16 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num15 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num14 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num13 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num12 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num11 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num10 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num9 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num8 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num7 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num6 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num5 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num4 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num3 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num2 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num1 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num19 = New System.Windows.Forms.Button()
        Me.Set_REGX_Num0 = New System.Windows.Forms.Button()
        Me.Disp_EndREG_X = New System.Windows.Forms.TextBox()
        Me.Disp_StartREG_X = New System.Windows.Forms.TextBox()
        Me.Slct_TransKindX_None = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindX_Select = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindX_All = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Check_Cmnt_Y = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Set_REGY_Num18 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num17 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num16 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num15 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num14 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num13 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num12 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num11 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num10 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num9 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num8 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num7 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num6 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num5 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num4 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num3 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num2 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num1 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num19 = New System.Windows.Forms.Button()
        Me.Set_REGY_Num0 = New System.Windows.Forms.Button()
        Me.Disp_EndREG_Y = New System.Windows.Forms.TextBox()
        Me.Disp_StartREG_Y = New System.Windows.Forms.TextBox()
        Me.Slct_TransKindY_None = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindY_Select = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindY_All = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Check_Cmnt_Z = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Set_REGZ_Num18 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num17 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num16 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num15 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num14 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num13 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num12 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num11 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num10 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num9 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num8 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num7 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num6 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num5 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num4 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num3 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num2 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num1 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num19 = New System.Windows.Forms.Button()
        Me.Set_REGZ_Num0 = New System.Windows.Forms.Button()
        Me.Disp_EndREG_Z = New System.Windows.Forms.TextBox()
        Me.Disp_StartREG_Z = New System.Windows.Forms.TextBox()
        Me.Slct_TransKindZ_None = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindZ_Select = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindZ_All = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Check_Cmnt_U = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Set_REGU_Num18 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num17 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num16 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num15 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num14 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num13 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num12 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num11 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num10 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num9 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num8 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num7 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num6 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num5 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num4 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num3 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num2 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num1 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num19 = New System.Windows.Forms.Button()
        Me.Set_REGU_Num0 = New System.Windows.Forms.Button()
        Me.Disp_EndREG_U = New System.Windows.Forms.TextBox()
        Me.Disp_StartREG_U = New System.Windows.Forms.TextBox()
        Me.Slct_TransKindU_None = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindU_Select = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindU_All = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Set_REGALL_Num18 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num17 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num16 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num15 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num14 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num13 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num12 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num11 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num10 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num9 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num8 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num7 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num6 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num5 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num4 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num3 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num2 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num1 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num19 = New System.Windows.Forms.Button()
        Me.Set_REGALL_Num0 = New System.Windows.Forms.Button()
        Me.Disp_EndREG_ALL = New System.Windows.Forms.TextBox()
        Me.Disp_StartREG_ALL = New System.Windows.Forms.TextBox()
        Me.Slct_TransKindALL_None = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindALL_Select = New System.Windows.Forms.RadioButton()
        Me.Slct_TransKindALL_All = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.EditOnly_REG_X = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Slct_Edit_U = New System.Windows.Forms.RadioButton()
        Me.Slct_Edit_Z = New System.Windows.Forms.RadioButton()
        Me.Slct_Edit_Y = New System.Windows.Forms.RadioButton()
        Me.Slct_Edit_X = New System.Windows.Forms.RadioButton()
        Me.Slct_Edit_All = New System.Windows.Forms.RadioButton()
        Me.Slct_Edit = New System.Windows.Forms.RadioButton()
        Me.Slct_EachAxis = New System.Windows.Forms.RadioButton()
        Me.Slct_AllAxis = New System.Windows.Forms.RadioButton()
        Me.RcvWaitREGNum = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cancel_TransSlct
        '
        Me.Cancel_TransSlct.Location = New System.Drawing.Point(156, 528)
        Me.Cancel_TransSlct.Name = "Cancel_TransSlct"
        Me.Cancel_TransSlct.Size = New System.Drawing.Size(88, 29)
        Me.Cancel_TransSlct.TabIndex = 0
        Me.Cancel_TransSlct.Text = "Cancel"
        Me.Cancel_TransSlct.UseVisualStyleBackColor = True
        '
        'Start_TransSlct
        '
        Me.Start_TransSlct.Location = New System.Drawing.Point(26, 528)
        Me.Start_TransSlct.Name = "Start_TransSlct"
        Me.Start_TransSlct.Size = New System.Drawing.Size(88, 29)
        Me.Start_TransSlct.TabIndex = 1
        Me.Start_TransSlct.Text = "Start"
        Me.Start_TransSlct.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Check_Cmnt_X)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num18)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num17)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num16)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num15)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num14)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num13)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num12)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num11)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num10)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num9)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num8)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num7)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num6)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num5)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num4)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num3)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num2)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num1)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num19)
        Me.GroupBox1.Controls.Add(Me.Set_REGX_Num0)
        Me.GroupBox1.Controls.Add(Me.Disp_EndREG_X)
        Me.GroupBox1.Controls.Add(Me.Disp_StartREG_X)
        Me.GroupBox1.Controls.Add(Me.Slct_TransKindX_None)
        Me.GroupBox1.Controls.Add(Me.Slct_TransKindX_Select)
        Me.GroupBox1.Controls.Add(Me.Slct_TransKindX_All)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 111)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "X- Axis"
        '
        'Check_Cmnt_X
        '
        Me.Check_Cmnt_X.AutoSize = True
        Me.Check_Cmnt_X.Location = New System.Drawing.Point(14, 54)
        Me.Check_Cmnt_X.Name = "Check_Cmnt_X"
        Me.Check_Cmnt_X.Size = New System.Drawing.Size(72, 16)
        Me.Check_Cmnt_X.TabIndex = 26
        Me.Check_Cmnt_X.Text = "Comment"
        Me.Check_Cmnt_X.UseVisualStyleBackColor = True
        Me.Check_Cmnt_X.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(101, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "～"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Set_REGX_Num18
        '
        Me.Set_REGX_Num18.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num18.Location = New System.Drawing.Point(309, 84)
        Me.Set_REGX_Num18.Name = "Set_REGX_Num18"
        Me.Set_REGX_Num18.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num18.TabIndex = 24
        Me.Set_REGX_Num18.Text = "18"
        Me.Set_REGX_Num18.UseVisualStyleBackColor = True
        Me.Set_REGX_Num18.Visible = False
        '
        'Set_REGX_Num17
        '
        Me.Set_REGX_Num17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num17.Location = New System.Drawing.Point(285, 84)
        Me.Set_REGX_Num17.Name = "Set_REGX_Num17"
        Me.Set_REGX_Num17.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num17.TabIndex = 23
        Me.Set_REGX_Num17.Text = "17"
        Me.Set_REGX_Num17.UseVisualStyleBackColor = True
        Me.Set_REGX_Num17.Visible = False
        '
        'Set_REGX_Num16
        '
        Me.Set_REGX_Num16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num16.Location = New System.Drawing.Point(261, 84)
        Me.Set_REGX_Num16.Name = "Set_REGX_Num16"
        Me.Set_REGX_Num16.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num16.TabIndex = 22
        Me.Set_REGX_Num16.Text = "16"
        Me.Set_REGX_Num16.UseVisualStyleBackColor = True
        Me.Set_REGX_Num16.Visible = False
        '
        'Set_REGX_Num15
        '
        Me.Set_REGX_Num15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num15.Location = New System.Drawing.Point(237, 84)
        Me.Set_REGX_Num15.Name = "Set_REGX_Num15"
        Me.Set_REGX_Num15.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num15.TabIndex = 21
        Me.Set_REGX_Num15.Text = "15"
        Me.Set_REGX_Num15.UseVisualStyleBackColor = True
        Me.Set_REGX_Num15.Visible = False
        '
        'Set_REGX_Num14
        '
        Me.Set_REGX_Num14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num14.Location = New System.Drawing.Point(331, 63)
        Me.Set_REGX_Num14.Name = "Set_REGX_Num14"
        Me.Set_REGX_Num14.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num14.TabIndex = 20
        Me.Set_REGX_Num14.Text = "14"
        Me.Set_REGX_Num14.UseVisualStyleBackColor = True
        Me.Set_REGX_Num14.Visible = False
        '
        'Set_REGX_Num13
        '
        Me.Set_REGX_Num13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num13.Location = New System.Drawing.Point(309, 63)
        Me.Set_REGX_Num13.Name = "Set_REGX_Num13"
        Me.Set_REGX_Num13.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num13.TabIndex = 19
        Me.Set_REGX_Num13.Text = "13"
        Me.Set_REGX_Num13.UseVisualStyleBackColor = True
        Me.Set_REGX_Num13.Visible = False
        '
        'Set_REGX_Num12
        '
        Me.Set_REGX_Num12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num12.Location = New System.Drawing.Point(285, 63)
        Me.Set_REGX_Num12.Name = "Set_REGX_Num12"
        Me.Set_REGX_Num12.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num12.TabIndex = 18
        Me.Set_REGX_Num12.Text = "12"
        Me.Set_REGX_Num12.UseVisualStyleBackColor = True
        Me.Set_REGX_Num12.Visible = False
        '
        'Set_REGX_Num11
        '
        Me.Set_REGX_Num11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num11.Location = New System.Drawing.Point(261, 63)
        Me.Set_REGX_Num11.Name = "Set_REGX_Num11"
        Me.Set_REGX_Num11.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num11.TabIndex = 17
        Me.Set_REGX_Num11.Text = "11"
        Me.Set_REGX_Num11.UseVisualStyleBackColor = True
        Me.Set_REGX_Num11.Visible = False
        '
        'Set_REGX_Num10
        '
        Me.Set_REGX_Num10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num10.Location = New System.Drawing.Point(237, 63)
        Me.Set_REGX_Num10.Name = "Set_REGX_Num10"
        Me.Set_REGX_Num10.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num10.TabIndex = 16
        Me.Set_REGX_Num10.Text = "10"
        Me.Set_REGX_Num10.UseVisualStyleBackColor = True
        Me.Set_REGX_Num10.Visible = False
        '
        'Set_REGX_Num9
        '
        Me.Set_REGX_Num9.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num9.Location = New System.Drawing.Point(331, 42)
        Me.Set_REGX_Num9.Name = "Set_REGX_Num9"
        Me.Set_REGX_Num9.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num9.TabIndex = 15
        Me.Set_REGX_Num9.Text = "9"
        Me.Set_REGX_Num9.UseVisualStyleBackColor = True
        Me.Set_REGX_Num9.Visible = False
        '
        'Set_REGX_Num8
        '
        Me.Set_REGX_Num8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num8.Location = New System.Drawing.Point(309, 42)
        Me.Set_REGX_Num8.Name = "Set_REGX_Num8"
        Me.Set_REGX_Num8.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num8.TabIndex = 14
        Me.Set_REGX_Num8.Text = "8"
        Me.Set_REGX_Num8.UseVisualStyleBackColor = True
        Me.Set_REGX_Num8.Visible = False
        '
        'Set_REGX_Num7
        '
        Me.Set_REGX_Num7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num7.Location = New System.Drawing.Point(285, 42)
        Me.Set_REGX_Num7.Name = "Set_REGX_Num7"
        Me.Set_REGX_Num7.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num7.TabIndex = 13
        Me.Set_REGX_Num7.Text = "7"
        Me.Set_REGX_Num7.UseVisualStyleBackColor = True
        Me.Set_REGX_Num7.Visible = False
        '
        'Set_REGX_Num6
        '
        Me.Set_REGX_Num6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num6.Location = New System.Drawing.Point(261, 42)
        Me.Set_REGX_Num6.Name = "Set_REGX_Num6"
        Me.Set_REGX_Num6.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num6.TabIndex = 12
        Me.Set_REGX_Num6.Text = "6"
        Me.Set_REGX_Num6.UseVisualStyleBackColor = True
        Me.Set_REGX_Num6.Visible = False
        '
        'Set_REGX_Num5
        '
        Me.Set_REGX_Num5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num5.Location = New System.Drawing.Point(237, 42)
        Me.Set_REGX_Num5.Name = "Set_REGX_Num5"
        Me.Set_REGX_Num5.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num5.TabIndex = 11
        Me.Set_REGX_Num5.Text = "5"
        Me.Set_REGX_Num5.UseVisualStyleBackColor = True
        Me.Set_REGX_Num5.Visible = False
        '
        'Set_REGX_Num4
        '
        Me.Set_REGX_Num4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num4.Location = New System.Drawing.Point(331, 21)
        Me.Set_REGX_Num4.Name = "Set_REGX_Num4"
        Me.Set_REGX_Num4.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num4.TabIndex = 10
        Me.Set_REGX_Num4.Text = "4"
        Me.Set_REGX_Num4.UseVisualStyleBackColor = True
        Me.Set_REGX_Num4.Visible = False
        '
        'Set_REGX_Num3
        '
        Me.Set_REGX_Num3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num3.Location = New System.Drawing.Point(309, 21)
        Me.Set_REGX_Num3.Name = "Set_REGX_Num3"
        Me.Set_REGX_Num3.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num3.TabIndex = 9
        Me.Set_REGX_Num3.Text = "3"
        Me.Set_REGX_Num3.UseVisualStyleBackColor = True
        Me.Set_REGX_Num3.Visible = False
        '
        'Set_REGX_Num2
        '
        Me.Set_REGX_Num2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num2.Location = New System.Drawing.Point(285, 21)
        Me.Set_REGX_Num2.Name = "Set_REGX_Num2"
        Me.Set_REGX_Num2.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num2.TabIndex = 8
        Me.Set_REGX_Num2.Text = "2"
        Me.Set_REGX_Num2.UseVisualStyleBackColor = True
        Me.Set_REGX_Num2.Visible = False
        '
        'Set_REGX_Num1
        '
        Me.Set_REGX_Num1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num1.Location = New System.Drawing.Point(261, 21)
        Me.Set_REGX_Num1.Name = "Set_REGX_Num1"
        Me.Set_REGX_Num1.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num1.TabIndex = 7
        Me.Set_REGX_Num1.Text = "1"
        Me.Set_REGX_Num1.UseVisualStyleBackColor = True
        Me.Set_REGX_Num1.Visible = False
        '
        'Set_REGX_Num19
        '
        Me.Set_REGX_Num19.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num19.Location = New System.Drawing.Point(331, 84)
        Me.Set_REGX_Num19.Name = "Set_REGX_Num19"
        Me.Set_REGX_Num19.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num19.TabIndex = 6
        Me.Set_REGX_Num19.Text = "19"
        Me.Set_REGX_Num19.UseVisualStyleBackColor = True
        Me.Set_REGX_Num19.Visible = False
        '
        'Set_REGX_Num0
        '
        Me.Set_REGX_Num0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGX_Num0.Location = New System.Drawing.Point(237, 21)
        Me.Set_REGX_Num0.Name = "Set_REGX_Num0"
        Me.Set_REGX_Num0.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGX_Num0.TabIndex = 5
        Me.Set_REGX_Num0.Text = "0"
        Me.Set_REGX_Num0.UseVisualStyleBackColor = True
        Me.Set_REGX_Num0.Visible = False
        '
        'Disp_EndREG_X
        '
        Me.Disp_EndREG_X.Location = New System.Drawing.Point(141, 82)
        Me.Disp_EndREG_X.Name = "Disp_EndREG_X"
        Me.Disp_EndREG_X.Size = New System.Drawing.Size(79, 19)
        Me.Disp_EndREG_X.TabIndex = 4
        Me.Disp_EndREG_X.Text = "0"
        Me.Disp_EndREG_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Disp_StartREG_X
        '
        Me.Disp_StartREG_X.Location = New System.Drawing.Point(10, 82)
        Me.Disp_StartREG_X.Name = "Disp_StartREG_X"
        Me.Disp_StartREG_X.Size = New System.Drawing.Size(79, 19)
        Me.Disp_StartREG_X.TabIndex = 3
        Me.Disp_StartREG_X.Text = "0"
        Me.Disp_StartREG_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Slct_TransKindX_None
        '
        Me.Slct_TransKindX_None.AutoSize = True
        Me.Slct_TransKindX_None.Location = New System.Drawing.Point(144, 26)
        Me.Slct_TransKindX_None.Name = "Slct_TransKindX_None"
        Me.Slct_TransKindX_None.Size = New System.Drawing.Size(49, 16)
        Me.Slct_TransKindX_None.TabIndex = 2
        Me.Slct_TransKindX_None.TabStop = True
        Me.Slct_TransKindX_None.Text = "None"
        Me.Slct_TransKindX_None.UseVisualStyleBackColor = True
        '
        'Slct_TransKindX_Select
        '
        Me.Slct_TransKindX_Select.AutoSize = True
        Me.Slct_TransKindX_Select.Location = New System.Drawing.Point(70, 26)
        Me.Slct_TransKindX_Select.Name = "Slct_TransKindX_Select"
        Me.Slct_TransKindX_Select.Size = New System.Drawing.Size(55, 16)
        Me.Slct_TransKindX_Select.TabIndex = 1
        Me.Slct_TransKindX_Select.TabStop = True
        Me.Slct_TransKindX_Select.Text = "Select"
        Me.Slct_TransKindX_Select.UseVisualStyleBackColor = True
        '
        'Slct_TransKindX_All
        '
        Me.Slct_TransKindX_All.AutoSize = True
        Me.Slct_TransKindX_All.Location = New System.Drawing.Point(14, 26)
        Me.Slct_TransKindX_All.Name = "Slct_TransKindX_All"
        Me.Slct_TransKindX_All.Size = New System.Drawing.Size(37, 16)
        Me.Slct_TransKindX_All.TabIndex = 0
        Me.Slct_TransKindX_All.TabStop = True
        Me.Slct_TransKindX_All.Text = "All"
        Me.Slct_TransKindX_All.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Check_Cmnt_Y)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num18)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num17)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num16)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num15)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num14)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num13)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num12)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num11)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num10)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num9)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num8)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num7)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num6)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num5)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num4)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num3)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num2)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num1)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num19)
        Me.GroupBox2.Controls.Add(Me.Set_REGY_Num0)
        Me.GroupBox2.Controls.Add(Me.Disp_EndREG_Y)
        Me.GroupBox2.Controls.Add(Me.Disp_StartREG_Y)
        Me.GroupBox2.Controls.Add(Me.Slct_TransKindY_None)
        Me.GroupBox2.Controls.Add(Me.Slct_TransKindY_Select)
        Me.GroupBox2.Controls.Add(Me.Slct_TransKindY_All)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 138)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(247, 111)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Y- Axis"
        '
        'Check_Cmnt_Y
        '
        Me.Check_Cmnt_Y.AutoSize = True
        Me.Check_Cmnt_Y.Location = New System.Drawing.Point(14, 54)
        Me.Check_Cmnt_Y.Name = "Check_Cmnt_Y"
        Me.Check_Cmnt_Y.Size = New System.Drawing.Size(72, 16)
        Me.Check_Cmnt_Y.TabIndex = 27
        Me.Check_Cmnt_Y.Text = "Comment"
        Me.Check_Cmnt_Y.UseVisualStyleBackColor = True
        Me.Check_Cmnt_Y.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(101, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "～"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Set_REGY_Num18
        '
        Me.Set_REGY_Num18.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num18.Location = New System.Drawing.Point(309, 84)
        Me.Set_REGY_Num18.Name = "Set_REGY_Num18"
        Me.Set_REGY_Num18.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num18.TabIndex = 24
        Me.Set_REGY_Num18.Text = "18"
        Me.Set_REGY_Num18.UseVisualStyleBackColor = True
        Me.Set_REGY_Num18.Visible = False
        '
        'Set_REGY_Num17
        '
        Me.Set_REGY_Num17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num17.Location = New System.Drawing.Point(285, 84)
        Me.Set_REGY_Num17.Name = "Set_REGY_Num17"
        Me.Set_REGY_Num17.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num17.TabIndex = 23
        Me.Set_REGY_Num17.Text = "17"
        Me.Set_REGY_Num17.UseVisualStyleBackColor = True
        Me.Set_REGY_Num17.Visible = False
        '
        'Set_REGY_Num16
        '
        Me.Set_REGY_Num16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num16.Location = New System.Drawing.Point(261, 84)
        Me.Set_REGY_Num16.Name = "Set_REGY_Num16"
        Me.Set_REGY_Num16.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num16.TabIndex = 22
        Me.Set_REGY_Num16.Text = "16"
        Me.Set_REGY_Num16.UseVisualStyleBackColor = True
        Me.Set_REGY_Num16.Visible = False
        '
        'Set_REGY_Num15
        '
        Me.Set_REGY_Num15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num15.Location = New System.Drawing.Point(237, 84)
        Me.Set_REGY_Num15.Name = "Set_REGY_Num15"
        Me.Set_REGY_Num15.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num15.TabIndex = 21
        Me.Set_REGY_Num15.Text = "15"
        Me.Set_REGY_Num15.UseVisualStyleBackColor = True
        Me.Set_REGY_Num15.Visible = False
        '
        'Set_REGY_Num14
        '
        Me.Set_REGY_Num14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num14.Location = New System.Drawing.Point(331, 63)
        Me.Set_REGY_Num14.Name = "Set_REGY_Num14"
        Me.Set_REGY_Num14.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num14.TabIndex = 20
        Me.Set_REGY_Num14.Text = "14"
        Me.Set_REGY_Num14.UseVisualStyleBackColor = True
        Me.Set_REGY_Num14.Visible = False
        '
        'Set_REGY_Num13
        '
        Me.Set_REGY_Num13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num13.Location = New System.Drawing.Point(309, 63)
        Me.Set_REGY_Num13.Name = "Set_REGY_Num13"
        Me.Set_REGY_Num13.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num13.TabIndex = 19
        Me.Set_REGY_Num13.Text = "13"
        Me.Set_REGY_Num13.UseVisualStyleBackColor = True
        Me.Set_REGY_Num13.Visible = False
        '
        'Set_REGY_Num12
        '
        Me.Set_REGY_Num12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num12.Location = New System.Drawing.Point(285, 63)
        Me.Set_REGY_Num12.Name = "Set_REGY_Num12"
        Me.Set_REGY_Num12.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num12.TabIndex = 18
        Me.Set_REGY_Num12.Text = "12"
        Me.Set_REGY_Num12.UseVisualStyleBackColor = True
        Me.Set_REGY_Num12.Visible = False
        '
        'Set_REGY_Num11
        '
        Me.Set_REGY_Num11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num11.Location = New System.Drawing.Point(261, 63)
        Me.Set_REGY_Num11.Name = "Set_REGY_Num11"
        Me.Set_REGY_Num11.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num11.TabIndex = 17
        Me.Set_REGY_Num11.Text = "11"
        Me.Set_REGY_Num11.UseVisualStyleBackColor = True
        Me.Set_REGY_Num11.Visible = False
        '
        'Set_REGY_Num10
        '
        Me.Set_REGY_Num10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num10.Location = New System.Drawing.Point(237, 63)
        Me.Set_REGY_Num10.Name = "Set_REGY_Num10"
        Me.Set_REGY_Num10.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num10.TabIndex = 16
        Me.Set_REGY_Num10.Text = "10"
        Me.Set_REGY_Num10.UseVisualStyleBackColor = True
        Me.Set_REGY_Num10.Visible = False
        '
        'Set_REGY_Num9
        '
        Me.Set_REGY_Num9.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num9.Location = New System.Drawing.Point(331, 42)
        Me.Set_REGY_Num9.Name = "Set_REGY_Num9"
        Me.Set_REGY_Num9.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num9.TabIndex = 15
        Me.Set_REGY_Num9.Text = "9"
        Me.Set_REGY_Num9.UseVisualStyleBackColor = True
        Me.Set_REGY_Num9.Visible = False
        '
        'Set_REGY_Num8
        '
        Me.Set_REGY_Num8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num8.Location = New System.Drawing.Point(309, 42)
        Me.Set_REGY_Num8.Name = "Set_REGY_Num8"
        Me.Set_REGY_Num8.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num8.TabIndex = 14
        Me.Set_REGY_Num8.Text = "8"
        Me.Set_REGY_Num8.UseVisualStyleBackColor = True
        Me.Set_REGY_Num8.Visible = False
        '
        'Set_REGY_Num7
        '
        Me.Set_REGY_Num7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num7.Location = New System.Drawing.Point(285, 42)
        Me.Set_REGY_Num7.Name = "Set_REGY_Num7"
        Me.Set_REGY_Num7.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num7.TabIndex = 13
        Me.Set_REGY_Num7.Text = "7"
        Me.Set_REGY_Num7.UseVisualStyleBackColor = True
        Me.Set_REGY_Num7.Visible = False
        '
        'Set_REGY_Num6
        '
        Me.Set_REGY_Num6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num6.Location = New System.Drawing.Point(261, 42)
        Me.Set_REGY_Num6.Name = "Set_REGY_Num6"
        Me.Set_REGY_Num6.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num6.TabIndex = 12
        Me.Set_REGY_Num6.Text = "6"
        Me.Set_REGY_Num6.UseVisualStyleBackColor = True
        Me.Set_REGY_Num6.Visible = False
        '
        'Set_REGY_Num5
        '
        Me.Set_REGY_Num5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num5.Location = New System.Drawing.Point(237, 42)
        Me.Set_REGY_Num5.Name = "Set_REGY_Num5"
        Me.Set_REGY_Num5.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num5.TabIndex = 11
        Me.Set_REGY_Num5.Text = "5"
        Me.Set_REGY_Num5.UseVisualStyleBackColor = True
        Me.Set_REGY_Num5.Visible = False
        '
        'Set_REGY_Num4
        '
        Me.Set_REGY_Num4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num4.Location = New System.Drawing.Point(331, 21)
        Me.Set_REGY_Num4.Name = "Set_REGY_Num4"
        Me.Set_REGY_Num4.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num4.TabIndex = 10
        Me.Set_REGY_Num4.Text = "4"
        Me.Set_REGY_Num4.UseVisualStyleBackColor = True
        Me.Set_REGY_Num4.Visible = False
        '
        'Set_REGY_Num3
        '
        Me.Set_REGY_Num3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num3.Location = New System.Drawing.Point(309, 21)
        Me.Set_REGY_Num3.Name = "Set_REGY_Num3"
        Me.Set_REGY_Num3.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num3.TabIndex = 9
        Me.Set_REGY_Num3.Text = "3"
        Me.Set_REGY_Num3.UseVisualStyleBackColor = True
        Me.Set_REGY_Num3.Visible = False
        '
        'Set_REGY_Num2
        '
        Me.Set_REGY_Num2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num2.Location = New System.Drawing.Point(285, 21)
        Me.Set_REGY_Num2.Name = "Set_REGY_Num2"
        Me.Set_REGY_Num2.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num2.TabIndex = 8
        Me.Set_REGY_Num2.Text = "2"
        Me.Set_REGY_Num2.UseVisualStyleBackColor = True
        Me.Set_REGY_Num2.Visible = False
        '
        'Set_REGY_Num1
        '
        Me.Set_REGY_Num1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num1.Location = New System.Drawing.Point(261, 21)
        Me.Set_REGY_Num1.Name = "Set_REGY_Num1"
        Me.Set_REGY_Num1.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num1.TabIndex = 7
        Me.Set_REGY_Num1.Text = "1"
        Me.Set_REGY_Num1.UseVisualStyleBackColor = True
        Me.Set_REGY_Num1.Visible = False
        '
        'Set_REGY_Num19
        '
        Me.Set_REGY_Num19.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num19.Location = New System.Drawing.Point(331, 84)
        Me.Set_REGY_Num19.Name = "Set_REGY_Num19"
        Me.Set_REGY_Num19.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num19.TabIndex = 6
        Me.Set_REGY_Num19.Text = "19"
        Me.Set_REGY_Num19.UseVisualStyleBackColor = True
        Me.Set_REGY_Num19.Visible = False
        '
        'Set_REGY_Num0
        '
        Me.Set_REGY_Num0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGY_Num0.Location = New System.Drawing.Point(237, 21)
        Me.Set_REGY_Num0.Name = "Set_REGY_Num0"
        Me.Set_REGY_Num0.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGY_Num0.TabIndex = 5
        Me.Set_REGY_Num0.Text = "0"
        Me.Set_REGY_Num0.UseVisualStyleBackColor = True
        Me.Set_REGY_Num0.Visible = False
        '
        'Disp_EndREG_Y
        '
        Me.Disp_EndREG_Y.Location = New System.Drawing.Point(141, 83)
        Me.Disp_EndREG_Y.Name = "Disp_EndREG_Y"
        Me.Disp_EndREG_Y.Size = New System.Drawing.Size(79, 19)
        Me.Disp_EndREG_Y.TabIndex = 4
        Me.Disp_EndREG_Y.Text = "0"
        Me.Disp_EndREG_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Disp_StartREG_Y
        '
        Me.Disp_StartREG_Y.Location = New System.Drawing.Point(10, 83)
        Me.Disp_StartREG_Y.Name = "Disp_StartREG_Y"
        Me.Disp_StartREG_Y.Size = New System.Drawing.Size(79, 19)
        Me.Disp_StartREG_Y.TabIndex = 3
        Me.Disp_StartREG_Y.Text = "0"
        Me.Disp_StartREG_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Slct_TransKindY_None
        '
        Me.Slct_TransKindY_None.AutoSize = True
        Me.Slct_TransKindY_None.Location = New System.Drawing.Point(144, 26)
        Me.Slct_TransKindY_None.Name = "Slct_TransKindY_None"
        Me.Slct_TransKindY_None.Size = New System.Drawing.Size(49, 16)
        Me.Slct_TransKindY_None.TabIndex = 2
        Me.Slct_TransKindY_None.TabStop = True
        Me.Slct_TransKindY_None.Text = "None"
        Me.Slct_TransKindY_None.UseVisualStyleBackColor = True
        '
        'Slct_TransKindY_Select
        '
        Me.Slct_TransKindY_Select.AutoSize = True
        Me.Slct_TransKindY_Select.Location = New System.Drawing.Point(70, 26)
        Me.Slct_TransKindY_Select.Name = "Slct_TransKindY_Select"
        Me.Slct_TransKindY_Select.Size = New System.Drawing.Size(55, 16)
        Me.Slct_TransKindY_Select.TabIndex = 1
        Me.Slct_TransKindY_Select.TabStop = True
        Me.Slct_TransKindY_Select.Text = "Select"
        Me.Slct_TransKindY_Select.UseVisualStyleBackColor = True
        '
        'Slct_TransKindY_All
        '
        Me.Slct_TransKindY_All.AutoSize = True
        Me.Slct_TransKindY_All.Location = New System.Drawing.Point(14, 26)
        Me.Slct_TransKindY_All.Name = "Slct_TransKindY_All"
        Me.Slct_TransKindY_All.Size = New System.Drawing.Size(37, 16)
        Me.Slct_TransKindY_All.TabIndex = 0
        Me.Slct_TransKindY_All.TabStop = True
        Me.Slct_TransKindY_All.Text = "All"
        Me.Slct_TransKindY_All.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Check_Cmnt_Z)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num18)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num17)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num16)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num15)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num14)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num13)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num12)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num11)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num10)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num9)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num8)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num7)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num6)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num5)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num4)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num3)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num2)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num1)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num19)
        Me.GroupBox3.Controls.Add(Me.Set_REGZ_Num0)
        Me.GroupBox3.Controls.Add(Me.Disp_EndREG_Z)
        Me.GroupBox3.Controls.Add(Me.Disp_StartREG_Z)
        Me.GroupBox3.Controls.Add(Me.Slct_TransKindZ_None)
        Me.GroupBox3.Controls.Add(Me.Slct_TransKindZ_Select)
        Me.GroupBox3.Controls.Add(Me.Slct_TransKindZ_All)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 266)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(247, 111)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Z- Axis"
        '
        'Check_Cmnt_Z
        '
        Me.Check_Cmnt_Z.AutoSize = True
        Me.Check_Cmnt_Z.Location = New System.Drawing.Point(14, 53)
        Me.Check_Cmnt_Z.Name = "Check_Cmnt_Z"
        Me.Check_Cmnt_Z.Size = New System.Drawing.Size(72, 16)
        Me.Check_Cmnt_Z.TabIndex = 27
        Me.Check_Cmnt_Z.Text = "Comment"
        Me.Check_Cmnt_Z.UseVisualStyleBackColor = True
        Me.Check_Cmnt_Z.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(101, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "～"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Set_REGZ_Num18
        '
        Me.Set_REGZ_Num18.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num18.Location = New System.Drawing.Point(309, 84)
        Me.Set_REGZ_Num18.Name = "Set_REGZ_Num18"
        Me.Set_REGZ_Num18.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num18.TabIndex = 24
        Me.Set_REGZ_Num18.Text = "18"
        Me.Set_REGZ_Num18.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num18.Visible = False
        '
        'Set_REGZ_Num17
        '
        Me.Set_REGZ_Num17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num17.Location = New System.Drawing.Point(285, 84)
        Me.Set_REGZ_Num17.Name = "Set_REGZ_Num17"
        Me.Set_REGZ_Num17.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num17.TabIndex = 23
        Me.Set_REGZ_Num17.Text = "17"
        Me.Set_REGZ_Num17.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num17.Visible = False
        '
        'Set_REGZ_Num16
        '
        Me.Set_REGZ_Num16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num16.Location = New System.Drawing.Point(261, 84)
        Me.Set_REGZ_Num16.Name = "Set_REGZ_Num16"
        Me.Set_REGZ_Num16.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num16.TabIndex = 22
        Me.Set_REGZ_Num16.Text = "16"
        Me.Set_REGZ_Num16.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num16.Visible = False
        '
        'Set_REGZ_Num15
        '
        Me.Set_REGZ_Num15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num15.Location = New System.Drawing.Point(237, 84)
        Me.Set_REGZ_Num15.Name = "Set_REGZ_Num15"
        Me.Set_REGZ_Num15.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num15.TabIndex = 21
        Me.Set_REGZ_Num15.Text = "15"
        Me.Set_REGZ_Num15.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num15.Visible = False
        '
        'Set_REGZ_Num14
        '
        Me.Set_REGZ_Num14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num14.Location = New System.Drawing.Point(331, 63)
        Me.Set_REGZ_Num14.Name = "Set_REGZ_Num14"
        Me.Set_REGZ_Num14.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num14.TabIndex = 20
        Me.Set_REGZ_Num14.Text = "14"
        Me.Set_REGZ_Num14.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num14.Visible = False
        '
        'Set_REGZ_Num13
        '
        Me.Set_REGZ_Num13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num13.Location = New System.Drawing.Point(309, 63)
        Me.Set_REGZ_Num13.Name = "Set_REGZ_Num13"
        Me.Set_REGZ_Num13.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num13.TabIndex = 19
        Me.Set_REGZ_Num13.Text = "13"
        Me.Set_REGZ_Num13.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num13.Visible = False
        '
        'Set_REGZ_Num12
        '
        Me.Set_REGZ_Num12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num12.Location = New System.Drawing.Point(285, 63)
        Me.Set_REGZ_Num12.Name = "Set_REGZ_Num12"
        Me.Set_REGZ_Num12.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num12.TabIndex = 18
        Me.Set_REGZ_Num12.Text = "12"
        Me.Set_REGZ_Num12.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num12.Visible = False
        '
        'Set_REGZ_Num11
        '
        Me.Set_REGZ_Num11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num11.Location = New System.Drawing.Point(261, 63)
        Me.Set_REGZ_Num11.Name = "Set_REGZ_Num11"
        Me.Set_REGZ_Num11.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num11.TabIndex = 17
        Me.Set_REGZ_Num11.Text = "11"
        Me.Set_REGZ_Num11.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num11.Visible = False
        '
        'Set_REGZ_Num10
        '
        Me.Set_REGZ_Num10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num10.Location = New System.Drawing.Point(237, 63)
        Me.Set_REGZ_Num10.Name = "Set_REGZ_Num10"
        Me.Set_REGZ_Num10.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num10.TabIndex = 16
        Me.Set_REGZ_Num10.Text = "10"
        Me.Set_REGZ_Num10.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num10.Visible = False
        '
        'Set_REGZ_Num9
        '
        Me.Set_REGZ_Num9.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num9.Location = New System.Drawing.Point(331, 42)
        Me.Set_REGZ_Num9.Name = "Set_REGZ_Num9"
        Me.Set_REGZ_Num9.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num9.TabIndex = 15
        Me.Set_REGZ_Num9.Text = "9"
        Me.Set_REGZ_Num9.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num9.Visible = False
        '
        'Set_REGZ_Num8
        '
        Me.Set_REGZ_Num8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num8.Location = New System.Drawing.Point(309, 42)
        Me.Set_REGZ_Num8.Name = "Set_REGZ_Num8"
        Me.Set_REGZ_Num8.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num8.TabIndex = 14
        Me.Set_REGZ_Num8.Text = "8"
        Me.Set_REGZ_Num8.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num8.Visible = False
        '
        'Set_REGZ_Num7
        '
        Me.Set_REGZ_Num7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num7.Location = New System.Drawing.Point(285, 42)
        Me.Set_REGZ_Num7.Name = "Set_REGZ_Num7"
        Me.Set_REGZ_Num7.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num7.TabIndex = 13
        Me.Set_REGZ_Num7.Text = "7"
        Me.Set_REGZ_Num7.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num7.Visible = False
        '
        'Set_REGZ_Num6
        '
        Me.Set_REGZ_Num6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num6.Location = New System.Drawing.Point(261, 42)
        Me.Set_REGZ_Num6.Name = "Set_REGZ_Num6"
        Me.Set_REGZ_Num6.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num6.TabIndex = 12
        Me.Set_REGZ_Num6.Text = "6"
        Me.Set_REGZ_Num6.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num6.Visible = False
        '
        'Set_REGZ_Num5
        '
        Me.Set_REGZ_Num5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num5.Location = New System.Drawing.Point(237, 42)
        Me.Set_REGZ_Num5.Name = "Set_REGZ_Num5"
        Me.Set_REGZ_Num5.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num5.TabIndex = 11
        Me.Set_REGZ_Num5.Text = "5"
        Me.Set_REGZ_Num5.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num5.Visible = False
        '
        'Set_REGZ_Num4
        '
        Me.Set_REGZ_Num4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num4.Location = New System.Drawing.Point(331, 21)
        Me.Set_REGZ_Num4.Name = "Set_REGZ_Num4"
        Me.Set_REGZ_Num4.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num4.TabIndex = 10
        Me.Set_REGZ_Num4.Text = "4"
        Me.Set_REGZ_Num4.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num4.Visible = False
        '
        'Set_REGZ_Num3
        '
        Me.Set_REGZ_Num3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num3.Location = New System.Drawing.Point(309, 21)
        Me.Set_REGZ_Num3.Name = "Set_REGZ_Num3"
        Me.Set_REGZ_Num3.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num3.TabIndex = 9
        Me.Set_REGZ_Num3.Text = "3"
        Me.Set_REGZ_Num3.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num3.Visible = False
        '
        'Set_REGZ_Num2
        '
        Me.Set_REGZ_Num2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num2.Location = New System.Drawing.Point(285, 21)
        Me.Set_REGZ_Num2.Name = "Set_REGZ_Num2"
        Me.Set_REGZ_Num2.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num2.TabIndex = 8
        Me.Set_REGZ_Num2.Text = "2"
        Me.Set_REGZ_Num2.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num2.Visible = False
        '
        'Set_REGZ_Num1
        '
        Me.Set_REGZ_Num1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num1.Location = New System.Drawing.Point(261, 21)
        Me.Set_REGZ_Num1.Name = "Set_REGZ_Num1"
        Me.Set_REGZ_Num1.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num1.TabIndex = 7
        Me.Set_REGZ_Num1.Text = "1"
        Me.Set_REGZ_Num1.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num1.Visible = False
        '
        'Set_REGZ_Num19
        '
        Me.Set_REGZ_Num19.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num19.Location = New System.Drawing.Point(331, 84)
        Me.Set_REGZ_Num19.Name = "Set_REGZ_Num19"
        Me.Set_REGZ_Num19.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num19.TabIndex = 6
        Me.Set_REGZ_Num19.Text = "19"
        Me.Set_REGZ_Num19.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num19.Visible = False
        '
        'Set_REGZ_Num0
        '
        Me.Set_REGZ_Num0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGZ_Num0.Location = New System.Drawing.Point(237, 21)
        Me.Set_REGZ_Num0.Name = "Set_REGZ_Num0"
        Me.Set_REGZ_Num0.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGZ_Num0.TabIndex = 5
        Me.Set_REGZ_Num0.Text = "0"
        Me.Set_REGZ_Num0.UseVisualStyleBackColor = True
        Me.Set_REGZ_Num0.Visible = False
        '
        'Disp_EndREG_Z
        '
        Me.Disp_EndREG_Z.Location = New System.Drawing.Point(141, 83)
        Me.Disp_EndREG_Z.Name = "Disp_EndREG_Z"
        Me.Disp_EndREG_Z.Size = New System.Drawing.Size(79, 19)
        Me.Disp_EndREG_Z.TabIndex = 4
        Me.Disp_EndREG_Z.Text = "0"
        Me.Disp_EndREG_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Disp_StartREG_Z
        '
        Me.Disp_StartREG_Z.Location = New System.Drawing.Point(10, 83)
        Me.Disp_StartREG_Z.Name = "Disp_StartREG_Z"
        Me.Disp_StartREG_Z.Size = New System.Drawing.Size(79, 19)
        Me.Disp_StartREG_Z.TabIndex = 3
        Me.Disp_StartREG_Z.Text = "0"
        Me.Disp_StartREG_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Slct_TransKindZ_None
        '
        Me.Slct_TransKindZ_None.AutoSize = True
        Me.Slct_TransKindZ_None.Location = New System.Drawing.Point(144, 26)
        Me.Slct_TransKindZ_None.Name = "Slct_TransKindZ_None"
        Me.Slct_TransKindZ_None.Size = New System.Drawing.Size(49, 16)
        Me.Slct_TransKindZ_None.TabIndex = 2
        Me.Slct_TransKindZ_None.TabStop = True
        Me.Slct_TransKindZ_None.Text = "None"
        Me.Slct_TransKindZ_None.UseVisualStyleBackColor = True
        '
        'Slct_TransKindZ_Select
        '
        Me.Slct_TransKindZ_Select.AutoSize = True
        Me.Slct_TransKindZ_Select.Location = New System.Drawing.Point(70, 26)
        Me.Slct_TransKindZ_Select.Name = "Slct_TransKindZ_Select"
        Me.Slct_TransKindZ_Select.Size = New System.Drawing.Size(55, 16)
        Me.Slct_TransKindZ_Select.TabIndex = 1
        Me.Slct_TransKindZ_Select.TabStop = True
        Me.Slct_TransKindZ_Select.Text = "Select"
        Me.Slct_TransKindZ_Select.UseVisualStyleBackColor = True
        '
        'Slct_TransKindZ_All
        '
        Me.Slct_TransKindZ_All.AutoSize = True
        Me.Slct_TransKindZ_All.Location = New System.Drawing.Point(14, 26)
        Me.Slct_TransKindZ_All.Name = "Slct_TransKindZ_All"
        Me.Slct_TransKindZ_All.Size = New System.Drawing.Size(37, 16)
        Me.Slct_TransKindZ_All.TabIndex = 0
        Me.Slct_TransKindZ_All.TabStop = True
        Me.Slct_TransKindZ_All.Text = "All"
        Me.Slct_TransKindZ_All.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Check_Cmnt_U)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num18)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num17)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num16)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num15)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num14)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num13)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num12)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num11)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num10)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num9)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num8)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num7)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num6)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num5)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num4)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num3)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num2)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num1)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num19)
        Me.GroupBox4.Controls.Add(Me.Set_REGU_Num0)
        Me.GroupBox4.Controls.Add(Me.Disp_EndREG_U)
        Me.GroupBox4.Controls.Add(Me.Disp_StartREG_U)
        Me.GroupBox4.Controls.Add(Me.Slct_TransKindU_None)
        Me.GroupBox4.Controls.Add(Me.Slct_TransKindU_Select)
        Me.GroupBox4.Controls.Add(Me.Slct_TransKindU_All)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 394)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(247, 111)
        Me.GroupBox4.TabIndex = 26
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "U- Axis"
        '
        'Check_Cmnt_U
        '
        Me.Check_Cmnt_U.AutoSize = True
        Me.Check_Cmnt_U.Location = New System.Drawing.Point(14, 56)
        Me.Check_Cmnt_U.Name = "Check_Cmnt_U"
        Me.Check_Cmnt_U.Size = New System.Drawing.Size(72, 16)
        Me.Check_Cmnt_U.TabIndex = 27
        Me.Check_Cmnt_U.Text = "Comment"
        Me.Check_Cmnt_U.UseVisualStyleBackColor = True
        Me.Check_Cmnt_U.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(101, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 16)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "～"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Set_REGU_Num18
        '
        Me.Set_REGU_Num18.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num18.Location = New System.Drawing.Point(309, 84)
        Me.Set_REGU_Num18.Name = "Set_REGU_Num18"
        Me.Set_REGU_Num18.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num18.TabIndex = 24
        Me.Set_REGU_Num18.Text = "18"
        Me.Set_REGU_Num18.UseVisualStyleBackColor = True
        Me.Set_REGU_Num18.Visible = False
        '
        'Set_REGU_Num17
        '
        Me.Set_REGU_Num17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num17.Location = New System.Drawing.Point(285, 84)
        Me.Set_REGU_Num17.Name = "Set_REGU_Num17"
        Me.Set_REGU_Num17.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num17.TabIndex = 23
        Me.Set_REGU_Num17.Text = "17"
        Me.Set_REGU_Num17.UseVisualStyleBackColor = True
        Me.Set_REGU_Num17.Visible = False
        '
        'Set_REGU_Num16
        '
        Me.Set_REGU_Num16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num16.Location = New System.Drawing.Point(261, 84)
        Me.Set_REGU_Num16.Name = "Set_REGU_Num16"
        Me.Set_REGU_Num16.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num16.TabIndex = 22
        Me.Set_REGU_Num16.Text = "16"
        Me.Set_REGU_Num16.UseVisualStyleBackColor = True
        Me.Set_REGU_Num16.Visible = False
        '
        'Set_REGU_Num15
        '
        Me.Set_REGU_Num15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num15.Location = New System.Drawing.Point(237, 84)
        Me.Set_REGU_Num15.Name = "Set_REGU_Num15"
        Me.Set_REGU_Num15.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num15.TabIndex = 21
        Me.Set_REGU_Num15.Text = "15"
        Me.Set_REGU_Num15.UseVisualStyleBackColor = True
        Me.Set_REGU_Num15.Visible = False
        '
        'Set_REGU_Num14
        '
        Me.Set_REGU_Num14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num14.Location = New System.Drawing.Point(331, 63)
        Me.Set_REGU_Num14.Name = "Set_REGU_Num14"
        Me.Set_REGU_Num14.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num14.TabIndex = 20
        Me.Set_REGU_Num14.Text = "14"
        Me.Set_REGU_Num14.UseVisualStyleBackColor = True
        Me.Set_REGU_Num14.Visible = False
        '
        'Set_REGU_Num13
        '
        Me.Set_REGU_Num13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num13.Location = New System.Drawing.Point(309, 63)
        Me.Set_REGU_Num13.Name = "Set_REGU_Num13"
        Me.Set_REGU_Num13.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num13.TabIndex = 19
        Me.Set_REGU_Num13.Text = "13"
        Me.Set_REGU_Num13.UseVisualStyleBackColor = True
        Me.Set_REGU_Num13.Visible = False
        '
        'Set_REGU_Num12
        '
        Me.Set_REGU_Num12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num12.Location = New System.Drawing.Point(285, 63)
        Me.Set_REGU_Num12.Name = "Set_REGU_Num12"
        Me.Set_REGU_Num12.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num12.TabIndex = 18
        Me.Set_REGU_Num12.Text = "12"
        Me.Set_REGU_Num12.UseVisualStyleBackColor = True
        Me.Set_REGU_Num12.Visible = False
        '
        'Set_REGU_Num11
        '
        Me.Set_REGU_Num11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num11.Location = New System.Drawing.Point(261, 63)
        Me.Set_REGU_Num11.Name = "Set_REGU_Num11"
        Me.Set_REGU_Num11.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num11.TabIndex = 17
        Me.Set_REGU_Num11.Text = "11"
        Me.Set_REGU_Num11.UseVisualStyleBackColor = True
        Me.Set_REGU_Num11.Visible = False
        '
        'Set_REGU_Num10
        '
        Me.Set_REGU_Num10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num10.Location = New System.Drawing.Point(237, 63)
        Me.Set_REGU_Num10.Name = "Set_REGU_Num10"
        Me.Set_REGU_Num10.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num10.TabIndex = 16
        Me.Set_REGU_Num10.Text = "10"
        Me.Set_REGU_Num10.UseVisualStyleBackColor = True
        Me.Set_REGU_Num10.Visible = False
        '
        'Set_REGU_Num9
        '
        Me.Set_REGU_Num9.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num9.Location = New System.Drawing.Point(331, 42)
        Me.Set_REGU_Num9.Name = "Set_REGU_Num9"
        Me.Set_REGU_Num9.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num9.TabIndex = 15
        Me.Set_REGU_Num9.Text = "9"
        Me.Set_REGU_Num9.UseVisualStyleBackColor = True
        Me.Set_REGU_Num9.Visible = False
        '
        'Set_REGU_Num8
        '
        Me.Set_REGU_Num8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num8.Location = New System.Drawing.Point(309, 42)
        Me.Set_REGU_Num8.Name = "Set_REGU_Num8"
        Me.Set_REGU_Num8.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num8.TabIndex = 14
        Me.Set_REGU_Num8.Text = "8"
        Me.Set_REGU_Num8.UseVisualStyleBackColor = True
        Me.Set_REGU_Num8.Visible = False
        '
        'Set_REGU_Num7
        '
        Me.Set_REGU_Num7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num7.Location = New System.Drawing.Point(285, 42)
        Me.Set_REGU_Num7.Name = "Set_REGU_Num7"
        Me.Set_REGU_Num7.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num7.TabIndex = 13
        Me.Set_REGU_Num7.Text = "7"
        Me.Set_REGU_Num7.UseVisualStyleBackColor = True
        Me.Set_REGU_Num7.Visible = False
        '
        'Set_REGU_Num6
        '
        Me.Set_REGU_Num6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num6.Location = New System.Drawing.Point(261, 42)
        Me.Set_REGU_Num6.Name = "Set_REGU_Num6"
        Me.Set_REGU_Num6.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num6.TabIndex = 12
        Me.Set_REGU_Num6.Text = "6"
        Me.Set_REGU_Num6.UseVisualStyleBackColor = True
        Me.Set_REGU_Num6.Visible = False
        '
        'Set_REGU_Num5
        '
        Me.Set_REGU_Num5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num5.Location = New System.Drawing.Point(237, 42)
        Me.Set_REGU_Num5.Name = "Set_REGU_Num5"
        Me.Set_REGU_Num5.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num5.TabIndex = 11
        Me.Set_REGU_Num5.Text = "5"
        Me.Set_REGU_Num5.UseVisualStyleBackColor = True
        Me.Set_REGU_Num5.Visible = False
        '
        'Set_REGU_Num4
        '
        Me.Set_REGU_Num4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num4.Location = New System.Drawing.Point(331, 21)
        Me.Set_REGU_Num4.Name = "Set_REGU_Num4"
        Me.Set_REGU_Num4.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num4.TabIndex = 10
        Me.Set_REGU_Num4.Text = "4"
        Me.Set_REGU_Num4.UseVisualStyleBackColor = True
        Me.Set_REGU_Num4.Visible = False
        '
        'Set_REGU_Num3
        '
        Me.Set_REGU_Num3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num3.Location = New System.Drawing.Point(309, 21)
        Me.Set_REGU_Num3.Name = "Set_REGU_Num3"
        Me.Set_REGU_Num3.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num3.TabIndex = 9
        Me.Set_REGU_Num3.Text = "3"
        Me.Set_REGU_Num3.UseVisualStyleBackColor = True
        Me.Set_REGU_Num3.Visible = False
        '
        'Set_REGU_Num2
        '
        Me.Set_REGU_Num2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num2.Location = New System.Drawing.Point(285, 21)
        Me.Set_REGU_Num2.Name = "Set_REGU_Num2"
        Me.Set_REGU_Num2.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num2.TabIndex = 8
        Me.Set_REGU_Num2.Text = "2"
        Me.Set_REGU_Num2.UseVisualStyleBackColor = True
        Me.Set_REGU_Num2.Visible = False
        '
        'Set_REGU_Num1
        '
        Me.Set_REGU_Num1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num1.Location = New System.Drawing.Point(261, 21)
        Me.Set_REGU_Num1.Name = "Set_REGU_Num1"
        Me.Set_REGU_Num1.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num1.TabIndex = 7
        Me.Set_REGU_Num1.Text = "1"
        Me.Set_REGU_Num1.UseVisualStyleBackColor = True
        Me.Set_REGU_Num1.Visible = False
        '
        'Set_REGU_Num19
        '
        Me.Set_REGU_Num19.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num19.Location = New System.Drawing.Point(331, 84)
        Me.Set_REGU_Num19.Name = "Set_REGU_Num19"
        Me.Set_REGU_Num19.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num19.TabIndex = 6
        Me.Set_REGU_Num19.Text = "19"
        Me.Set_REGU_Num19.UseVisualStyleBackColor = True
        Me.Set_REGU_Num19.Visible = False
        '
        'Set_REGU_Num0
        '
        Me.Set_REGU_Num0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGU_Num0.Location = New System.Drawing.Point(237, 21)
        Me.Set_REGU_Num0.Name = "Set_REGU_Num0"
        Me.Set_REGU_Num0.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGU_Num0.TabIndex = 5
        Me.Set_REGU_Num0.Text = "0"
        Me.Set_REGU_Num0.UseVisualStyleBackColor = True
        Me.Set_REGU_Num0.Visible = False
        '
        'Disp_EndREG_U
        '
        Me.Disp_EndREG_U.Location = New System.Drawing.Point(141, 83)
        Me.Disp_EndREG_U.Name = "Disp_EndREG_U"
        Me.Disp_EndREG_U.Size = New System.Drawing.Size(79, 19)
        Me.Disp_EndREG_U.TabIndex = 4
        Me.Disp_EndREG_U.Text = "0"
        Me.Disp_EndREG_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Disp_StartREG_U
        '
        Me.Disp_StartREG_U.Location = New System.Drawing.Point(10, 83)
        Me.Disp_StartREG_U.Name = "Disp_StartREG_U"
        Me.Disp_StartREG_U.Size = New System.Drawing.Size(79, 19)
        Me.Disp_StartREG_U.TabIndex = 3
        Me.Disp_StartREG_U.Text = "0"
        Me.Disp_StartREG_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Slct_TransKindU_None
        '
        Me.Slct_TransKindU_None.AutoSize = True
        Me.Slct_TransKindU_None.Location = New System.Drawing.Point(144, 26)
        Me.Slct_TransKindU_None.Name = "Slct_TransKindU_None"
        Me.Slct_TransKindU_None.Size = New System.Drawing.Size(49, 16)
        Me.Slct_TransKindU_None.TabIndex = 2
        Me.Slct_TransKindU_None.TabStop = True
        Me.Slct_TransKindU_None.Text = "None"
        Me.Slct_TransKindU_None.UseVisualStyleBackColor = True
        '
        'Slct_TransKindU_Select
        '
        Me.Slct_TransKindU_Select.AutoSize = True
        Me.Slct_TransKindU_Select.Location = New System.Drawing.Point(70, 26)
        Me.Slct_TransKindU_Select.Name = "Slct_TransKindU_Select"
        Me.Slct_TransKindU_Select.Size = New System.Drawing.Size(55, 16)
        Me.Slct_TransKindU_Select.TabIndex = 1
        Me.Slct_TransKindU_Select.TabStop = True
        Me.Slct_TransKindU_Select.Text = "Select"
        Me.Slct_TransKindU_Select.UseVisualStyleBackColor = True
        '
        'Slct_TransKindU_All
        '
        Me.Slct_TransKindU_All.AutoSize = True
        Me.Slct_TransKindU_All.Location = New System.Drawing.Point(14, 26)
        Me.Slct_TransKindU_All.Name = "Slct_TransKindU_All"
        Me.Slct_TransKindU_All.Size = New System.Drawing.Size(37, 16)
        Me.Slct_TransKindU_All.TabIndex = 0
        Me.Slct_TransKindU_All.TabStop = True
        Me.Slct_TransKindU_All.Text = "All"
        Me.Slct_TransKindU_All.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num18)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num17)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num16)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num15)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num14)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num13)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num12)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num11)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num10)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num9)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num8)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num7)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num6)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num5)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num4)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num3)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num2)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num1)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num19)
        Me.GroupBox5.Controls.Add(Me.Set_REGALL_Num0)
        Me.GroupBox5.Controls.Add(Me.Disp_EndREG_ALL)
        Me.GroupBox5.Controls.Add(Me.Disp_StartREG_ALL)
        Me.GroupBox5.Controls.Add(Me.Slct_TransKindALL_None)
        Me.GroupBox5.Controls.Add(Me.Slct_TransKindALL_Select)
        Me.GroupBox5.Controls.Add(Me.Slct_TransKindALL_All)
        Me.GroupBox5.Enabled = False
        Me.GroupBox5.Location = New System.Drawing.Point(401, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(362, 111)
        Me.GroupBox5.TabIndex = 27
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "ALL- Axis"
        Me.GroupBox5.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(101, 68)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "～"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Set_REGALL_Num18
        '
        Me.Set_REGALL_Num18.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num18.Location = New System.Drawing.Point(309, 84)
        Me.Set_REGALL_Num18.Name = "Set_REGALL_Num18"
        Me.Set_REGALL_Num18.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num18.TabIndex = 24
        Me.Set_REGALL_Num18.Text = "18"
        Me.Set_REGALL_Num18.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num17
        '
        Me.Set_REGALL_Num17.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num17.Location = New System.Drawing.Point(285, 84)
        Me.Set_REGALL_Num17.Name = "Set_REGALL_Num17"
        Me.Set_REGALL_Num17.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num17.TabIndex = 23
        Me.Set_REGALL_Num17.Text = "17"
        Me.Set_REGALL_Num17.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num16
        '
        Me.Set_REGALL_Num16.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num16.Location = New System.Drawing.Point(261, 84)
        Me.Set_REGALL_Num16.Name = "Set_REGALL_Num16"
        Me.Set_REGALL_Num16.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num16.TabIndex = 22
        Me.Set_REGALL_Num16.Text = "16"
        Me.Set_REGALL_Num16.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num15
        '
        Me.Set_REGALL_Num15.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num15.Location = New System.Drawing.Point(237, 84)
        Me.Set_REGALL_Num15.Name = "Set_REGALL_Num15"
        Me.Set_REGALL_Num15.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num15.TabIndex = 21
        Me.Set_REGALL_Num15.Text = "15"
        Me.Set_REGALL_Num15.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num14
        '
        Me.Set_REGALL_Num14.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num14.Location = New System.Drawing.Point(331, 63)
        Me.Set_REGALL_Num14.Name = "Set_REGALL_Num14"
        Me.Set_REGALL_Num14.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num14.TabIndex = 20
        Me.Set_REGALL_Num14.Text = "14"
        Me.Set_REGALL_Num14.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num13
        '
        Me.Set_REGALL_Num13.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num13.Location = New System.Drawing.Point(309, 63)
        Me.Set_REGALL_Num13.Name = "Set_REGALL_Num13"
        Me.Set_REGALL_Num13.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num13.TabIndex = 19
        Me.Set_REGALL_Num13.Text = "13"
        Me.Set_REGALL_Num13.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num12
        '
        Me.Set_REGALL_Num12.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num12.Location = New System.Drawing.Point(285, 63)
        Me.Set_REGALL_Num12.Name = "Set_REGALL_Num12"
        Me.Set_REGALL_Num12.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num12.TabIndex = 18
        Me.Set_REGALL_Num12.Text = "12"
        Me.Set_REGALL_Num12.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num11
        '
        Me.Set_REGALL_Num11.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num11.Location = New System.Drawing.Point(261, 63)
        Me.Set_REGALL_Num11.Name = "Set_REGALL_Num11"
        Me.Set_REGALL_Num11.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num11.TabIndex = 17
        Me.Set_REGALL_Num11.Text = "11"
        Me.Set_REGALL_Num11.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num10
        '
        Me.Set_REGALL_Num10.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num10.Location = New System.Drawing.Point(237, 63)
        Me.Set_REGALL_Num10.Name = "Set_REGALL_Num10"
        Me.Set_REGALL_Num10.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num10.TabIndex = 16
        Me.Set_REGALL_Num10.Text = "10"
        Me.Set_REGALL_Num10.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num9
        '
        Me.Set_REGALL_Num9.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num9.Location = New System.Drawing.Point(331, 42)
        Me.Set_REGALL_Num9.Name = "Set_REGALL_Num9"
        Me.Set_REGALL_Num9.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num9.TabIndex = 15
        Me.Set_REGALL_Num9.Text = "9"
        Me.Set_REGALL_Num9.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num8
        '
        Me.Set_REGALL_Num8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num8.Location = New System.Drawing.Point(309, 42)
        Me.Set_REGALL_Num8.Name = "Set_REGALL_Num8"
        Me.Set_REGALL_Num8.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num8.TabIndex = 14
        Me.Set_REGALL_Num8.Text = "8"
        Me.Set_REGALL_Num8.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num7
        '
        Me.Set_REGALL_Num7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num7.Location = New System.Drawing.Point(285, 42)
        Me.Set_REGALL_Num7.Name = "Set_REGALL_Num7"
        Me.Set_REGALL_Num7.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num7.TabIndex = 13
        Me.Set_REGALL_Num7.Text = "7"
        Me.Set_REGALL_Num7.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num6
        '
        Me.Set_REGALL_Num6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num6.Location = New System.Drawing.Point(261, 42)
        Me.Set_REGALL_Num6.Name = "Set_REGALL_Num6"
        Me.Set_REGALL_Num6.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num6.TabIndex = 12
        Me.Set_REGALL_Num6.Text = "6"
        Me.Set_REGALL_Num6.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num5
        '
        Me.Set_REGALL_Num5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num5.Location = New System.Drawing.Point(237, 42)
        Me.Set_REGALL_Num5.Name = "Set_REGALL_Num5"
        Me.Set_REGALL_Num5.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num5.TabIndex = 11
        Me.Set_REGALL_Num5.Text = "5"
        Me.Set_REGALL_Num5.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num4
        '
        Me.Set_REGALL_Num4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num4.Location = New System.Drawing.Point(331, 21)
        Me.Set_REGALL_Num4.Name = "Set_REGALL_Num4"
        Me.Set_REGALL_Num4.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num4.TabIndex = 10
        Me.Set_REGALL_Num4.Text = "4"
        Me.Set_REGALL_Num4.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num3
        '
        Me.Set_REGALL_Num3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num3.Location = New System.Drawing.Point(309, 21)
        Me.Set_REGALL_Num3.Name = "Set_REGALL_Num3"
        Me.Set_REGALL_Num3.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num3.TabIndex = 9
        Me.Set_REGALL_Num3.Text = "3"
        Me.Set_REGALL_Num3.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num2
        '
        Me.Set_REGALL_Num2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num2.Location = New System.Drawing.Point(285, 21)
        Me.Set_REGALL_Num2.Name = "Set_REGALL_Num2"
        Me.Set_REGALL_Num2.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num2.TabIndex = 8
        Me.Set_REGALL_Num2.Text = "2"
        Me.Set_REGALL_Num2.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num1
        '
        Me.Set_REGALL_Num1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num1.Location = New System.Drawing.Point(261, 21)
        Me.Set_REGALL_Num1.Name = "Set_REGALL_Num1"
        Me.Set_REGALL_Num1.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num1.TabIndex = 7
        Me.Set_REGALL_Num1.Text = "1"
        Me.Set_REGALL_Num1.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num19
        '
        Me.Set_REGALL_Num19.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num19.Location = New System.Drawing.Point(331, 84)
        Me.Set_REGALL_Num19.Name = "Set_REGALL_Num19"
        Me.Set_REGALL_Num19.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num19.TabIndex = 6
        Me.Set_REGALL_Num19.Text = "19"
        Me.Set_REGALL_Num19.UseVisualStyleBackColor = True
        '
        'Set_REGALL_Num0
        '
        Me.Set_REGALL_Num0.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Set_REGALL_Num0.Location = New System.Drawing.Point(237, 21)
        Me.Set_REGALL_Num0.Name = "Set_REGALL_Num0"
        Me.Set_REGALL_Num0.Size = New System.Drawing.Size(25, 21)
        Me.Set_REGALL_Num0.TabIndex = 5
        Me.Set_REGALL_Num0.Text = "0"
        Me.Set_REGALL_Num0.UseVisualStyleBackColor = True
        '
        'Disp_EndREG_ALL
        '
        Me.Disp_EndREG_ALL.Location = New System.Drawing.Point(141, 67)
        Me.Disp_EndREG_ALL.Name = "Disp_EndREG_ALL"
        Me.Disp_EndREG_ALL.Size = New System.Drawing.Size(79, 19)
        Me.Disp_EndREG_ALL.TabIndex = 4
        Me.Disp_EndREG_ALL.Text = "0"
        Me.Disp_EndREG_ALL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Disp_StartREG_ALL
        '
        Me.Disp_StartREG_ALL.Location = New System.Drawing.Point(10, 67)
        Me.Disp_StartREG_ALL.Name = "Disp_StartREG_ALL"
        Me.Disp_StartREG_ALL.Size = New System.Drawing.Size(79, 19)
        Me.Disp_StartREG_ALL.TabIndex = 3
        Me.Disp_StartREG_ALL.Text = "0"
        Me.Disp_StartREG_ALL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Slct_TransKindALL_None
        '
        Me.Slct_TransKindALL_None.AutoSize = True
        Me.Slct_TransKindALL_None.Location = New System.Drawing.Point(144, 26)
        Me.Slct_TransKindALL_None.Name = "Slct_TransKindALL_None"
        Me.Slct_TransKindALL_None.Size = New System.Drawing.Size(49, 16)
        Me.Slct_TransKindALL_None.TabIndex = 2
        Me.Slct_TransKindALL_None.TabStop = True
        Me.Slct_TransKindALL_None.Text = "None"
        Me.Slct_TransKindALL_None.UseVisualStyleBackColor = True
        '
        'Slct_TransKindALL_Select
        '
        Me.Slct_TransKindALL_Select.AutoSize = True
        Me.Slct_TransKindALL_Select.Location = New System.Drawing.Point(70, 26)
        Me.Slct_TransKindALL_Select.Name = "Slct_TransKindALL_Select"
        Me.Slct_TransKindALL_Select.Size = New System.Drawing.Size(55, 16)
        Me.Slct_TransKindALL_Select.TabIndex = 1
        Me.Slct_TransKindALL_Select.TabStop = True
        Me.Slct_TransKindALL_Select.Text = "Select"
        Me.Slct_TransKindALL_Select.UseVisualStyleBackColor = True
        '
        'Slct_TransKindALL_All
        '
        Me.Slct_TransKindALL_All.AutoSize = True
        Me.Slct_TransKindALL_All.Location = New System.Drawing.Point(14, 26)
        Me.Slct_TransKindALL_All.Name = "Slct_TransKindALL_All"
        Me.Slct_TransKindALL_All.Size = New System.Drawing.Size(37, 16)
        Me.Slct_TransKindALL_All.TabIndex = 0
        Me.Slct_TransKindALL_All.TabStop = True
        Me.Slct_TransKindALL_All.Text = "All"
        Me.Slct_TransKindALL_All.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.TextBox3)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.TextBox2)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.EditOnly_REG_X)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Controls.Add(Me.Slct_Edit)
        Me.GroupBox6.Controls.Add(Me.Slct_EachAxis)
        Me.GroupBox6.Controls.Add(Me.Slct_AllAxis)
        Me.GroupBox6.Enabled = False
        Me.GroupBox6.Location = New System.Drawing.Point(401, 147)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(390, 402)
        Me.GroupBox6.TabIndex = 28
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Select Mode"
        Me.GroupBox6.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox3.Location = New System.Drawing.Point(30, 326)
        Me.TextBox3.Multiline = True
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox3.Size = New System.Drawing.Size(332, 63)
        Me.TextBox3.TabIndex = 14
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 355)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(13, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "U"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.Location = New System.Drawing.Point(30, 257)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox2.Size = New System.Drawing.Size(332, 63)
        Me.TextBox2.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 286)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(12, 12)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Z"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Location = New System.Drawing.Point(30, 188)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(332, 63)
        Me.TextBox1.TabIndex = 10
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 217)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(12, 12)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Y"
        '
        'EditOnly_REG_X
        '
        Me.EditOnly_REG_X.BackColor = System.Drawing.SystemColors.Window
        Me.EditOnly_REG_X.Location = New System.Drawing.Point(30, 119)
        Me.EditOnly_REG_X.Multiline = True
        Me.EditOnly_REG_X.Name = "EditOnly_REG_X"
        Me.EditOnly_REG_X.ReadOnly = True
        Me.EditOnly_REG_X.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.EditOnly_REG_X.Size = New System.Drawing.Size(332, 63)
        Me.EditOnly_REG_X.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 148)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(12, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "X"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Slct_Edit_U)
        Me.GroupBox7.Controls.Add(Me.Slct_Edit_Z)
        Me.GroupBox7.Controls.Add(Me.Slct_Edit_Y)
        Me.GroupBox7.Controls.Add(Me.Slct_Edit_X)
        Me.GroupBox7.Controls.Add(Me.Slct_Edit_All)
        Me.GroupBox7.Location = New System.Drawing.Point(122, 33)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(240, 65)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Edit Only Axis"
        '
        'Slct_Edit_U
        '
        Me.Slct_Edit_U.AutoSize = True
        Me.Slct_Edit_U.Location = New System.Drawing.Point(191, 26)
        Me.Slct_Edit_U.Name = "Slct_Edit_U"
        Me.Slct_Edit_U.Size = New System.Drawing.Size(31, 16)
        Me.Slct_Edit_U.TabIndex = 8
        Me.Slct_Edit_U.TabStop = True
        Me.Slct_Edit_U.Text = "U"
        Me.Slct_Edit_U.UseVisualStyleBackColor = True
        '
        'Slct_Edit_Z
        '
        Me.Slct_Edit_Z.AutoSize = True
        Me.Slct_Edit_Z.Location = New System.Drawing.Point(155, 26)
        Me.Slct_Edit_Z.Name = "Slct_Edit_Z"
        Me.Slct_Edit_Z.Size = New System.Drawing.Size(30, 16)
        Me.Slct_Edit_Z.TabIndex = 7
        Me.Slct_Edit_Z.TabStop = True
        Me.Slct_Edit_Z.Text = "Z"
        Me.Slct_Edit_Z.UseVisualStyleBackColor = True
        '
        'Slct_Edit_Y
        '
        Me.Slct_Edit_Y.AutoSize = True
        Me.Slct_Edit_Y.Location = New System.Drawing.Point(106, 26)
        Me.Slct_Edit_Y.Name = "Slct_Edit_Y"
        Me.Slct_Edit_Y.Size = New System.Drawing.Size(30, 16)
        Me.Slct_Edit_Y.TabIndex = 6
        Me.Slct_Edit_Y.TabStop = True
        Me.Slct_Edit_Y.Text = "Y"
        Me.Slct_Edit_Y.UseVisualStyleBackColor = True
        '
        'Slct_Edit_X
        '
        Me.Slct_Edit_X.AutoSize = True
        Me.Slct_Edit_X.Location = New System.Drawing.Point(57, 26)
        Me.Slct_Edit_X.Name = "Slct_Edit_X"
        Me.Slct_Edit_X.Size = New System.Drawing.Size(30, 16)
        Me.Slct_Edit_X.TabIndex = 5
        Me.Slct_Edit_X.TabStop = True
        Me.Slct_Edit_X.Text = "X"
        Me.Slct_Edit_X.UseVisualStyleBackColor = True
        '
        'Slct_Edit_All
        '
        Me.Slct_Edit_All.AutoSize = True
        Me.Slct_Edit_All.Location = New System.Drawing.Point(8, 26)
        Me.Slct_Edit_All.Name = "Slct_Edit_All"
        Me.Slct_Edit_All.Size = New System.Drawing.Size(43, 16)
        Me.Slct_Edit_All.TabIndex = 4
        Me.Slct_Edit_All.TabStop = True
        Me.Slct_Edit_All.Text = "ALL"
        Me.Slct_Edit_All.UseVisualStyleBackColor = True
        '
        'Slct_Edit
        '
        Me.Slct_Edit.AutoSize = True
        Me.Slct_Edit.Location = New System.Drawing.Point(17, 78)
        Me.Slct_Edit.Name = "Slct_Edit"
        Me.Slct_Edit.Size = New System.Drawing.Size(70, 16)
        Me.Slct_Edit.TabIndex = 5
        Me.Slct_Edit.TabStop = True
        Me.Slct_Edit.Text = "Edit Only"
        Me.Slct_Edit.UseVisualStyleBackColor = True
        '
        'Slct_EachAxis
        '
        Me.Slct_EachAxis.AutoSize = True
        Me.Slct_EachAxis.Location = New System.Drawing.Point(17, 56)
        Me.Slct_EachAxis.Name = "Slct_EachAxis"
        Me.Slct_EachAxis.Size = New System.Drawing.Size(75, 16)
        Me.Slct_EachAxis.TabIndex = 4
        Me.Slct_EachAxis.TabStop = True
        Me.Slct_EachAxis.Text = "Each Axis"
        Me.Slct_EachAxis.UseVisualStyleBackColor = True
        '
        'Slct_AllAxis
        '
        Me.Slct_AllAxis.AutoSize = True
        Me.Slct_AllAxis.Location = New System.Drawing.Point(15, 33)
        Me.Slct_AllAxis.Name = "Slct_AllAxis"
        Me.Slct_AllAxis.Size = New System.Drawing.Size(64, 16)
        Me.Slct_AllAxis.TabIndex = 3
        Me.Slct_AllAxis.TabStop = True
        Me.Slct_AllAxis.Text = "All Axis"
        Me.Slct_AllAxis.UseVisualStyleBackColor = True
        '
        'RcvWaitREGNum
        '
        Me.RcvWaitREGNum.Location = New System.Drawing.Point(22, 511)
        Me.RcvWaitREGNum.Name = "RcvWaitREGNum"
        Me.RcvWaitREGNum.Size = New System.Drawing.Size(79, 19)
        Me.RcvWaitREGNum.TabIndex = 28
        Me.RcvWaitREGNum.Text = "10"
        Me.RcvWaitREGNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.RcvWaitREGNum.Visible = False
        '
        'MR440AU_DULoadSlct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(280, 569)
        Me.Controls.Add(Me.RcvWaitREGNum)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Start_TransSlct)
        Me.Controls.Add(Me.Cancel_TransSlct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_DULoadSlct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DownLoad UpLoad Program"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
