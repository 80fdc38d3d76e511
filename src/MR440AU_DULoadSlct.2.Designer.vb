Partial Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    Friend WithEvents Cancel_TransSlct As System.Windows.Forms.Button
    Friend WithEvents Start_TransSlct As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Slct_TransKindX_None As System.Windows.Forms.RadioButton
    Friend WithEvents Slct_TransKindX_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Set_REGX_Num19 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num0 As System.Windows.Forms.Button
    Friend WithEvents Disp_EndREG_X As System.Windows.Forms.TextBox
    Friend WithEvents Disp_StartREG_X As System.Windows.Forms.TextBox
    Friend WithEvents Set_REGX_Num4 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num3 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num2 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num1 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num9 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num8 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num7 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num6 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num5 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num14 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num13 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num12 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num11 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num10 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num18 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num17 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num16 As System.Windows.Forms.Button
    Friend WithEvents Set_REGX_Num15 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Set_REGY_Num18 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num17 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num16 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num15 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num14 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num13 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num12 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num11 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num10 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num9 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num8 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num7 As System.Windows.Forms.Button
    Friend WithEvents Slct_TransKindX_All As System.Windows.Forms.RadioButton
End Class
