Partial Class MR440AU_Main
    Inherits System.Windows.Forms.Form

    Public WithEvents Run_ProgIndx As System.Windows.Forms.Button
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Public WithEvents Disp_ABSPositionSet As System.Windows.Forms.Button
    Public WithEvents Disp_InputOutput As System.Windows.Forms.Button
    Public WithEvents Disp_ParameterMode As System.Windows.Forms.Button
    Public WithEvents Disp_ProgramEdit As System.Windows.Forms.Button
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Chg_MR As System.Windows.Forms.Button
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UpLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALLToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XaxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YaxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZaxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UaxisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALLToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents XaxisToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YaxisToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZaxisToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UaxisToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DownLoadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitXToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScanTimeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ScaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerisonVToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents State_DriveRun_U As System.Windows.Forms.Label
    Friend WithEvents State_DriveRun_Z As System.Windows.Forms.Label
    Friend WithEvents State_DriveRun_Y As System.Windows.Forms.Label
    Friend WithEvents State_DriveRun_X As System.Windows.Forms.Label
    Friend WithEvents RcvMng_Timer As System.Windows.Forms.Timer
    Friend WithEvents Rate_SpeedUpDown_U As System.Windows.Forms.Label
    Friend WithEvents Rate_SpeedUpDown_Z As System.Windows.Forms.Label
    Friend WithEvents Rate_SpeedUpDown_Y As System.Windows.Forms.Label
    Friend WithEvents Rate_SpeedUpDown_X As System.Windows.Forms.Label
    Friend WithEvents Disp_Drive_Speed As System.Windows.Forms.Label

End Class
