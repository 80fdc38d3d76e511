<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_ABSQuestion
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
        Me.Qestion_ABSSet_Disp = New System.Windows.Forms.Label()
        Me.Slct_ABSSet_Yes = New System.Windows.Forms.Button()
        Me.Slct_ABSSet_No = New System.Windows.Forms.Button()
        Me.Chk_ABSSet_NextDisp = New System.Windows.Forms.CheckBox()
        Me.Qestion_ABSSet_Disp2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Qestion_ABSSet_Disp
        '
        Me.Qestion_ABSSet_Disp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Qestion_ABSSet_Disp.Location = New System.Drawing.Point(27, 28)
        Me.Qestion_ABSSet_Disp.Name = "Qestion_ABSSet_Disp"
        Me.Qestion_ABSSet_Disp.Size = New System.Drawing.Size(217, 25)
        Me.Qestion_ABSSet_Disp.TabIndex = 0
        Me.Qestion_ABSSet_Disp.Text = "Set ABS command to the specified REG. "
        Me.Qestion_ABSSet_Disp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Slct_ABSSet_Yes
        '
        Me.Slct_ABSSet_Yes.Location = New System.Drawing.Point(38, 73)
        Me.Slct_ABSSet_Yes.Name = "Slct_ABSSet_Yes"
        Me.Slct_ABSSet_Yes.Size = New System.Drawing.Size(141, 27)
        Me.Slct_ABSSet_Yes.TabIndex = 1
        Me.Slct_ABSSet_Yes.Text = "Yes"
        Me.Slct_ABSSet_Yes.UseVisualStyleBackColor = True
        '
        'Slct_ABSSet_No
        '
        Me.Slct_ABSSet_No.Location = New System.Drawing.Point(221, 73)
        Me.Slct_ABSSet_No.Name = "Slct_ABSSet_No"
        Me.Slct_ABSSet_No.Size = New System.Drawing.Size(141, 27)
        Me.Slct_ABSSet_No.TabIndex = 2
        Me.Slct_ABSSet_No.Text = "No"
        Me.Slct_ABSSet_No.UseVisualStyleBackColor = True
        '
        'Chk_ABSSet_NextDisp
        '
        Me.Chk_ABSSet_NextDisp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_ABSSet_NextDisp.Location = New System.Drawing.Point(51, 121)
        Me.Chk_ABSSet_NextDisp.Name = "Chk_ABSSet_NextDisp"
        Me.Chk_ABSSet_NextDisp.Size = New System.Drawing.Size(321, 23)
        Me.Chk_ABSSet_NextDisp.TabIndex = 3
        Me.Chk_ABSSet_NextDisp.Text = "Not appear this confirmation since next time."
        Me.Chk_ABSSet_NextDisp.UseVisualStyleBackColor = True
        '
        'Qestion_ABSSet_Disp2
        '
        Me.Qestion_ABSSet_Disp2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Qestion_ABSSet_Disp2.Location = New System.Drawing.Point(245, 28)
        Me.Qestion_ABSSet_Disp2.Name = "Qestion_ABSSet_Disp2"
        Me.Qestion_ABSSet_Disp2.Size = New System.Drawing.Size(103, 25)
        Me.Qestion_ABSSet_Disp2.TabIndex = 4
        Me.Qestion_ABSSet_Disp2.Text = "Are you sure?"
        Me.Qestion_ABSSet_Disp2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MR440AU_ABSQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 164)
        Me.Controls.Add(Me.Qestion_ABSSet_Disp2)
        Me.Controls.Add(Me.Chk_ABSSet_NextDisp)
        Me.Controls.Add(Me.Slct_ABSSet_No)
        Me.Controls.Add(Me.Slct_ABSSet_Yes)
        Me.Controls.Add(Me.Qestion_ABSSet_Disp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_ABSQuestion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU ABS Set Question"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Qestion_ABSSet_Disp As Label
    Friend WithEvents Slct_ABSSet_Yes As Button
    Friend WithEvents Slct_ABSSet_No As Button
    Friend WithEvents Chk_ABSSet_NextDisp As CheckBox
    Friend WithEvents Qestion_ABSSet_Disp2 As Label
End Class
