<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_IOTitleEdit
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
        Me.OK_IOEdit = New System.Windows.Forms.Button()
        Me.Cancel_IOEdit = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Disp_IOEdit_Now = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Edit_IOEdit_New = New System.Windows.Forms.TextBox()
        Me.Lbl_IOTitleEdit_Disp = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_IOEdit
        '
        Me.OK_IOEdit.Location = New System.Drawing.Point(46, 113)
        Me.OK_IOEdit.Name = "OK_IOEdit"
        Me.OK_IOEdit.Size = New System.Drawing.Size(108, 29)
        Me.OK_IOEdit.TabIndex = 0
        Me.OK_IOEdit.Text = "OK"
        Me.OK_IOEdit.UseVisualStyleBackColor = True
        '
        'Cancel_IOEdit
        '
        Me.Cancel_IOEdit.Location = New System.Drawing.Point(223, 113)
        Me.Cancel_IOEdit.Name = "Cancel_IOEdit"
        Me.Cancel_IOEdit.Size = New System.Drawing.Size(108, 29)
        Me.Cancel_IOEdit.TabIndex = 1
        Me.Cancel_IOEdit.Text = "Cancel"
        Me.Cancel_IOEdit.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Disp_IOEdit_Now)
        Me.GroupBox1.Location = New System.Drawing.Point(22, 38)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(162, 60)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Now"
        '
        'Disp_IOEdit_Now
        '
        Me.Disp_IOEdit_Now.Location = New System.Drawing.Point(24, 19)
        Me.Disp_IOEdit_Now.Name = "Disp_IOEdit_Now"
        Me.Disp_IOEdit_Now.Size = New System.Drawing.Size(117, 25)
        Me.Disp_IOEdit_Now.TabIndex = 0
        Me.Disp_IOEdit_Now.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Edit_IOEdit_New)
        Me.GroupBox2.Location = New System.Drawing.Point(201, 38)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(162, 60)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "New"
        '
        'Edit_IOEdit_New
        '
        Me.Edit_IOEdit_New.Location = New System.Drawing.Point(22, 24)
        Me.Edit_IOEdit_New.Name = "Edit_IOEdit_New"
        Me.Edit_IOEdit_New.Size = New System.Drawing.Size(117, 19)
        Me.Edit_IOEdit_New.TabIndex = 0
        '
        'Lbl_IOTitleEdit_Disp
        '
        Me.Lbl_IOTitleEdit_Disp.AutoSize = True
        Me.Lbl_IOTitleEdit_Disp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_IOTitleEdit_Disp.Location = New System.Drawing.Point(27, 8)
        Me.Lbl_IOTitleEdit_Disp.Name = "Lbl_IOTitleEdit_Disp"
        Me.Lbl_IOTitleEdit_Disp.Size = New System.Drawing.Size(157, 12)
        Me.Lbl_IOTitleEdit_Disp.TabIndex = 4
        Me.Lbl_IOTitleEdit_Disp.Text = "Enter a new signal name."
        '
        'MR440AU_IOTitleEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(386, 154)
        Me.Controls.Add(Me.Lbl_IOTitleEdit_Disp)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cancel_IOEdit)
        Me.Controls.Add(Me.OK_IOEdit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_IOTitleEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU I/O Title Edit"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OK_IOEdit As Button
    Friend WithEvents Cancel_IOEdit As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Disp_IOEdit_Now As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Edit_IOEdit_New As TextBox
    Friend WithEvents Lbl_IOTitleEdit_Disp As Label
End Class
