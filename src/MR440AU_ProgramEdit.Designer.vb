Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports

Partial Public Class MR440AU_ProgramEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeletToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LineInsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InsertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.XToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DownLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DGV_Program = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Btn_Edit_Delete = New System.Windows.Forms.Button()
        Me.Btn_Edit_Check = New System.Windows.Forms.Button()
        Me.Btn_Edit_LineDel = New System.Windows.Forms.Button()
        Me.Btn_Edit_LineIns = New System.Windows.Forms.Button()
        Me.Btn_Edit_Undo = New System.Windows.Forms.Button()
        Me.Btn_Edit_Copy = New System.Windows.Forms.Button()
        Me.Btn_Edit_Cut = New System.Windows.Forms.Button()
        Me.Btn_Edit_Paste = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Chk_Disp_DataPulse = New System.Windows.Forms.CheckBox()
        Me.Dbg_Msg = New System.Windows.Forms.Label()
        Me.Btn_RecalDATA_PULSE = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DGV_Program, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.DownLoadToolStripMenuItem, Me.UpLoadToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(999, DGVCMTCOLUMNS_U)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, DGVCMDCOLUMNS_U)
        Me.FileToolStripMenuItem.Text = "File"
        Me.FileToolStripMenuItem.Visible = False
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(103, DGVSPDCOLUMNS_U)
        Me.OpenToolStripMenuItem.Text = "Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(103, DGVSPDCOLUMNS_U)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CutToolStripMenuItem, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.DeletToolStripMenuItem, Me.UndoToolStripMenuItem, Me.LineInsToolStripMenuItem, Me.ToolStripSeparator1, Me.ClearToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, DGVCMDCOLUMNS_U)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.CutToolStripMenuItem.Text = "Cut"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.PasteToolStripMenuItem.Text = "Paste"
        '
        'DeletToolStripMenuItem
        '
        Me.DeletToolStripMenuItem.Name = "DeletToolStripMenuItem"
        Me.DeletToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.DeletToolStripMenuItem.Text = "Delete"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Enabled = False
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.UndoToolStripMenuItem.Text = "Undo"
        Me.UndoToolStripMenuItem.Visible = False
        '
        'LineInsToolStripMenuItem
        '
        Me.LineInsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.LineInsToolStripMenuItem.Name = "LineInsToolStripMenuItem"
        Me.LineInsToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.LineInsToolStripMenuItem.Text = "Line"
        '
        'InsertToolStripMenuItem
        '
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.InsertToolStripMenuItem.Text = "Insert"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(104, 6)
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.XToolStripMenuItem, Me.YToolStripMenuItem, Me.ZToolStripMenuItem, Me.UToolStripMenuItem, Me.ALLToolStripMenuItem})
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(107, DGVSPDCOLUMNS_U)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'XToolStripMenuItem
        '
        Me.XToolStripMenuItem.Name = "XToolStripMenuItem"
        Me.XToolStripMenuItem.Size = New System.Drawing.Size(94, DGVSPDCOLUMNS_U)
        Me.XToolStripMenuItem.Text = "X"
        '
        'YToolStripMenuItem
        '
        Me.YToolStripMenuItem.Name = "YToolStripMenuItem"
        Me.YToolStripMenuItem.Size = New System.Drawing.Size(94, DGVSPDCOLUMNS_U)
        Me.YToolStripMenuItem.Text = "Y"
        '
        'ZToolStripMenuItem
        '
        Me.ZToolStripMenuItem.Name = "ZToolStripMenuItem"
        Me.ZToolStripMenuItem.Size = New System.Drawing.Size(94, DGVSPDCOLUMNS_U)
        Me.ZToolStripMenuItem.Text = "Z"
        '
        'UToolStripMenuItem
        '
        Me.UToolStripMenuItem.Name = "UToolStripMenuItem"
        Me.UToolStripMenuItem.Size = New System.Drawing.Size(94, DGVSPDCOLUMNS_U)
        Me.UToolStripMenuItem.Text = "U"
        '
        'ALLToolStripMenuItem
        '
        Me.ALLToolStripMenuItem.Name = "ALLToolStripMenuItem"
        Me.ALLToolStripMenuItem.Size = New System.Drawing.Size(94, DGVSPDCOLUMNS_U)
        Me.ALLToolStripMenuItem.Text = "ALL"
        '
        'DownLoadToolStripMenuItem
        '
        Me.DownLoadToolStripMenuItem.Name = "DownLoadToolStripMenuItem"
        Me.DownLoadToolStripMenuItem.Size = New System.Drawing.Size(76, DGVCMDCOLUMNS_U)
        Me.DownLoadToolStripMenuItem.Text = "DownLoad"
        '
        'UpLoadToolStripMenuItem
        '
        Me.UpLoadToolStripMenuItem.Name = "UpLoadToolStripMenuItem"
        Me.UpLoadToolStripMenuItem.Size = New System.Drawing.Size(60, DGVCMDCOLUMNS_U)
        Me.UpLoadToolStripMenuItem.Text = "UpLoad"
        '
        'DGV_Program
        '
        Me.DGV_Program.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGV_Program.Location = New System.Drawing.Point(DGVREG2Cells, 71)
        Me.DGV_Program.Name = "DGV_Program"
        Me.DGV_Program.RowTemplate.Height = DGVDATACOLUMNS_U
        Me.DGV_Program.Size = New System.Drawing.Size(976, 367)
        Me.DGV_Program.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_Delete)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_Check)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_LineDel)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_LineIns)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_Undo)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_Copy)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_Cut)
        Me.GroupBox1.Controls.Add(Me.Btn_Edit_Paste)
        Me.GroupBox1.Location = New System.Drawing.Point(27, 449)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(484, DGVDataWidth)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit"
        '
        'Btn_Edit_Delete
        '
        Me.Btn_Edit_Delete.Location = New System.Drawing.Point(189, DGVCMTCOLUMNS_Z)
        Me.Btn_Edit_Delete.Name = "Btn_Edit_Delete"
        Me.Btn_Edit_Delete.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_Delete.TabIndex = 7
        Me.Btn_Edit_Delete.Text = "Delete"
        Me.Btn_Edit_Delete.UseVisualStyleBackColor = True
        '
        'Btn_Edit_Check
        '
        Me.Btn_Edit_Check.Location = New System.Drawing.Point(390, DGVCMTCOLUMNS_Z)
        Me.Btn_Edit_Check.Name = "Btn_Edit_Check"
        Me.Btn_Edit_Check.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_Check.TabIndex = 6
        Me.Btn_Edit_Check.Text = "Check"
        Me.Btn_Edit_Check.UseVisualStyleBackColor = True
        '
        'Btn_Edit_LineDel
        '
        Me.Btn_Edit_LineDel.Location = New System.Drawing.Point(290, 59)
        Me.Btn_Edit_LineDel.Name = "Btn_Edit_LineDel"
        Me.Btn_Edit_LineDel.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_LineDel.TabIndex = 5
        Me.Btn_Edit_LineDel.Text = "Line-Del"
        Me.Btn_Edit_LineDel.UseVisualStyleBackColor = True
        '
        'Btn_Edit_LineIns
        '
        Me.Btn_Edit_LineIns.Location = New System.Drawing.Point(290, DGVCMTCOLUMNS_Z)
        Me.Btn_Edit_LineIns.Name = "Btn_Edit_LineIns"
        Me.Btn_Edit_LineIns.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_LineIns.TabIndex = 4
        Me.Btn_Edit_LineIns.Text = "Line-Ins"
        Me.Btn_Edit_LineIns.UseVisualStyleBackColor = True
        '
        'Btn_Edit_Undo
        '
        Me.Btn_Edit_Undo.Enabled = False
        Me.Btn_Edit_Undo.Location = New System.Drawing.Point(390, 59)
        Me.Btn_Edit_Undo.Name = "Btn_Edit_Undo"
        Me.Btn_Edit_Undo.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_Undo.TabIndex = 3
        Me.Btn_Edit_Undo.Text = "Undo"
        Me.Btn_Edit_Undo.UseVisualStyleBackColor = True
        Me.Btn_Edit_Undo.Visible = False
        '
        'Btn_Edit_Copy
        '
        Me.Btn_Edit_Copy.Location = New System.Drawing.Point(7, DGVCMTCOLUMNS_Z)
        Me.Btn_Edit_Copy.Name = "Btn_Edit_Copy"
        Me.Btn_Edit_Copy.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_Copy.TabIndex = 2
        Me.Btn_Edit_Copy.Text = "Copy"
        Me.Btn_Edit_Copy.UseVisualStyleBackColor = True
        '
        'Btn_Edit_Cut
        '
        Me.Btn_Edit_Cut.Location = New System.Drawing.Point(6, 59)
        Me.Btn_Edit_Cut.Name = "Btn_Edit_Cut"
        Me.Btn_Edit_Cut.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_Cut.TabIndex = 1
        Me.Btn_Edit_Cut.Text = "Cut"
        Me.Btn_Edit_Cut.UseVisualStyleBackColor = True
        '
        'Btn_Edit_Paste
        '
        Me.Btn_Edit_Paste.Location = New System.Drawing.Point(98, DGVCMTCOLUMNS_Z)
        Me.Btn_Edit_Paste.Name = "Btn_Edit_Paste"
        Me.Btn_Edit_Paste.Size = New System.Drawing.Size(77, 30)
        Me.Btn_Edit_Paste.TabIndex = 0
        Me.Btn_Edit_Paste.Text = "Paste"
        Me.Btn_Edit_Paste.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TextBox1)
        Me.GroupBox2.Controls.Add(Me.RadioButton4)
        Me.GroupBox2.Controls.Add(Me.RadioButton3)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(544, 461)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(205, 115)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Jump"
        Me.GroupBox2.Visible = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(113, 61)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(77, 30)
        Me.Button8.TabIndex = 6
        Me.Button8.Text = "Jump"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, DGVDPULSECOLUMNS_Y)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "REG"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(38, 68)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(55, DGVDPULSECOLUMNS_Z)
        Me.TextBox1.TabIndex = 4
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(129, 29)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(31, 16)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "U"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(93, 29)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(30, 16)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Z"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(57, 29)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(30, 16)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Y"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(DGVDATACOLUMNS_U, 29)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(30, 16)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "X"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Enabled = False
        Me.GroupBox3.Location = New System.Drawing.Point(277, 554)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(402, DGVDataWidth)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Search"
        Me.GroupBox3.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(174, 96)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(90, DGVDPULSECOLUMNS_Z)
        Me.TextBox3.TabIndex = DGVDPULSECOLUMNS_Y
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(DGVCMDCOLUMNS_U, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, DGVDPULSECOLUMNS_Y)
        Me.Label5.TabIndex = DGVCMTCOLUMNS_Y
        Me.Label5.Text = "Results Number of matches"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"CMD", "DATA", "SPD", "TIM", "COMMENT", "ALL"})
        Me.ComboBox2.Location = New System.Drawing.Point(179, DGVCMTCOLUMNS_U)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(85, DGVCMDCOLUMNS_U)
        Me.ComboBox2.TabIndex = DGVTIMCOLUMNS_Y
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"X", "Y", "Z", "U", "ALL"})
        Me.ComboBox1.Location = New System.Drawing.Point(49, DGVDPULSECOLUMNS_U)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(69, DGVCMDCOLUMNS_U)
        Me.ComboBox1.TabIndex = 9
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(312, 91)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(63, DGVCMTCOLUMNS_U)
        Me.Button11.TabIndex = 8
        Me.Button11.Text = "Next"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(312, 60)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(63, DGVCMTCOLUMNS_U)
        Me.Button10.TabIndex = 7
        Me.Button10.Text = "Before"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(298, DGVCMTCOLUMNS_Z)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(77, 30)
        Me.Button9.TabIndex = 6
        Me.Button9.Text = "Search"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(DGVDataWidth, 58)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(164, DGVDPULSECOLUMNS_Z)
        Me.TextBox2.TabIndex = 5
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(DGVCMDCOLUMNS_U, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, DGVDPULSECOLUMNS_Y)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Search String"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(140, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(DGVCMB_DDWidth, DGVDPULSECOLUMNS_Y)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Items"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(DGVCMDCOLUMNS_U, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(28, DGVDPULSECOLUMNS_Y)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Axis"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(882, 515)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(77, 30)
        Me.Button12.TabIndex = 5
        Me.Button12.Text = "Exit"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(32, 42)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(224, 16)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "View data when downloading to MR440"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'Chk_Disp_DataPulse
        '
        Me.Chk_Disp_DataPulse.AutoSize = True
        Me.Chk_Disp_DataPulse.Location = New System.Drawing.Point(307, 42)
        Me.Chk_Disp_DataPulse.Name = "Chk_Disp_DataPulse"
        Me.Chk_Disp_DataPulse.Size = New System.Drawing.Size(94, 16)
        Me.Chk_Disp_DataPulse.TabIndex = 7
        Me.Chk_Disp_DataPulse.Text = "DATA_PULSE"
        Me.Chk_Disp_DataPulse.UseVisualStyleBackColor = True
        Me.Chk_Disp_DataPulse.Visible = False
        '
        'Dbg_Msg
        '
        Me.Dbg_Msg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Dbg_Msg.Location = New System.Drawing.Point(34, 591)
        Me.Dbg_Msg.Name = "Dbg_Msg"
        Me.Dbg_Msg.Size = New System.Drawing.Size(321, DGVCMDCOLUMNS_U)
        Me.Dbg_Msg.TabIndex = 8
        Me.Dbg_Msg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Dbg_Msg.Visible = False
        '
        'Btn_RecalDATA_PULSE
        '
        Me.Btn_RecalDATA_PULSE.Location = New System.Drawing.Point(417, 38)
        Me.Btn_RecalDATA_PULSE.Name = "Btn_RecalDATA_PULSE"
        Me.Btn_RecalDATA_PULSE.Size = New System.Drawing.Size(63, DGVDPULSECOLUMNS_Z)
        Me.Btn_RecalDATA_PULSE.TabIndex = 9
        Me.Btn_RecalDATA_PULSE.Text = "Cal"
        Me.Btn_RecalDATA_PULSE.UseVisualStyleBackColor = True
        Me.Btn_RecalDATA_PULSE.Visible = False
        '
        'MR440AU_ProgramEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(999, 567)
        Me.Controls.Add(Me.Btn_RecalDATA_PULSE)
        Me.Controls.Add(Me.Dbg_Msg)
        Me.Controls.Add(Me.Chk_Disp_DataPulse)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button12)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGV_Program)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MR440AU_ProgramEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Program Edit"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DGV_Program, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
