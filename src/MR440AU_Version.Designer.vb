<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_Version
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
        Me.Slct_Version_OK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.App_Ver = New System.Windows.Forms.Label()
        Me.Firm_Ver = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.NoActive_Lbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Slct_Version_OK
        '
        Me.Slct_Version_OK.Location = New System.Drawing.Point(206, 148)
        Me.Slct_Version_OK.Name = "Slct_Version_OK"
        Me.Slct_Version_OK.Size = New System.Drawing.Size(97, 31)
        Me.Slct_Version_OK.TabIndex = 0
        Me.Slct_Version_OK.Text = "OK"
        Me.Slct_Version_OK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(37, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 23)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "App "
        '
        'App_Ver
        '
        Me.App_Ver.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.App_Ver.Location = New System.Drawing.Point(100, 114)
        Me.App_Ver.Name = "App_Ver"
        Me.App_Ver.Size = New System.Drawing.Size(205, 25)
        Me.App_Ver.TabIndex = 13
        Me.App_Ver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Firm_Ver
        '
        Me.Firm_Ver.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Firm_Ver.Location = New System.Drawing.Point(100, 50)
        Me.Firm_Ver.Name = "Firm_Ver"
        Me.Firm_Ver.Size = New System.Drawing.Size(205, 25)
        Me.Firm_Ver.TabIndex = 15
        Me.Firm_Ver.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(37, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 23)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Firm "
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(12, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(256, 35)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "MR440AU  Version"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCopyright
        '
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.BackColor = System.Drawing.SystemColors.Control
        Me.lblCopyright.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCopyright.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCopyright.Location = New System.Drawing.Point(10, 157)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCopyright.Size = New System.Drawing.Size(162, 12)
        Me.lblCopyright.TabIndex = 17
        Me.lblCopyright.Text = "(C)2024 Sample Instruments Co."
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.DimGray
        Me.TextBox2.Location = New System.Drawing.Point(35, 104)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(233, 1)
        Me.TextBox2.TabIndex = 18
        '
        'NoActive_Lbl
        '
        Me.NoActive_Lbl.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.NoActive_Lbl.Location = New System.Drawing.Point(100, 77)
        Me.NoActive_Lbl.Name = "NoActive_Lbl"
        Me.NoActive_Lbl.Size = New System.Drawing.Size(159, 25)
        Me.NoActive_Lbl.TabIndex = 19
        '
        'MR440AU_Version
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 195)
        Me.Controls.Add(Me.NoActive_Lbl)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.lblCopyright)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Firm_Ver)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.App_Ver)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Slct_Version_OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_Version"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Version"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Slct_Version_OK As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents App_Ver As Label
    Friend WithEvents Firm_Ver As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Public WithEvents lblCopyright As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents NoActive_Lbl As Label
End Class
