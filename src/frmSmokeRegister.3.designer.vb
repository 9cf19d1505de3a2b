Partial Class frmSmokeRegister
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkDRUG2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtCARE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtREADY As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCARE As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cboREADY As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCHILD As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSMOKE_FIRST As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optSMOKE_TYPE3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE_FIRST2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE_FIRST1 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE_FIRST4 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdPrintReport1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblREGISTER_NO As System.Windows.Forms.Label
    Friend WithEvents txtPR As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtREFER As System.Windows.Forms.TextBox
    Friend WithEvents chkDelete As System.Windows.Forms.CheckBox
End Class
