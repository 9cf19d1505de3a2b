Partial Class frmService
    Inherits System.Windows.Forms.Form

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdFP As System.Windows.Forms.Button
    Friend WithEvents cmdAnc As System.Windows.Forms.Button
    Friend WithEvents cmdNutrition As System.Windows.Forms.Button
    Friend WithEvents cmdPostnatal As System.Windows.Forms.Button
    Friend WithEvents cmdCHARGE_REFRESH As System.Windows.Forms.Button
    Friend WithEvents cmdSurveillance As System.Windows.Forms.Button
    Friend WithEvents cmdNCDSCREEN As System.Windows.Forms.Button
    Friend WithEvents cmdDental As System.Windows.Forms.Button
    Friend WithEvents cmdChronicFU As System.Windows.Forms.Button
    Friend WithEvents cmdSpecialPP As System.Windows.Forms.Button
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    Friend WithEvents txtLABPAY As System.Windows.Forms.TextBox
    Friend WithEvents cmdDataError As System.Windows.Forms.Button
    Friend WithEvents Label85 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents chkDelService As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRight As System.Windows.Forms.Button
    Friend WithEvents cmdChecklist As System.Windows.Forms.Button
    Friend WithEvents Label87 As System.Windows.Forms.Label
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents ListView14 As System.Windows.Forms.ListView
    Friend WithEvents cmdSdx As System.Windows.Forms.Button
    Friend WithEvents cmdPDx As System.Windows.Forms.Button
    Friend WithEvents cmdMedCer As System.Windows.Forms.Button
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents cmdResult As System.Windows.Forms.Button
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdRxHx As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents cboLabResult As System.Windows.Forms.ComboBox
    Friend WithEvents cmdICDGuide2 As System.Windows.Forms.Button
    Friend WithEvents cmdICDGuide1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmdDental2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDrugDoseEdit As System.Windows.Forms.Button
    Friend WithEvents Label88 As System.Windows.Forms.Label
    Friend WithEvents Label89 As System.Windows.Forms.Label
    Friend WithEvents txtDx_Remark As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents txtDrug_Remark As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtDBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents txtSBP2 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label

End Class
