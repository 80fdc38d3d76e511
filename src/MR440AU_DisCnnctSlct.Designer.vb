<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_DisCnnctSlct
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
        Me.Rdo_Mode_2000 = New System.Windows.Forms.RadioButton()
        Me.Rdo_Mode_4000 = New System.Windows.Forms.RadioButton()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Rdo_Mode_2000
        '
        Me.Rdo_Mode_2000.AutoSize = True
        Me.Rdo_Mode_2000.Location = New System.Drawing.Point(37, 29)
        Me.Rdo_Mode_2000.Name = "Rdo_Mode_2000"
        Me.Rdo_Mode_2000.Size = New System.Drawing.Size(207, 16)
        Me.Rdo_Mode_2000.TabIndex = 0
        Me.Rdo_Mode_2000.TabStop = True
        Me.Rdo_Mode_2000.Text = "MR440AU(User program 2000 lines)"
        Me.Rdo_Mode_2000.UseVisualStyleBackColor = True
        '
        'Rdo_Mode_4000
        '
        Me.Rdo_Mode_4000.AutoSize = True
        Me.Rdo_Mode_4000.Location = New System.Drawing.Point(37, 63)
        Me.Rdo_Mode_4000.Name = "Rdo_Mode_4000"
        Me.Rdo_Mode_4000.Size = New System.Drawing.Size(221, 16)
        Me.Rdo_Mode_4000.TabIndex = 1
        Me.Rdo_Mode_4000.TabStop = True
        Me.Rdo_Mode_4000.Text = "MR440AU-D(User program 4000 lines)"
        Me.Rdo_Mode_4000.UseVisualStyleBackColor = True
        '
        'Btn_OK
        '
        Me.Btn_OK.Location = New System.Drawing.Point(81, 103)
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Size = New System.Drawing.Size(109, 29)
        Me.Btn_OK.TabIndex = 2
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.UseVisualStyleBackColor = True
        '
        'MR440AU_DisCnnctSlct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 142)
        Me.Controls.Add(Me.Btn_OK)
        Me.Controls.Add(Me.Rdo_Mode_4000)
        Me.Controls.Add(Me.Rdo_Mode_2000)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_DisCnnctSlct"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU DisConnect Mode Select"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Rdo_Mode_2000 As System.Windows.Forms.RadioButton
    Friend WithEvents Rdo_Mode_4000 As System.Windows.Forms.RadioButton
    Friend WithEvents Btn_OK As System.Windows.Forms.Button
End Class
