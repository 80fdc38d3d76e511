<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_Select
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MR440AU_Select))
        Me.Lbl_MR440AU_Slct = New System.Windows.Forms.Label()
        Me.Slct_MR440AU_List = New System.Windows.Forms.ComboBox()
        Me.ReLoad_Connect = New System.Windows.Forms.Button()
        Me.Slct_ComSpeed_List = New System.Windows.Forms.ComboBox()
        Me.Lbl_ComSpeed_Slct = New System.Windows.Forms.Label()
        Me.Ret_Slct_OK = New System.Windows.Forms.Button()
        Me.Ret_Slct_Cancel = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Mode_Disp = New System.Windows.Forms.Label()
        Me.Dbg_ListBox = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'Lbl_MR440AU_Slct
        '
        Me.Lbl_MR440AU_Slct.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_MR440AU_Slct.Location = New System.Drawing.Point(20, 97)
        Me.Lbl_MR440AU_Slct.Name = "Lbl_MR440AU_Slct"
        Me.Lbl_MR440AU_Slct.Size = New System.Drawing.Size(351, 30)
        Me.Lbl_MR440AU_Slct.TabIndex = 0
        Me.Lbl_MR440AU_Slct.Text = "Select the MR440AU to operate from the list"
        Me.Lbl_MR440AU_Slct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Slct_MR440AU_List
        '
        Me.Slct_MR440AU_List.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Slct_MR440AU_List.FormattingEnabled = True
        Me.Slct_MR440AU_List.Location = New System.Drawing.Point(23, 130)
        Me.Slct_MR440AU_List.Name = "Slct_MR440AU_List"
        Me.Slct_MR440AU_List.Size = New System.Drawing.Size(333, 20)
        Me.Slct_MR440AU_List.TabIndex = 1
        '
        'ReLoad_Connect
        '
        Me.ReLoad_Connect.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ReLoad_Connect.Location = New System.Drawing.Point(362, 128)
        Me.ReLoad_Connect.Name = "ReLoad_Connect"
        Me.ReLoad_Connect.Size = New System.Drawing.Size(62, 23)
        Me.ReLoad_Connect.TabIndex = 2
        Me.ReLoad_Connect.Text = "ReLoad"
        Me.ReLoad_Connect.UseVisualStyleBackColor = True
        '
        'Slct_ComSpeed_List
        '
        Me.Slct_ComSpeed_List.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Slct_ComSpeed_List.FormattingEnabled = True
        Me.Slct_ComSpeed_List.Location = New System.Drawing.Point(23, 213)
        Me.Slct_ComSpeed_List.Name = "Slct_ComSpeed_List"
        Me.Slct_ComSpeed_List.Size = New System.Drawing.Size(130, 20)
        Me.Slct_ComSpeed_List.TabIndex = 3
        '
        'Lbl_ComSpeed_Slct
        '
        Me.Lbl_ComSpeed_Slct.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lbl_ComSpeed_Slct.Location = New System.Drawing.Point(20, 180)
        Me.Lbl_ComSpeed_Slct.Name = "Lbl_ComSpeed_Slct"
        Me.Lbl_ComSpeed_Slct.Size = New System.Drawing.Size(351, 30)
        Me.Lbl_ComSpeed_Slct.TabIndex = 4
        Me.Lbl_ComSpeed_Slct.Text = "Select the Speed from the list"
        Me.Lbl_ComSpeed_Slct.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Ret_Slct_OK
        '
        Me.Ret_Slct_OK.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Ret_Slct_OK.Location = New System.Drawing.Point(200, 223)
        Me.Ret_Slct_OK.Name = "Ret_Slct_OK"
        Me.Ret_Slct_OK.Size = New System.Drawing.Size(110, 35)
        Me.Ret_Slct_OK.TabIndex = 5
        Me.Ret_Slct_OK.Text = "OK"
        Me.Ret_Slct_OK.UseVisualStyleBackColor = True
        '
        'Ret_Slct_Cancel
        '
        Me.Ret_Slct_Cancel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Ret_Slct_Cancel.Location = New System.Drawing.Point(316, 223)
        Me.Ret_Slct_Cancel.Name = "Ret_Slct_Cancel"
        Me.Ret_Slct_Cancel.Size = New System.Drawing.Size(110, 35)
        Me.Ret_Slct_Cancel.TabIndex = 6
        Me.Ret_Slct_Cancel.Text = "Cancel"
        Me.Ret_Slct_Cancel.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 26.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(27, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(262, 48)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "MR440AU"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label4.Location = New System.Drawing.Point(131, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(262, 32)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "4 axis Motion Controller"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Mode_Disp
        '
        Me.Mode_Disp.Enabled = False
        Me.Mode_Disp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Mode_Disp.Location = New System.Drawing.Point(23, 158)
        Me.Mode_Disp.Name = "Mode_Disp"
        Me.Mode_Disp.Size = New System.Drawing.Size(228, 19)
        Me.Mode_Disp.TabIndex = 9
        Me.Mode_Disp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Dbg_ListBox
        '
        Me.Dbg_ListBox.FormattingEnabled = True
        Me.Dbg_ListBox.ItemHeight = 12
        Me.Dbg_ListBox.Location = New System.Drawing.Point(35, 264)
        Me.Dbg_ListBox.Name = "Dbg_ListBox"
        Me.Dbg_ListBox.Size = New System.Drawing.Size(389, 40)
        Me.Dbg_ListBox.TabIndex = 10
        Me.Dbg_ListBox.Visible = False
        '
        'MR440AU_Select
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(442, 276)
        Me.Controls.Add(Me.Dbg_ListBox)
        Me.Controls.Add(Me.Mode_Disp)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Ret_Slct_Cancel)
        Me.Controls.Add(Me.Ret_Slct_OK)
        Me.Controls.Add(Me.Lbl_ComSpeed_Slct)
        Me.Controls.Add(Me.Slct_ComSpeed_List)
        Me.Controls.Add(Me.ReLoad_Connect)
        Me.Controls.Add(Me.Slct_MR440AU_List)
        Me.Controls.Add(Me.Lbl_MR440AU_Slct)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "MR440AU_Select"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Select"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Lbl_MR440AU_Slct As System.Windows.Forms.Label
    Friend WithEvents Slct_MR440AU_List As System.Windows.Forms.ComboBox
    Friend WithEvents ReLoad_Connect As System.Windows.Forms.Button
    Friend WithEvents Slct_ComSpeed_List As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_ComSpeed_Slct As System.Windows.Forms.Label
    Friend WithEvents Ret_Slct_OK As System.Windows.Forms.Button
    Friend WithEvents Ret_Slct_Cancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Mode_Disp As System.Windows.Forms.Label
    Friend WithEvents Dbg_ListBox As System.Windows.Forms.ListBox
End Class
