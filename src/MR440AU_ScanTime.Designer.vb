<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_ScanTime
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
        Me.OK_Mng_Scale = New System.Windows.Forms.Button()
        Me.Cancel_Mng_Scale = New System.Windows.Forms.Button()
        Me.Value_ScanTime = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OK_Mng_Scale
        '
        Me.OK_Mng_Scale.Location = New System.Drawing.Point(34, 88)
        Me.OK_Mng_Scale.Name = "OK_Mng_Scale"
        Me.OK_Mng_Scale.Size = New System.Drawing.Size(89, 23)
        Me.OK_Mng_Scale.TabIndex = 0
        Me.OK_Mng_Scale.Text = "OK"
        Me.OK_Mng_Scale.UseVisualStyleBackColor = True
        '
        'Cancel_Mng_Scale
        '
        Me.Cancel_Mng_Scale.Location = New System.Drawing.Point(169, 88)
        Me.Cancel_Mng_Scale.Name = "Cancel_Mng_Scale"
        Me.Cancel_Mng_Scale.Size = New System.Drawing.Size(89, 23)
        Me.Cancel_Mng_Scale.TabIndex = 1
        Me.Cancel_Mng_Scale.Text = "Cancel"
        Me.Cancel_Mng_Scale.UseVisualStyleBackColor = True
        '
        'Value_ScanTime
        '
        Me.Value_ScanTime.Location = New System.Drawing.Point(77, 47)
        Me.Value_ScanTime.Name = "Value_ScanTime"
        Me.Value_ScanTime.Size = New System.Drawing.Size(107, 19)
        Me.Value_ScanTime.TabIndex = 2
        Me.Value_ScanTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(51, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(227, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Monitoring Period (msec)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(190, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 19)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "msec"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MR440AU_ScanTime
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(287, 124)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Value_ScanTime)
        Me.Controls.Add(Me.Cancel_Mng_Scale)
        Me.Controls.Add(Me.OK_Mng_Scale)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_ScanTime"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU ScanTime"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OK_Mng_Scale As Button
    Friend WithEvents Cancel_Mng_Scale As Button
    Friend WithEvents Value_ScanTime As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
