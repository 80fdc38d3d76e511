<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_DULoadMng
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
        Me.BackgroundWorker_PrgDULoad = New System.ComponentModel.BackgroundWorker()
        Me.ProgressBar_PrgDULoad = New System.Windows.Forms.ProgressBar()
        Me.DULoad_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ReStart_DULoadMng = New System.Windows.Forms.Button()
        Me.Stop_DULoadMng = New System.Windows.Forms.Button()
        Me.Cancel_DULoadMng = New System.Windows.Forms.Button()
        Me.Disp_TransState = New System.Windows.Forms.Label()
        Me.Dbg_Label = New System.Windows.Forms.Label()
        Me.CmdSendMng_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'BackgroundWorker_PrgDULoad
        '
        Me.BackgroundWorker_PrgDULoad.WorkerSupportsCancellation = True
        '
        'ProgressBar_PrgDULoad
        '
        Me.ProgressBar_PrgDULoad.Location = New System.Drawing.Point(43, 89)
        Me.ProgressBar_PrgDULoad.Name = "ProgressBar_PrgDULoad"
        Me.ProgressBar_PrgDULoad.Size = New System.Drawing.Size(352, 15)
        Me.ProgressBar_PrgDULoad.TabIndex = 0
        '
        'DULoad_Timer
        '
        Me.DULoad_Timer.Interval = 500
        '
        'ReStart_DULoadMng
        '
        Me.ReStart_DULoadMng.Location = New System.Drawing.Point(38, 127)
        Me.ReStart_DULoadMng.Name = "ReStart_DULoadMng"
        Me.ReStart_DULoadMng.Size = New System.Drawing.Size(100, 26)
        Me.ReStart_DULoadMng.TabIndex = 1
        Me.ReStart_DULoadMng.Text = "ReStart"
        Me.ReStart_DULoadMng.UseVisualStyleBackColor = True
        '
        'Stop_DULoadMng
        '
        Me.Stop_DULoadMng.Location = New System.Drawing.Point(167, 127)
        Me.Stop_DULoadMng.Name = "Stop_DULoadMng"
        Me.Stop_DULoadMng.Size = New System.Drawing.Size(100, 26)
        Me.Stop_DULoadMng.TabIndex = 2
        Me.Stop_DULoadMng.Text = "Stop"
        Me.Stop_DULoadMng.UseVisualStyleBackColor = True
        '
        'Cancel_DULoadMng
        '
        Me.Cancel_DULoadMng.Location = New System.Drawing.Point(295, 127)
        Me.Cancel_DULoadMng.Name = "Cancel_DULoadMng"
        Me.Cancel_DULoadMng.Size = New System.Drawing.Size(100, 26)
        Me.Cancel_DULoadMng.TabIndex = 3
        Me.Cancel_DULoadMng.Text = "Cancel"
        Me.Cancel_DULoadMng.UseVisualStyleBackColor = True
        '
        'Disp_TransState
        '
        Me.Disp_TransState.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Disp_TransState.Location = New System.Drawing.Point(40, 38)
        Me.Disp_TransState.Name = "Disp_TransState"
        Me.Disp_TransState.Size = New System.Drawing.Size(350, 27)
        Me.Disp_TransState.TabIndex = 4
        Me.Disp_TransState.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Dbg_Label
        '
        Me.Dbg_Label.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Dbg_Label.Location = New System.Drawing.Point(37, 187)
        Me.Dbg_Label.Name = "Dbg_Label"
        Me.Dbg_Label.Size = New System.Drawing.Size(331, 21)
        Me.Dbg_Label.TabIndex = 5
        Me.Dbg_Label.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmdSendMng_Timer
        '
        Me.CmdSendMng_Timer.Interval = 2000
        '
        'MR440AU_DULoadMng
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 171)
        Me.Controls.Add(Me.Dbg_Label)
        Me.Controls.Add(Me.Disp_TransState)
        Me.Controls.Add(Me.Cancel_DULoadMng)
        Me.Controls.Add(Me.Stop_DULoadMng)
        Me.Controls.Add(Me.ReStart_DULoadMng)
        Me.Controls.Add(Me.ProgressBar_PrgDULoad)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_DULoadMng"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DownLoad UpLoad"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BackgroundWorker_PrgDULoad As System.ComponentModel.BackgroundWorker
    Friend WithEvents ProgressBar_PrgDULoad As System.Windows.Forms.ProgressBar
    Friend WithEvents DULoad_Timer As System.Windows.Forms.Timer
    Friend WithEvents ReStart_DULoadMng As System.Windows.Forms.Button
    Friend WithEvents Stop_DULoadMng As System.Windows.Forms.Button
    Friend WithEvents Cancel_DULoadMng As System.Windows.Forms.Button
    Friend WithEvents Disp_TransState As System.Windows.Forms.Label
    Friend WithEvents Dbg_Label As System.Windows.Forms.Label
    Friend WithEvents CmdSendMng_Timer As System.Windows.Forms.Timer
End Class
