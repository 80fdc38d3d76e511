Partial Class MR440AU_DULoadSlct
    Inherits System.Windows.Forms.Form

    Friend WithEvents Set_REGY_Num6 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num5 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num4 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num3 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num2 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num1 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num19 As System.Windows.Forms.Button
    Friend WithEvents Set_REGY_Num0 As System.Windows.Forms.Button
    Friend WithEvents Disp_EndREG_Y As System.Windows.Forms.TextBox
    Friend WithEvents Disp_StartREG_Y As System.Windows.Forms.TextBox
    Friend WithEvents Slct_TransKindY_None As System.Windows.Forms.RadioButton
    Friend WithEvents Slct_TransKindY_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Slct_TransKindY_All As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Set_REGZ_Num18 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num17 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num16 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num15 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num14 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num13 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num12 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num11 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num10 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num9 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num8 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num7 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num6 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num5 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num4 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num3 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num2 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num1 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num19 As System.Windows.Forms.Button
    Friend WithEvents Set_REGZ_Num0 As System.Windows.Forms.Button
    Friend WithEvents Disp_EndREG_Z As System.Windows.Forms.TextBox
    Friend WithEvents Disp_StartREG_Z As System.Windows.Forms.TextBox
    Friend WithEvents Slct_TransKindZ_None As System.Windows.Forms.RadioButton
    Friend WithEvents Slct_TransKindZ_Select As System.Windows.Forms.RadioButton
    Friend WithEvents Slct_TransKindZ_All As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
