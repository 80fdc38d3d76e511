<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_Scale
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ScaleValue_inch_X = New System.Windows.Forms.TextBox()
        Me.ScaleValue_um_X = New System.Windows.Forms.TextBox()
        Me.ScaleValue_mm_X = New System.Windows.Forms.TextBox()
        Me.SlctScale_inch_X = New System.Windows.Forms.RadioButton()
        Me.SlctScale_um_X = New System.Windows.Forms.RadioButton()
        Me.SlctScale_mm_X = New System.Windows.Forms.RadioButton()
        Me.SlctScale_Pulse_X = New System.Windows.Forms.RadioButton()
        Me.OK_Mng_Scale = New System.Windows.Forms.Button()
        Me.Cancel_Mng_Scale = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ScaleValue_inch_Y = New System.Windows.Forms.TextBox()
        Me.ScaleValue_um_Y = New System.Windows.Forms.TextBox()
        Me.ScaleValue_mm_Y = New System.Windows.Forms.TextBox()
        Me.SlctScale_inch_Y = New System.Windows.Forms.RadioButton()
        Me.SlctScale_um_Y = New System.Windows.Forms.RadioButton()
        Me.SlctScale_mm_Y = New System.Windows.Forms.RadioButton()
        Me.SlctScale_Pulse_Y = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ScaleValue_inch_Z = New System.Windows.Forms.TextBox()
        Me.ScaleValue_um_Z = New System.Windows.Forms.TextBox()
        Me.ScaleValue_mm_Z = New System.Windows.Forms.TextBox()
        Me.SlctScale_inch_Z = New System.Windows.Forms.RadioButton()
        Me.SlctScale_um_Z = New System.Windows.Forms.RadioButton()
        Me.SlctScale_mm_Z = New System.Windows.Forms.RadioButton()
        Me.SlctScale_Pulse_Z = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.ScaleValue_inch_U = New System.Windows.Forms.TextBox()
        Me.ScaleValue_um_U = New System.Windows.Forms.TextBox()
        Me.ScaleValue_mm_U = New System.Windows.Forms.TextBox()
        Me.SlctScale_inch_U = New System.Windows.Forms.RadioButton()
        Me.SlctScale_um_U = New System.Windows.Forms.RadioButton()
        Me.SlctScale_mm_U = New System.Windows.Forms.RadioButton()
        Me.SlctScale_Pulse_U = New System.Windows.Forms.RadioButton()
        Me.Lbl_ScaleSet_Disp = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ScaleValue_inch_X)
        Me.GroupBox1.Controls.Add(Me.ScaleValue_um_X)
        Me.GroupBox1.Controls.Add(Me.ScaleValue_mm_X)
        Me.GroupBox1.Controls.Add(Me.SlctScale_inch_X)
        Me.GroupBox1.Controls.Add(Me.SlctScale_um_X)
        Me.GroupBox1.Controls.Add(Me.SlctScale_mm_X)
        Me.GroupBox1.Controls.Add(Me.SlctScale_Pulse_X)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(291, 139)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "X-Axis"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(80, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 21)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "1 Pulse = "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(80, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 21)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "1 Pulse = "
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(80, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 21)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "1 Pulse = "
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(249, 105)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 21)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "inch"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(249, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 21)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "um"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(249, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 21)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "mm"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScaleValue_inch_X
        '
        Me.ScaleValue_inch_X.Location = New System.Drawing.Point(150, 105)
        Me.ScaleValue_inch_X.Name = "ScaleValue_inch_X"
        Me.ScaleValue_inch_X.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_inch_X.TabIndex = 6
        Me.ScaleValue_inch_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_um_X
        '
        Me.ScaleValue_um_X.Location = New System.Drawing.Point(150, 77)
        Me.ScaleValue_um_X.Name = "ScaleValue_um_X"
        Me.ScaleValue_um_X.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_um_X.TabIndex = 5
        Me.ScaleValue_um_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_mm_X
        '
        Me.ScaleValue_mm_X.Location = New System.Drawing.Point(150, 46)
        Me.ScaleValue_mm_X.Name = "ScaleValue_mm_X"
        Me.ScaleValue_mm_X.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_mm_X.TabIndex = 4
        Me.ScaleValue_mm_X.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SlctScale_inch_X
        '
        Me.SlctScale_inch_X.Location = New System.Drawing.Point(18, 102)
        Me.SlctScale_inch_X.Name = "SlctScale_inch_X"
        Me.SlctScale_inch_X.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_inch_X.TabIndex = 3
        Me.SlctScale_inch_X.TabStop = True
        Me.SlctScale_inch_X.Text = "inch"
        Me.SlctScale_inch_X.UseVisualStyleBackColor = True
        '
        'SlctScale_um_X
        '
        Me.SlctScale_um_X.Location = New System.Drawing.Point(18, 74)
        Me.SlctScale_um_X.Name = "SlctScale_um_X"
        Me.SlctScale_um_X.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_um_X.TabIndex = 2
        Me.SlctScale_um_X.TabStop = True
        Me.SlctScale_um_X.Text = "um"
        Me.SlctScale_um_X.UseVisualStyleBackColor = True
        '
        'SlctScale_mm_X
        '
        Me.SlctScale_mm_X.Location = New System.Drawing.Point(18, 46)
        Me.SlctScale_mm_X.Name = "SlctScale_mm_X"
        Me.SlctScale_mm_X.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_mm_X.TabIndex = 1
        Me.SlctScale_mm_X.TabStop = True
        Me.SlctScale_mm_X.Text = "mm"
        Me.SlctScale_mm_X.UseVisualStyleBackColor = True
        '
        'SlctScale_Pulse_X
        '
        Me.SlctScale_Pulse_X.Location = New System.Drawing.Point(18, 18)
        Me.SlctScale_Pulse_X.Name = "SlctScale_Pulse_X"
        Me.SlctScale_Pulse_X.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_Pulse_X.TabIndex = 0
        Me.SlctScale_Pulse_X.TabStop = True
        Me.SlctScale_Pulse_X.Text = "Pulse"
        Me.SlctScale_Pulse_X.UseVisualStyleBackColor = True
        '
        'OK_Mng_Scale
        '
        Me.OK_Mng_Scale.Location = New System.Drawing.Point(399, 342)
        Me.OK_Mng_Scale.Name = "OK_Mng_Scale"
        Me.OK_Mng_Scale.Size = New System.Drawing.Size(96, 30)
        Me.OK_Mng_Scale.TabIndex = 1
        Me.OK_Mng_Scale.Text = "OK"
        Me.OK_Mng_Scale.UseVisualStyleBackColor = True
        '
        'Cancel_Mng_Scale
        '
        Me.Cancel_Mng_Scale.Location = New System.Drawing.Point(535, 342)
        Me.Cancel_Mng_Scale.Name = "Cancel_Mng_Scale"
        Me.Cancel_Mng_Scale.Size = New System.Drawing.Size(96, 30)
        Me.Cancel_Mng_Scale.TabIndex = 2
        Me.Cancel_Mng_Scale.Text = "Cancel"
        Me.Cancel_Mng_Scale.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.ScaleValue_inch_Y)
        Me.GroupBox2.Controls.Add(Me.ScaleValue_um_Y)
        Me.GroupBox2.Controls.Add(Me.ScaleValue_mm_Y)
        Me.GroupBox2.Controls.Add(Me.SlctScale_inch_Y)
        Me.GroupBox2.Controls.Add(Me.SlctScale_um_Y)
        Me.GroupBox2.Controls.Add(Me.SlctScale_mm_Y)
        Me.GroupBox2.Controls.Add(Me.SlctScale_Pulse_Y)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 194)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(291, 139)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Y-Axis"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(80, 102)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 21)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "1 Pulse = "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(80, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 21)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "1 Pulse = "
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(80, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 21)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "1 Pulse = "
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(249, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 21)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "inch"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(249, 75)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 21)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "um"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(249, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(32, 21)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "mm"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScaleValue_inch_Y
        '
        Me.ScaleValue_inch_Y.Location = New System.Drawing.Point(150, 105)
        Me.ScaleValue_inch_Y.Name = "ScaleValue_inch_Y"
        Me.ScaleValue_inch_Y.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_inch_Y.TabIndex = 6
        Me.ScaleValue_inch_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_um_Y
        '
        Me.ScaleValue_um_Y.Location = New System.Drawing.Point(150, 77)
        Me.ScaleValue_um_Y.Name = "ScaleValue_um_Y"
        Me.ScaleValue_um_Y.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_um_Y.TabIndex = 5
        Me.ScaleValue_um_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_mm_Y
        '
        Me.ScaleValue_mm_Y.Location = New System.Drawing.Point(150, 46)
        Me.ScaleValue_mm_Y.Name = "ScaleValue_mm_Y"
        Me.ScaleValue_mm_Y.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_mm_Y.TabIndex = 4
        Me.ScaleValue_mm_Y.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SlctScale_inch_Y
        '
        Me.SlctScale_inch_Y.Location = New System.Drawing.Point(18, 102)
        Me.SlctScale_inch_Y.Name = "SlctScale_inch_Y"
        Me.SlctScale_inch_Y.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_inch_Y.TabIndex = 3
        Me.SlctScale_inch_Y.TabStop = True
        Me.SlctScale_inch_Y.Text = "inch"
        Me.SlctScale_inch_Y.UseVisualStyleBackColor = True
        '
        'SlctScale_um_Y
        '
        Me.SlctScale_um_Y.Location = New System.Drawing.Point(18, 74)
        Me.SlctScale_um_Y.Name = "SlctScale_um_Y"
        Me.SlctScale_um_Y.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_um_Y.TabIndex = 2
        Me.SlctScale_um_Y.TabStop = True
        Me.SlctScale_um_Y.Text = "um"
        Me.SlctScale_um_Y.UseVisualStyleBackColor = True
        '
        'SlctScale_mm_Y
        '
        Me.SlctScale_mm_Y.Location = New System.Drawing.Point(18, 46)
        Me.SlctScale_mm_Y.Name = "SlctScale_mm_Y"
        Me.SlctScale_mm_Y.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_mm_Y.TabIndex = 1
        Me.SlctScale_mm_Y.TabStop = True
        Me.SlctScale_mm_Y.Text = "mm"
        Me.SlctScale_mm_Y.UseVisualStyleBackColor = True
        '
        'SlctScale_Pulse_Y
        '
        Me.SlctScale_Pulse_Y.Location = New System.Drawing.Point(18, 18)
        Me.SlctScale_Pulse_Y.Name = "SlctScale_Pulse_Y"
        Me.SlctScale_Pulse_Y.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_Pulse_Y.TabIndex = 0
        Me.SlctScale_Pulse_Y.TabStop = True
        Me.SlctScale_Pulse_Y.Text = "Pulse"
        Me.SlctScale_Pulse_Y.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.ScaleValue_inch_Z)
        Me.GroupBox3.Controls.Add(Me.ScaleValue_um_Z)
        Me.GroupBox3.Controls.Add(Me.ScaleValue_mm_Z)
        Me.GroupBox3.Controls.Add(Me.SlctScale_inch_Z)
        Me.GroupBox3.Controls.Add(Me.SlctScale_um_Z)
        Me.GroupBox3.Controls.Add(Me.SlctScale_mm_Z)
        Me.GroupBox3.Controls.Add(Me.SlctScale_Pulse_Z)
        Me.GroupBox3.Location = New System.Drawing.Point(340, 33)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(291, 139)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Z-Axis"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(80, 102)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 21)
        Me.Label13.TabIndex = 12
        Me.Label13.Text = "1 Pulse = "
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(80, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 21)
        Me.Label14.TabIndex = 11
        Me.Label14.Text = "1 Pulse = "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(80, 46)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 21)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "1 Pulse = "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(249, 105)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 21)
        Me.Label16.TabIndex = 9
        Me.Label16.Text = "inch"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(249, 75)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(32, 21)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "um"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(249, 46)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(32, 21)
        Me.Label18.TabIndex = 7
        Me.Label18.Text = "mm"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScaleValue_inch_Z
        '
        Me.ScaleValue_inch_Z.Location = New System.Drawing.Point(150, 105)
        Me.ScaleValue_inch_Z.Name = "ScaleValue_inch_Z"
        Me.ScaleValue_inch_Z.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_inch_Z.TabIndex = 6
        Me.ScaleValue_inch_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_um_Z
        '
        Me.ScaleValue_um_Z.Location = New System.Drawing.Point(150, 77)
        Me.ScaleValue_um_Z.Name = "ScaleValue_um_Z"
        Me.ScaleValue_um_Z.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_um_Z.TabIndex = 5
        Me.ScaleValue_um_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_mm_Z
        '
        Me.ScaleValue_mm_Z.Location = New System.Drawing.Point(150, 46)
        Me.ScaleValue_mm_Z.Name = "ScaleValue_mm_Z"
        Me.ScaleValue_mm_Z.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_mm_Z.TabIndex = 4
        Me.ScaleValue_mm_Z.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SlctScale_inch_Z
        '
        Me.SlctScale_inch_Z.Location = New System.Drawing.Point(18, 102)
        Me.SlctScale_inch_Z.Name = "SlctScale_inch_Z"
        Me.SlctScale_inch_Z.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_inch_Z.TabIndex = 3
        Me.SlctScale_inch_Z.TabStop = True
        Me.SlctScale_inch_Z.Text = "inch"
        Me.SlctScale_inch_Z.UseVisualStyleBackColor = True
        '
        'SlctScale_um_Z
        '
        Me.SlctScale_um_Z.Location = New System.Drawing.Point(18, 74)
        Me.SlctScale_um_Z.Name = "SlctScale_um_Z"
        Me.SlctScale_um_Z.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_um_Z.TabIndex = 2
        Me.SlctScale_um_Z.TabStop = True
        Me.SlctScale_um_Z.Text = "um"
        Me.SlctScale_um_Z.UseVisualStyleBackColor = True
        '
        'SlctScale_mm_Z
        '
        Me.SlctScale_mm_Z.Location = New System.Drawing.Point(18, 46)
        Me.SlctScale_mm_Z.Name = "SlctScale_mm_Z"
        Me.SlctScale_mm_Z.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_mm_Z.TabIndex = 1
        Me.SlctScale_mm_Z.TabStop = True
        Me.SlctScale_mm_Z.Text = "mm"
        Me.SlctScale_mm_Z.UseVisualStyleBackColor = True
        '
        'SlctScale_Pulse_Z
        '
        Me.SlctScale_Pulse_Z.Location = New System.Drawing.Point(18, 18)
        Me.SlctScale_Pulse_Z.Name = "SlctScale_Pulse_Z"
        Me.SlctScale_Pulse_Z.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_Pulse_Z.TabIndex = 0
        Me.SlctScale_Pulse_Z.TabStop = True
        Me.SlctScale_Pulse_Z.Text = "Pulse"
        Me.SlctScale_Pulse_Z.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.ScaleValue_inch_U)
        Me.GroupBox4.Controls.Add(Me.ScaleValue_um_U)
        Me.GroupBox4.Controls.Add(Me.ScaleValue_mm_U)
        Me.GroupBox4.Controls.Add(Me.SlctScale_inch_U)
        Me.GroupBox4.Controls.Add(Me.SlctScale_um_U)
        Me.GroupBox4.Controls.Add(Me.SlctScale_mm_U)
        Me.GroupBox4.Controls.Add(Me.SlctScale_Pulse_U)
        Me.GroupBox4.Location = New System.Drawing.Point(340, 194)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(291, 139)
        Me.GroupBox4.TabIndex = 13
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "U-Axis"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(80, 102)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 21)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "1 Pulse = "
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(80, 75)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(64, 21)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "1 Pulse = "
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(80, 46)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 21)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "1 Pulse = "
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(249, 105)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 21)
        Me.Label22.TabIndex = 9
        Me.Label22.Text = "inch"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(249, 75)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(32, 21)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "um"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(249, 46)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 21)
        Me.Label24.TabIndex = 7
        Me.Label24.Text = "mm"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScaleValue_inch_U
        '
        Me.ScaleValue_inch_U.Location = New System.Drawing.Point(150, 105)
        Me.ScaleValue_inch_U.Name = "ScaleValue_inch_U"
        Me.ScaleValue_inch_U.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_inch_U.TabIndex = 6
        Me.ScaleValue_inch_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_um_U
        '
        Me.ScaleValue_um_U.Location = New System.Drawing.Point(149, 77)
        Me.ScaleValue_um_U.Name = "ScaleValue_um_U"
        Me.ScaleValue_um_U.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_um_U.TabIndex = 5
        Me.ScaleValue_um_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ScaleValue_mm_U
        '
        Me.ScaleValue_mm_U.Location = New System.Drawing.Point(150, 46)
        Me.ScaleValue_mm_U.Name = "ScaleValue_mm_U"
        Me.ScaleValue_mm_U.Size = New System.Drawing.Size(90, 19)
        Me.ScaleValue_mm_U.TabIndex = 4
        Me.ScaleValue_mm_U.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SlctScale_inch_U
        '
        Me.SlctScale_inch_U.Location = New System.Drawing.Point(18, 102)
        Me.SlctScale_inch_U.Name = "SlctScale_inch_U"
        Me.SlctScale_inch_U.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_inch_U.TabIndex = 3
        Me.SlctScale_inch_U.TabStop = True
        Me.SlctScale_inch_U.Text = "inch"
        Me.SlctScale_inch_U.UseVisualStyleBackColor = True
        '
        'SlctScale_um_U
        '
        Me.SlctScale_um_U.Location = New System.Drawing.Point(18, 74)
        Me.SlctScale_um_U.Name = "SlctScale_um_U"
        Me.SlctScale_um_U.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_um_U.TabIndex = 2
        Me.SlctScale_um_U.TabStop = True
        Me.SlctScale_um_U.Text = "um"
        Me.SlctScale_um_U.UseVisualStyleBackColor = True
        '
        'SlctScale_mm_U
        '
        Me.SlctScale_mm_U.Location = New System.Drawing.Point(18, 46)
        Me.SlctScale_mm_U.Name = "SlctScale_mm_U"
        Me.SlctScale_mm_U.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_mm_U.TabIndex = 1
        Me.SlctScale_mm_U.TabStop = True
        Me.SlctScale_mm_U.Text = "mm"
        Me.SlctScale_mm_U.UseVisualStyleBackColor = True
        '
        'SlctScale_Pulse_U
        '
        Me.SlctScale_Pulse_U.Location = New System.Drawing.Point(18, 18)
        Me.SlctScale_Pulse_U.Name = "SlctScale_Pulse_U"
        Me.SlctScale_Pulse_U.Size = New System.Drawing.Size(69, 22)
        Me.SlctScale_Pulse_U.TabIndex = 0
        Me.SlctScale_Pulse_U.TabStop = True
        Me.SlctScale_Pulse_U.Text = "Pulse"
        Me.SlctScale_Pulse_U.UseVisualStyleBackColor = True
        '
        'Lbl_ScaleSet_Disp
        '
        Me.Lbl_ScaleSet_Disp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_ScaleSet_Disp.Location = New System.Drawing.Point(11, 7)
        Me.Lbl_ScaleSet_Disp.Name = "Lbl_ScaleSet_Disp"
        Me.Lbl_ScaleSet_Disp.Size = New System.Drawing.Size(370, 21)
        Me.Lbl_ScaleSet_Disp.TabIndex = 14
        Me.Lbl_ScaleSet_Disp.Text = "Select a unit and set the amount of movement per pulse."
        Me.Lbl_ScaleSet_Disp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MR440AU_Scale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(649, 380)
        Me.Controls.Add(Me.Lbl_ScaleSet_Disp)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Cancel_Mng_Scale)
        Me.Controls.Add(Me.OK_Mng_Scale)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_Scale"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Scale"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SlctScale_um_X As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_mm_X As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_Pulse_X As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_inch_X As System.Windows.Forms.RadioButton
    Friend WithEvents ScaleValue_inch_X As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_um_X As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_mm_X As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OK_Mng_Scale As System.Windows.Forms.Button
    Friend WithEvents Cancel_Mng_Scale As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ScaleValue_inch_Y As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_um_Y As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_mm_Y As System.Windows.Forms.TextBox
    Friend WithEvents SlctScale_inch_Y As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_um_Y As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_mm_Y As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_Pulse_Y As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents ScaleValue_inch_Z As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_um_Z As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_mm_Z As System.Windows.Forms.TextBox
    Friend WithEvents SlctScale_inch_Z As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_um_Z As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_mm_Z As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_Pulse_Z As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents ScaleValue_inch_U As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_um_U As System.Windows.Forms.TextBox
    Friend WithEvents ScaleValue_mm_U As System.Windows.Forms.TextBox
    Friend WithEvents SlctScale_inch_U As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_um_U As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_mm_U As System.Windows.Forms.RadioButton
    Friend WithEvents SlctScale_Pulse_U As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_ScaleSet_Disp As System.Windows.Forms.Label
End Class
