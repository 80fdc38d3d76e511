<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MR440AU_UpLoadDownLoad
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
        Me.Label_Mode = New System.Windows.Forms.Label()
        Me.UpLoad_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ProgressBar_UpLoad = New System.Windows.Forms.ProgressBar()
        Me.BackgroundWorkerUpLoad = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'Label_Mode
        '
        Me.Label_Mode.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label_Mode.Location = New System.Drawing.Point(21, 27)
        Me.Label_Mode.Name = "Label_Mode"
        Me.Label_Mode.Size = New System.Drawing.Size(310, 22)
        Me.Label_Mode.TabIndex = 0
        Me.Label_Mode.Text = "Parameter/Mode UpLoad.  Please Wait."
        Me.Label_Mode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UpLoad_Timer
        '
        Me.UpLoad_Timer.Interval = 1000
        '
        'ProgressBar_UpLoad
        '
        Me.ProgressBar_UpLoad.Location = New System.Drawing.Point(54, 63)
        Me.ProgressBar_UpLoad.Name = "ProgressBar_UpLoad"
        Me.ProgressBar_UpLoad.Size = New System.Drawing.Size(222, 14)
        Me.ProgressBar_UpLoad.TabIndex = 1
        '
        'BackgroundWorkerUpLoad
        '
        Me.BackgroundWorkerUpLoad.WorkerSupportsCancellation = True
        '
        'MR440AU_UpLoadDownLoad
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(343, 107)
        Me.Controls.Add(Me.ProgressBar_UpLoad)
        Me.Controls.Add(Me.Label_Mode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MR440AU_UpLoadDownLoad"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MR440AU Parameter/Mode   UpLoad/DownLoad"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label_Mode As System.Windows.Forms.Label
    Friend WithEvents UpLoad_Timer As System.Windows.Forms.Timer
    Friend WithEvents ProgressBar_UpLoad As System.Windows.Forms.ProgressBar
    Friend WithEvents BackgroundWorkerUpLoad As System.ComponentModel.BackgroundWorker
End Class
