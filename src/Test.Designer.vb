<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Test
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Test))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Select_SW = New System.Windows.Forms.Label()
        Me.Select_COM = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.X_CLEAR_SW = New System.Windows.Forms.Button()
        Me.XP_SW = New System.Windows.Forms.Button()
        Me.X_STOP_SW = New System.Windows.Forms.Button()
        Me.XM_SW = New System.Windows.Forms.Button()
        Me.Text5 = New System.Windows.Forms.TextBox()
        Me.Text1 = New System.Windows.Forms.TextBox()
        Me.scale0 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Read_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Button3 = New System.Windows.Forms.Button()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "制御するMR440AU"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(148, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 22)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "SW番号"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(345, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 22)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "COM番号"
        '
        'Select_SW
        '
        Me.Select_SW.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Select_SW.Location = New System.Drawing.Point(222, 38)
        Me.Select_SW.Name = "Select_SW"
        Me.Select_SW.Size = New System.Drawing.Size(97, 23)
        Me.Select_SW.TabIndex = 3
        '
        'Select_COM
        '
        Me.Select_COM.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Select_COM.Location = New System.Drawing.Point(410, 37)
        Me.Select_COM.Name = "Select_COM"
        Me.Select_COM.Size = New System.Drawing.Size(97, 23)
        Me.Select_COM.TabIndex = 4
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(539, 285)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(71, 38)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "End"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(539, 26)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(71, 38)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "選択"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'X_CLEAR_SW
        '
        Me.X_CLEAR_SW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.X_CLEAR_SW.Cursor = System.Windows.Forms.Cursors.Default
        Me.X_CLEAR_SW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.X_CLEAR_SW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.X_CLEAR_SW.Location = New System.Drawing.Point(47, 104)
        Me.X_CLEAR_SW.Name = "X_CLEAR_SW"
        Me.X_CLEAR_SW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.X_CLEAR_SW.Size = New System.Drawing.Size(25, 25)
        Me.X_CLEAR_SW.TabIndex = 165
        Me.X_CLEAR_SW.Text = "C"
        Me.X_CLEAR_SW.UseVisualStyleBackColor = False
        '
        'XP_SW
        '
        Me.XP_SW.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.XP_SW.Cursor = System.Windows.Forms.Cursors.Default
        Me.XP_SW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XP_SW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XP_SW.Location = New System.Drawing.Point(210, 181)
        Me.XP_SW.Name = "XP_SW"
        Me.XP_SW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XP_SW.Size = New System.Drawing.Size(25, 25)
        Me.XP_SW.TabIndex = 169
        Me.XP_SW.Text = "+"
        Me.XP_SW.UseVisualStyleBackColor = False
        '
        'X_STOP_SW
        '
        Me.X_STOP_SW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.X_STOP_SW.Cursor = System.Windows.Forms.Cursors.Default
        Me.X_STOP_SW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.X_STOP_SW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.X_STOP_SW.Image = CType(resources.GetObject("X_STOP_SW.Image"), System.Drawing.Image)
        Me.X_STOP_SW.Location = New System.Drawing.Point(246, 180)
        Me.X_STOP_SW.Name = "X_STOP_SW"
        Me.X_STOP_SW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.X_STOP_SW.Size = New System.Drawing.Size(25, 25)
        Me.X_STOP_SW.TabIndex = 168
        Me.X_STOP_SW.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.X_STOP_SW.UseVisualStyleBackColor = False
        '
        'XM_SW
        '
        Me.XM_SW.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.XM_SW.Cursor = System.Windows.Forms.Cursors.Default
        Me.XM_SW.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.XM_SW.ForeColor = System.Drawing.SystemColors.ControlText
        Me.XM_SW.Location = New System.Drawing.Point(179, 181)
        Me.XM_SW.Name = "XM_SW"
        Me.XM_SW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XM_SW.Size = New System.Drawing.Size(25, 25)
        Me.XM_SW.TabIndex = 167
        Me.XM_SW.Text = "-"
        Me.XM_SW.UseVisualStyleBackColor = False
        '
        'Text5
        '
        Me.Text5.AcceptsReturn = True
        Me.Text5.BackColor = System.Drawing.SystemColors.Window
        Me.Text5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text5.Location = New System.Drawing.Point(231, 104)
        Me.Text5.MaxLength = 0
        Me.Text5.Name = "Text5"
        Me.Text5.ReadOnly = True
        Me.Text5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text5.Size = New System.Drawing.Size(49, 22)
        Me.Text5.TabIndex = 166
        Me.Text5.TabStop = False
        Me.Text5.Text = "Text5"
        Me.Text5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Text1
        '
        Me.Text1.AcceptsReturn = True
        Me.Text1.BackColor = System.Drawing.SystemColors.Window
        Me.Text1.CausesValidation = False
        Me.Text1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Text1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Text1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Text1.HideSelection = False
        Me.Text1.Location = New System.Drawing.Point(79, 104)
        Me.Text1.MaxLength = 0
        Me.Text1.Name = "Text1"
        Me.Text1.ReadOnly = True
        Me.Text1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text1.Size = New System.Drawing.Size(105, 22)
        Me.Text1.TabIndex = 164
        Me.Text1.TabStop = False
        Me.Text1.Text = "Text1"
        Me.Text1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'scale0
        '
        Me.scale0.BackColor = System.Drawing.SystemColors.Control
        Me.scale0.Cursor = System.Windows.Forms.Cursors.Default
        Me.scale0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.scale0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.scale0.Location = New System.Drawing.Point(191, 112)
        Me.scale0.Name = "scale0"
        Me.scale0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.scale0.Size = New System.Drawing.Size(33, 17)
        Me.scale0.TabIndex = 173
        Me.scale0.Text = "Pulse"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.Control
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(239, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(36, 12)
        Me.Label14.TabIndex = 172
        Me.Label14.Text = "Speed"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.SystemColors.Control
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(111, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(46, 12)
        Me.Label13.TabIndex = 171
        Me.Label13.Text = "Position"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(23, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(25, 24)
        Me.Label4.TabIndex = 170
        Me.Label4.Text = "X"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(124, 166)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 175
        Me.Label5.Text = "軸選択"
        '
        'CheckBox1
        '
        Me.CheckBox1.Appearance = System.Windows.Forms.Appearance.Button
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox1.Location = New System.Drawing.Point(134, 181)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(26, 25)
        Me.CheckBox1.TabIndex = 176
        Me.CheckBox1.Text = "X"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(177, 166)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(53, 12)
        Me.Label6.TabIndex = 177
        Me.Label6.Text = "移動方向"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(239, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 178
        Me.Label7.Text = "停止"
        '
        'Read_Timer
        '
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(210, 228)
        Me.Button3.Name = "Button3"
        Me.Button3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 179
        Me.Button3.Text = "+"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(321, 109)
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(75, 19)
        Me.NumericUpDown1.TabIndex = 180
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Location = New System.Drawing.Point(31, 266)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(148, 56)
        Me.TextBox1.TabIndex = 181
        Me.TextBox1.Text = "1,2,3,4,5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "100,123" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "200" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "234" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "333"
        '
        'Test
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(654, 347)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.X_CLEAR_SW)
        Me.Controls.Add(Me.XP_SW)
        Me.Controls.Add(Me.X_STOP_SW)
        Me.Controls.Add(Me.XM_SW)
        Me.Controls.Add(Me.Text5)
        Me.Controls.Add(Me.Text1)
        Me.Controls.Add(Me.scale0)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Select_COM)
        Me.Controls.Add(Me.Select_SW)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Test"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "テスト　メイン画面"
        Me.WindowState = System.Windows.Forms.FormWindowState.Minimized
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Select_SW As System.Windows.Forms.Label
    Friend WithEvents Select_COM As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents X_CLEAR_SW As System.Windows.Forms.Button
    Public WithEvents XP_SW As System.Windows.Forms.Button
    Public WithEvents X_STOP_SW As System.Windows.Forms.Button
    Public WithEvents XM_SW As System.Windows.Forms.Button
    Public WithEvents Text5 As System.Windows.Forms.TextBox
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents scale0 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Read_Timer As System.Windows.Forms.Timer
    Public WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
