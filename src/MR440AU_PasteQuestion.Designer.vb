<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_PasteQuestion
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Chk_PasteQ_NextDisp = New System.Windows.Forms.CheckBox()
        Me.Slct_PasteQ_No = New System.Windows.Forms.Button()
        Me.Slct_PasteQ_Yes = New System.Windows.Forms.Button()
        Me.Qestion_ABSSet_Disp = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Chk_PasteQ_NextDisp
        '
        Me.Chk_PasteQ_NextDisp.Location = New System.Drawing.Point(51, 119)
        Me.Chk_PasteQ_NextDisp.Name = "Chk_PasteQ_NextDisp"
        Me.Chk_PasteQ_NextDisp.Size = New System.Drawing.Size(276, 23)
        Me.Chk_PasteQ_NextDisp.TabIndex = 7
        Me.Chk_PasteQ_NextDisp.Text = "Not appear this confirmation since next time."
        Me.Chk_PasteQ_NextDisp.UseVisualStyleBackColor = True
        '
        'Slct_PasteQ_No
        '
        Me.Slct_PasteQ_No.Location = New System.Drawing.Point(214, 71)
        Me.Slct_PasteQ_No.Name = "Slct_PasteQ_No"
        Me.Slct_PasteQ_No.Size = New System.Drawing.Size(141, 27)
        Me.Slct_PasteQ_No.TabIndex = 6
        Me.Slct_PasteQ_No.Text = "No"
        Me.Slct_PasteQ_No.UseVisualStyleBackColor = True
        '
        'Slct_PasteQ_Yes
        '
        Me.Slct_PasteQ_Yes.Location = New System.Drawing.Point(31, 71)
        Me.Slct_PasteQ_Yes.Name = "Slct_PasteQ_Yes"
        Me.Slct_PasteQ_Yes.Size = New System.Drawing.Size(141, 27)
        Me.Slct_PasteQ_Yes.TabIndex = 5
        Me.Slct_PasteQ_Yes.Text = "Yes"
        Me.Slct_PasteQ_Yes.UseVisualStyleBackColor = True
        '
        'Qestion_ABSSet_Disp
        '
        Me.Qestion_ABSSet_Disp.Location = New System.Drawing.Point(27, 18)
        Me.Qestion_ABSSet_Disp.Name = "Qestion_ABSSet_Disp"
        Me.Qestion_ABSSet_Disp.Size = New System.Drawing.Size(340, 28)
        Me.Qestion_ABSSet_Disp.TabIndex = 4
        Me.Qestion_ABSSet_Disp.Text = "The data exists at the location to paste. Are you sure?"
        Me.Qestion_ABSSet_Disp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MR440AU_PasteQuestion
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(395, 161)
        Me.Controls.Add(Me.Chk_PasteQ_NextDisp)
        Me.Controls.Add(Me.Slct_PasteQ_No)
        Me.Controls.Add(Me.Slct_PasteQ_Yes)
        Me.Controls.Add(Me.Qestion_ABSSet_Disp)
        Me.Name = "MR440AU_PasteQuestion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Paste Question"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Chk_PasteQ_NextDisp As System.Windows.Forms.CheckBox
    Friend WithEvents Slct_PasteQ_No As System.Windows.Forms.Button
    Friend WithEvents Slct_PasteQ_Yes As System.Windows.Forms.Button
    Friend WithEvents Qestion_ABSSet_Disp As System.Windows.Forms.Label
End Class
