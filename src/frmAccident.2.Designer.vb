Partial Class frmAccident
	Inherits System.Windows.Forms.Form

    Friend WithEvents txtAIRWAY As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents optSTOPBLEED2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSTOPBLEED1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtSTOPBLEED As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSPLINT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtFLUID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtURGENCY As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboURGENCY As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtCOMA_EYE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCOMA_EYE As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCOMA_SPEAK As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCOMA_SPEAK As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCOMA_MOVEMENT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCOMA_MOVEMENT As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents optSTOPBLEED3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSPLINT3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSPLINT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSPLINT1 As System.Windows.Forms.RadioButton
    Friend WithEvents optFLUID3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFLUID2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFLUID1 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdCancle As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cldBirth As System.Windows.Forms.Button
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblErrorCode As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
