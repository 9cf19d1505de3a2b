Partial Class frmAccident
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTIME_AE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDATE_AE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtAETYPE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboAETYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtAEPLACE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboAEPLACE As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTYPEIN_AE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboTYPEIN_AE As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTRAFFIC As System.Windows.Forms.MaskedTextBox
    Friend WithEvents optTRAFFIC1 As System.Windows.Forms.RadioButton
    Friend WithEvents optTRAFFIC2 As System.Windows.Forms.RadioButton
    Friend WithEvents optTRAFFIC3 As System.Windows.Forms.RadioButton
    Friend WithEvents optTRAFFIC8 As System.Windows.Forms.RadioButton
    Friend WithEvents optTRAFFIC9 As System.Windows.Forms.RadioButton
    Friend WithEvents txtVEHICLE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboVEHICLE As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optALCOHOL9 As System.Windows.Forms.RadioButton
    Friend WithEvents optALCOHOL2 As System.Windows.Forms.RadioButton
    Friend WithEvents optALCOHOL1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtALCOHOL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optNACROTIC_DRUG9 As System.Windows.Forms.RadioButton
    Friend WithEvents optNACROTIC_DRUG2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNACROTIC_DRUG1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtNACROTIC_DRUG As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents optBELT9 As System.Windows.Forms.RadioButton
    Friend WithEvents optBELT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optBELT1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtBELT As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents optHELMET9 As System.Windows.Forms.RadioButton
    Friend WithEvents optHELMET2 As System.Windows.Forms.RadioButton
    Friend WithEvents optHELMET1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtHELMET As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents optAIRWAY3 As System.Windows.Forms.RadioButton
    Friend WithEvents optAIRWAY2 As System.Windows.Forms.RadioButton
    Friend WithEvents optAIRWAY1 As System.Windows.Forms.RadioButton
    Friend WithEvents Panel9 As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccident))
        Me.txtDATE_AE = New System.Windows.Forms.MaskedTextBox()
        Me.cldBirth = New System.Windows.Forms.Button()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtTIME_AE = New System.Windows.Forms.MaskedTextBox()
        Me.txtAETYPE = New System.Windows.Forms.MaskedTextBox()
        Me.cboAETYPE = New System.Windows.Forms.ComboBox()
        Me.txtAEPLACE = New System.Windows.Forms.MaskedTextBox()
        Me.cboAEPLACE = New System.Windows.Forms.ComboBox()
        Me.txtTYPEIN_AE = New System.Windows.Forms.MaskedTextBox()
        Me.cboTYPEIN_AE = New System.Windows.Forms.ComboBox()
        Me.txtTRAFFIC = New System.Windows.Forms.MaskedTextBox()
        Me.txtVEHICLE = New System.Windows.Forms.MaskedTextBox()
        Me.cboVEHICLE = New System.Windows.Forms.ComboBox()
        Me.txtALCOHOL = New System.Windows.Forms.MaskedTextBox()
        Me.txtNACROTIC_DRUG = New System.Windows.Forms.MaskedTextBox()
        Me.txtBELT = New System.Windows.Forms.MaskedTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtHELMET = New System.Windows.Forms.MaskedTextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtAIRWAY = New System.Windows.Forms.MaskedTextBox()
        Me.txtSTOPBLEED = New System.Windows.Forms.MaskedTextBox()
        Me.txtSPLINT = New System.Windows.Forms.MaskedTextBox()
        Me.txtFLUID = New System.Windows.Forms.MaskedTextBox()
        Me.txtURGENCY = New System.Windows.Forms.MaskedTextBox()
        Me.cboURGENCY = New System.Windows.Forms.ComboBox()
        Me.txtCOMA_EYE = New System.Windows.Forms.MaskedTextBox()
        Me.cboCOMA_EYE = New System.Windows.Forms.ComboBox()
        Me.txtCOMA_SPEAK = New System.Windows.Forms.MaskedTextBox()
        Me.cboCOMA_SPEAK = New System.Windows.Forms.ComboBox()
        Me.txtCOMA_MOVEMENT = New System.Windows.Forms.MaskedTextBox()
        Me.cboCOMA_MOVEMENT = New System.Windows.Forms.ComboBox()
        Me.lblErrorCode = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdCancle = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.optSTOPBLEED2 = New System.Windows.Forms.RadioButton()
        Me.optSTOPBLEED1 = New System.Windows.Forms.RadioButton()
        Me.optSTOPBLEED3 = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optSPLINT3 = New System.Windows.Forms.RadioButton()
        Me.optSPLINT2 = New System.Windows.Forms.RadioButton()
        Me.optSPLINT1 = New System.Windows.Forms.RadioButton()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optFLUID3 = New System.Windows.Forms.RadioButton()
        Me.optFLUID2 = New System.Windows.Forms.RadioButton()
        Me.optFLUID1 = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.optTRAFFIC1 = New System.Windows.Forms.RadioButton()
        Me.optTRAFFIC2 = New System.Windows.Forms.RadioButton()
        Me.optTRAFFIC3 = New System.Windows.Forms.RadioButton()
        Me.optTRAFFIC8 = New System.Windows.Forms.RadioButton()
        Me.optTRAFFIC9 = New System.Windows.Forms.RadioButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.optALCOHOL9 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL2 = New System.Windows.Forms.RadioButton()
        Me.optALCOHOL1 = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.optNACROTIC_DRUG9 = New System.Windows.Forms.RadioButton()
        Me.optNACROTIC_DRUG2 = New System.Windows.Forms.RadioButton()
        Me.optNACROTIC_DRUG1 = New System.Windows.Forms.RadioButton()
        Me.optBELT9 = New System.Windows.Forms.RadioButton()
        Me.optBELT2 = New System.Windows.Forms.RadioButton()
        Me.optBELT1 = New System.Windows.Forms.RadioButton()
        Me.optHELMET9 = New System.Windows.Forms.RadioButton()
        Me.optHELMET2 = New System.Windows.Forms.RadioButton()
        Me.optHELMET1 = New System.Windows.Forms.RadioButton()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.optAIRWAY3 = New System.Windows.Forms.RadioButton()
        Me.optAIRWAY2 = New System.Windows.Forms.RadioButton()
        Me.optAIRWAY1 = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDATE_AE
        '
        Me.txtDATE_AE.Location = New System.Drawing.Point(104, 6)
        Me.txtDATE_AE.Name = "txtDATE_AE"
        Me.txtDATE_AE.Size = New System.Drawing.Size(102, 25)
        Me.txtDATE_AE.TabIndex = 0
        Me.txtDATE_AE.Mask = "00/00/0000"
        Me.txtDATE_AE.ValidatingType = GetType(Date)
        '
        'cldBirth
        '
        Me.cldBirth.Location = New System.Drawing.Point(210, 6)
        Me.cldBirth.Name = "cldBirth"
        Me.cldBirth.Size = New System.Drawing.Size(30, 25)
        Me.cldBirth.TabIndex = 1
        Me.cldBirth.Text = "..."
        Me.cldBirth.UseVisualStyleBackColor = True
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(104, 6)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(136, 25)
        Me.DateTimePicker1.TabIndex = 2
        Me.DateTimePicker1.Visible = False
        '
        'txtTIME_AE
        '
        Me.txtTIME_AE.Location = New System.Drawing.Point(344, 6)
        Me.txtTIME_AE.Name = "txtTIME_AE"
        Me.txtTIME_AE.Size = New System.Drawing.Size(136, 25)
        Me.txtTIME_AE.TabIndex = 3
        '
        'txtAETYPE
        '
        Me.txtAETYPE.Location = New System.Drawing.Point(584, 6)
        Me.txtAETYPE.Name = "txtAETYPE"
        Me.txtAETYPE.Size = New System.Drawing.Size(60, 25)
        Me.txtAETYPE.TabIndex = 4
        '
        'cboAETYPE
        '
        Me.cboAETYPE.Location = New System.Drawing.Point(648, 6)
        Me.cboAETYPE.Name = "cboAETYPE"
        Me.cboAETYPE.Size = New System.Drawing.Size(312, 25)
        Me.cboAETYPE.TabIndex = 5
        '
        'txtAEPLACE
        '
        Me.txtAEPLACE.Location = New System.Drawing.Point(104, 37)
        Me.txtAEPLACE.Name = "txtAEPLACE"
        Me.txtAEPLACE.Size = New System.Drawing.Size(60, 25)
        Me.txtAEPLACE.TabIndex = 6
        '
        'cboAEPLACE
        '
        Me.cboAEPLACE.Location = New System.Drawing.Point(168, 37)
        Me.cboAEPLACE.Name = "cboAEPLACE"
        Me.cboAEPLACE.Size = New System.Drawing.Size(312, 25)
        Me.cboAEPLACE.TabIndex = 7
        '
        'txtTYPEIN_AE
        '
        Me.txtTYPEIN_AE.Location = New System.Drawing.Point(584, 37)
        Me.txtTYPEIN_AE.Name = "txtTYPEIN_AE"
        Me.txtTYPEIN_AE.Size = New System.Drawing.Size(60, 25)
        Me.txtTYPEIN_AE.TabIndex = 8
        '
        'cboTYPEIN_AE
        '
        Me.cboTYPEIN_AE.Location = New System.Drawing.Point(648, 37)
        Me.cboTYPEIN_AE.Name = "cboTYPEIN_AE"
        Me.cboTYPEIN_AE.Size = New System.Drawing.Size(312, 25)
        Me.cboTYPEIN_AE.TabIndex = 9
        '
        'txtTRAFFIC
        '
        Me.txtTRAFFIC.Location = New System.Drawing.Point(104, 68)
        Me.txtTRAFFIC.Name = "txtTRAFFIC"
        Me.txtTRAFFIC.Size = New System.Drawing.Size(60, 25)
        Me.txtTRAFFIC.TabIndex = 10
        '
        'txtVEHICLE
        '
        Me.txtVEHICLE.Location = New System.Drawing.Point(104, 99)
        Me.txtVEHICLE.Name = "txtVEHICLE"
        Me.txtVEHICLE.Size = New System.Drawing.Size(60, 25)
        Me.txtVEHICLE.TabIndex = 11
        '
        'cboVEHICLE
        '
        Me.cboVEHICLE.Location = New System.Drawing.Point(168, 99)
        Me.cboVEHICLE.Name = "cboVEHICLE"
        Me.cboVEHICLE.Size = New System.Drawing.Size(312, 25)
        Me.cboVEHICLE.TabIndex = 12
        '
        'txtALCOHOL
        '
        Me.txtALCOHOL.Location = New System.Drawing.Point(584, 99)
        Me.txtALCOHOL.Name = "txtALCOHOL"
        Me.txtALCOHOL.Size = New System.Drawing.Size(60, 25)
        Me.txtALCOHOL.TabIndex = 13
        Me.txtALCOHOL.Mask = "0"
        '
        'txtNACROTIC_DRUG
        '
        Me.txtNACROTIC_DRUG.Location = New System.Drawing.Point(104, 130)
        Me.txtNACROTIC_DRUG.Name = "txtNACROTIC_DRUG"
        Me.txtNACROTIC_DRUG.Size = New System.Drawing.Size(60, 25)
        Me.txtNACROTIC_DRUG.TabIndex = 14
        '
        'txtBELT
        '
        Me.txtBELT.Location = New System.Drawing.Point(104, 161)
        Me.txtBELT.Name = "txtBELT"
        Me.txtBELT.Size = New System.Drawing.Size(60, 25)
        Me.txtBELT.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optBELT1)
        Me.Panel3.Controls.Add(Me.optBELT2)
        Me.Panel3.Controls.Add(Me.optBELT9)
        Me.Panel3.Location = New System.Drawing.Point(168, 160)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(193, 26)
        Me.Panel3.TabIndex = 16
        '
        'txtHELMET
        '
        Me.txtHELMET.Location = New System.Drawing.Point(584, 161)
        Me.txtHELMET.Name = "txtHELMET"
        Me.txtHELMET.Size = New System.Drawing.Size(60, 25)
        Me.txtHELMET.TabIndex = 17
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optHELMET1)
        Me.Panel4.Controls.Add(Me.optHELMET2)
        Me.Panel4.Controls.Add(Me.optHELMET9)
        Me.Panel4.Location = New System.Drawing.Point(648, 160)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(235, 26)
        Me.Panel4.TabIndex = 18
        '
        'txtAIRWAY
        '
        Me.txtAIRWAY.Location = New System.Drawing.Point(104, 192)
        Me.txtAIRWAY.Name = "txtAIRWAY"
        Me.txtAIRWAY.Size = New System.Drawing.Size(60, 25)
        Me.txtAIRWAY.TabIndex = 19
        '
        'txtSTOPBLEED
        '
        Me.txtSTOPBLEED.Location = New System.Drawing.Point(584, 192)
        Me.txtSTOPBLEED.Name = "txtSTOPBLEED"
        Me.txtSTOPBLEED.Size = New System.Drawing.Size(60, 25)
        Me.txtSTOPBLEED.TabIndex = 20
        '
        'txtSPLINT
        '
        Me.txtSPLINT.Location = New System.Drawing.Point(104, 223)
        Me.txtSPLINT.Name = "txtSPLINT"
        Me.txtSPLINT.Size = New System.Drawing.Size(60, 25)
        Me.txtSPLINT.TabIndex = 21
        '
        'txtFLUID
        '
        Me.txtFLUID.Location = New System.Drawing.Point(584, 223)
        Me.txtFLUID.Name = "txtFLUID"
        Me.txtFLUID.Size = New System.Drawing.Size(60, 25)
        Me.txtFLUID.TabIndex = 22
        '
        'txtURGENCY
        '
        Me.txtURGENCY.Location = New System.Drawing.Point(104, 254)
        Me.txtURGENCY.Name = "txtURGENCY"
        Me.txtURGENCY.Size = New System.Drawing.Size(60, 25)
        Me.txtURGENCY.TabIndex = 23
        '
        'cboURGENCY
        '
        Me.cboURGENCY.Location = New System.Drawing.Point(168, 254)
        Me.cboURGENCY.Name = "cboURGENCY"
        Me.cboURGENCY.Size = New System.Drawing.Size(312, 25)
        Me.cboURGENCY.TabIndex = 24
        '
        'txtCOMA_EYE
        '
        Me.txtCOMA_EYE.Location = New System.Drawing.Point(584, 254)
        Me.txtCOMA_EYE.Name = "txtCOMA_EYE"
        Me.txtCOMA_EYE.Size = New System.Drawing.Size(60, 25)
        Me.txtCOMA_EYE.TabIndex = 25
        '
        'cboCOMA_EYE
        '
        Me.cboCOMA_EYE.Location = New System.Drawing.Point(648, 254)
        Me.cboCOMA_EYE.Name = "cboCOMA_EYE"
        Me.cboCOMA_EYE.Size = New System.Drawing.Size(312, 25)
        Me.cboCOMA_EYE.TabIndex = 26
        '
        'txtCOMA_SPEAK
        '
        Me.txtCOMA_SPEAK.Location = New System.Drawing.Point(104, 285)
        Me.txtCOMA_SPEAK.Name = "txtCOMA_SPEAK"
        Me.txtCOMA_SPEAK.Size = New System.Drawing.Size(60, 25)
        Me.txtCOMA_SPEAK.TabIndex = 27
        '
        'cboCOMA_SPEAK
        '
        Me.cboCOMA_SPEAK.Location = New System.Drawing.Point(168, 285)
        Me.cboCOMA_SPEAK.Name = "cboCOMA_SPEAK"
        Me.cboCOMA_SPEAK.Size = New System.Drawing.Size(312, 25)
        Me.cboCOMA_SPEAK.TabIndex = 28
        '
        'txtCOMA_MOVEMENT
        '
        Me.txtCOMA_MOVEMENT.Location = New System.Drawing.Point(584, 285)
        Me.txtCOMA_MOVEMENT.Name = "txtCOMA_MOVEMENT"
        Me.txtCOMA_MOVEMENT.Size = New System.Drawing.Size(60, 25)
        Me.txtCOMA_MOVEMENT.TabIndex = 29
        '
        'cboCOMA_MOVEMENT
        '
        Me.cboCOMA_MOVEMENT.Location = New System.Drawing.Point(648, 285)
        Me.cboCOMA_MOVEMENT.Name = "cboCOMA_MOVEMENT"
        Me.cboCOMA_MOVEMENT.Size = New System.Drawing.Size(312, 25)
        Me.cboCOMA_MOVEMENT.TabIndex = 30
        '
        'lblErrorCode
        '
        Me.lblErrorCode.Location = New System.Drawing.Point(6, 316)
        Me.lblErrorCode.Name = "lblErrorCode"
        Me.lblErrorCode.Size = New System.Drawing.Size(230, 22)
        Me.lblErrorCode.TabIndex = 31
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(246, 316)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(110, 27)
        Me.cmdSave.TabIndex = 32
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdCancle
        '
        Me.cmdCancle.Location = New System.Drawing.Point(486, 316)
        Me.cmdCancle.Name = "cmdCancle"
        Me.cmdCancle.Size = New System.Drawing.Size(110, 27)
        Me.cmdCancle.TabIndex = 33
        Me.cmdCancle.Text = "ยกเลิก"
        Me.cmdCancle.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(726, 316)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 27)
        Me.Button1.TabIndex = 34
        Me.Button1.Text = "ลบ"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.optSTOPBLEED1)
        Me.Panel1.Controls.Add(Me.optSTOPBLEED2)
        Me.Panel1.Controls.Add(Me.optSTOPBLEED3)
        Me.Panel1.Location = New System.Drawing.Point(648, 191)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(298, 26)
        Me.Panel1.TabIndex = 35
        '
        'optSTOPBLEED2
        '
        Me.optSTOPBLEED2.Location = New System.Drawing.Point(100, 2)
        Me.optSTOPBLEED2.Name = "optSTOPBLEED2"
        Me.optSTOPBLEED2.Size = New System.Drawing.Size(96, 22)
        Me.optSTOPBLEED2.TabIndex = 36
        Me.optSTOPBLEED2.Text = "STOPBLEED2"
        Me.optSTOPBLEED2.UseVisualStyleBackColor = True
        '
        'optSTOPBLEED1
        '
        Me.optSTOPBLEED1.Location = New System.Drawing.Point(2, 2)
        Me.optSTOPBLEED1.Name = "optSTOPBLEED1"
        Me.optSTOPBLEED1.Size = New System.Drawing.Size(96, 22)
        Me.optSTOPBLEED1.TabIndex = 37
        Me.optSTOPBLEED1.Text = "STOPBLEED1"
        Me.optSTOPBLEED1.UseVisualStyleBackColor = True
        '
        'optSTOPBLEED3
        '
        Me.optSTOPBLEED3.Location = New System.Drawing.Point(198, 2)
        Me.optSTOPBLEED3.Name = "optSTOPBLEED3"
        Me.optSTOPBLEED3.Size = New System.Drawing.Size(96, 22)
        Me.optSTOPBLEED3.TabIndex = 38
        Me.optSTOPBLEED3.Text = "STOPBLEED3"
        Me.optSTOPBLEED3.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optSPLINT1)
        Me.Panel2.Controls.Add(Me.optSPLINT2)
        Me.Panel2.Controls.Add(Me.optSPLINT3)
        Me.Panel2.Location = New System.Drawing.Point(168, 222)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(235, 26)
        Me.Panel2.TabIndex = 39
        '
        'optSPLINT3
        '
        Me.optSPLINT3.Location = New System.Drawing.Point(156, 2)
        Me.optSPLINT3.Name = "optSPLINT3"
        Me.optSPLINT3.Size = New System.Drawing.Size(75, 22)
        Me.optSPLINT3.TabIndex = 40
        Me.optSPLINT3.Text = "SPLINT3"
        Me.optSPLINT3.UseVisualStyleBackColor = True
        '
        'optSPLINT2
        '
        Me.optSPLINT2.Location = New System.Drawing.Point(79, 2)
        Me.optSPLINT2.Name = "optSPLINT2"
        Me.optSPLINT2.Size = New System.Drawing.Size(75, 22)
        Me.optSPLINT2.TabIndex = 41
        Me.optSPLINT2.Text = "SPLINT2"
        Me.optSPLINT2.UseVisualStyleBackColor = True
        '
        'optSPLINT1
        '
        Me.optSPLINT1.Location = New System.Drawing.Point(2, 2)
        Me.optSPLINT1.Name = "optSPLINT1"
        Me.optSPLINT1.Size = New System.Drawing.Size(75, 22)
        Me.optSPLINT1.TabIndex = 42
        Me.optSPLINT1.Text = "SPLINT1"
        Me.optSPLINT1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.optFLUID1)
        Me.Panel5.Controls.Add(Me.optFLUID2)
        Me.Panel5.Controls.Add(Me.optFLUID3)
        Me.Panel5.Location = New System.Drawing.Point(648, 222)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(214, 26)
        Me.Panel5.TabIndex = 43
        '
        'optFLUID3
        '
        Me.optFLUID3.Location = New System.Drawing.Point(142, 2)
        Me.optFLUID3.Name = "optFLUID3"
        Me.optFLUID3.Size = New System.Drawing.Size(68, 22)
        Me.optFLUID3.TabIndex = 44
        Me.optFLUID3.Text = "FLUID3"
        Me.optFLUID3.UseVisualStyleBackColor = True
        '
        'optFLUID2
        '
        Me.optFLUID2.Location = New System.Drawing.Point(72, 2)
        Me.optFLUID2.Name = "optFLUID2"
        Me.optFLUID2.Size = New System.Drawing.Size(68, 22)
        Me.optFLUID2.TabIndex = 45
        Me.optFLUID2.Text = "FLUID2"
        Me.optFLUID2.UseVisualStyleBackColor = True
        '
        'optFLUID1
        '
        Me.optFLUID1.Location = New System.Drawing.Point(2, 2)
        Me.optFLUID1.Name = "optFLUID1"
        Me.optFLUID1.Size = New System.Drawing.Size(68, 22)
        Me.optFLUID1.TabIndex = 46
        Me.optFLUID1.Text = "FLUID1"
        Me.optFLUID1.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.optTRAFFIC1)
        Me.Panel6.Controls.Add(Me.optTRAFFIC2)
        Me.Panel6.Controls.Add(Me.optTRAFFIC3)
        Me.Panel6.Controls.Add(Me.optTRAFFIC8)
        Me.Panel6.Controls.Add(Me.optTRAFFIC9)
        Me.Panel6.Location = New System.Drawing.Point(168, 67)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(424, 26)
        Me.Panel6.TabIndex = 47
        '
        'optTRAFFIC1
        '
        Me.optTRAFFIC1.Location = New System.Drawing.Point(2, 2)
        Me.optTRAFFIC1.Name = "optTRAFFIC1"
        Me.optTRAFFIC1.Size = New System.Drawing.Size(82, 22)
        Me.optTRAFFIC1.TabIndex = 48
        Me.optTRAFFIC1.Text = "TRAFFIC1"
        Me.optTRAFFIC1.UseVisualStyleBackColor = True
        '
        'optTRAFFIC2
        '
        Me.optTRAFFIC2.Location = New System.Drawing.Point(86, 2)
        Me.optTRAFFIC2.Name = "optTRAFFIC2"
        Me.optTRAFFIC2.Size = New System.Drawing.Size(82, 22)
        Me.optTRAFFIC2.TabIndex = 49
        Me.optTRAFFIC2.Text = "TRAFFIC2"
        Me.optTRAFFIC2.UseVisualStyleBackColor = True
        '
        'optTRAFFIC3
        '
        Me.optTRAFFIC3.Location = New System.Drawing.Point(170, 2)
        Me.optTRAFFIC3.Name = "optTRAFFIC3"
        Me.optTRAFFIC3.Size = New System.Drawing.Size(82, 22)
        Me.optTRAFFIC3.TabIndex = 50
        Me.optTRAFFIC3.Text = "TRAFFIC3"
        Me.optTRAFFIC3.UseVisualStyleBackColor = True
        '
        'optTRAFFIC8
        '
        Me.optTRAFFIC8.Location = New System.Drawing.Point(254, 2)
        Me.optTRAFFIC8.Name = "optTRAFFIC8"
        Me.optTRAFFIC8.Size = New System.Drawing.Size(82, 22)
        Me.optTRAFFIC8.TabIndex = 51
        Me.optTRAFFIC8.Text = "TRAFFIC8"
        Me.optTRAFFIC8.UseVisualStyleBackColor = True
        '
        'optTRAFFIC9
        '
        Me.optTRAFFIC9.Location = New System.Drawing.Point(338, 2)
        Me.optTRAFFIC9.Name = "optTRAFFIC9"
        Me.optTRAFFIC9.Size = New System.Drawing.Size(82, 22)
        Me.optTRAFFIC9.TabIndex = 52
        Me.optTRAFFIC9.Text = "TRAFFIC9"
        Me.optTRAFFIC9.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.optALCOHOL1)
        Me.Panel7.Controls.Add(Me.optALCOHOL2)
        Me.Panel7.Controls.Add(Me.optALCOHOL9)
        Me.Panel7.Location = New System.Drawing.Point(648, 98)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(256, 26)
        Me.Panel7.TabIndex = 53
        '
        'optALCOHOL9
        '
        Me.optALCOHOL9.Location = New System.Drawing.Point(170, 2)
        Me.optALCOHOL9.Name = "optALCOHOL9"
        Me.optALCOHOL9.Size = New System.Drawing.Size(82, 22)
        Me.optALCOHOL9.TabIndex = 54
        Me.optALCOHOL9.Text = "ALCOHOL9"
        Me.optALCOHOL9.UseVisualStyleBackColor = True
        '
        'optALCOHOL2
        '
        Me.optALCOHOL2.Location = New System.Drawing.Point(86, 2)
        Me.optALCOHOL2.Name = "optALCOHOL2"
        Me.optALCOHOL2.Size = New System.Drawing.Size(82, 22)
        Me.optALCOHOL2.TabIndex = 55
        Me.optALCOHOL2.Text = "ALCOHOL2"
        Me.optALCOHOL2.UseVisualStyleBackColor = True
        '
        'optALCOHOL1
        '
        Me.optALCOHOL1.Location = New System.Drawing.Point(2, 2)
        Me.optALCOHOL1.Name = "optALCOHOL1"
        Me.optALCOHOL1.Size = New System.Drawing.Size(82, 22)
        Me.optALCOHOL1.TabIndex = 56
        Me.optALCOHOL1.Text = "ALCOHOL1"
        Me.optALCOHOL1.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.optNACROTIC_DRUG1)
        Me.Panel8.Controls.Add(Me.optNACROTIC_DRUG2)
        Me.Panel8.Controls.Add(Me.optNACROTIC_DRUG9)
        Me.Panel8.Location = New System.Drawing.Point(168, 129)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(382, 26)
        Me.Panel8.TabIndex = 57
        '
        'optNACROTIC_DRUG9
        '
        Me.optNACROTIC_DRUG9.Location = New System.Drawing.Point(254, 2)
        Me.optNACROTIC_DRUG9.Name = "optNACROTIC_DRUG9"
        Me.optNACROTIC_DRUG9.Size = New System.Drawing.Size(124, 22)
        Me.optNACROTIC_DRUG9.TabIndex = 58
        Me.optNACROTIC_DRUG9.Text = "NACROTIC_DRUG9"
        Me.optNACROTIC_DRUG9.UseVisualStyleBackColor = True
        '
        'optNACROTIC_DRUG2
        '
        Me.optNACROTIC_DRUG2.Location = New System.Drawing.Point(128, 2)
        Me.optNACROTIC_DRUG2.Name = "optNACROTIC_DRUG2"
        Me.optNACROTIC_DRUG2.Size = New System.Drawing.Size(124, 22)
        Me.optNACROTIC_DRUG2.TabIndex = 59
        Me.optNACROTIC_DRUG2.Text = "NACROTIC_DRUG2"
        Me.optNACROTIC_DRUG2.UseVisualStyleBackColor = True
        '
        'optNACROTIC_DRUG1
        '
        Me.optNACROTIC_DRUG1.Location = New System.Drawing.Point(2, 2)
        Me.optNACROTIC_DRUG1.Name = "optNACROTIC_DRUG1"
        Me.optNACROTIC_DRUG1.Size = New System.Drawing.Size(124, 22)
        Me.optNACROTIC_DRUG1.TabIndex = 60
        Me.optNACROTIC_DRUG1.Text = "NACROTIC_DRUG1"
        Me.optNACROTIC_DRUG1.UseVisualStyleBackColor = True
        '
        'optBELT9
        '
        Me.optBELT9.Location = New System.Drawing.Point(128, 2)
        Me.optBELT9.Name = "optBELT9"
        Me.optBELT9.Size = New System.Drawing.Size(61, 22)
        Me.optBELT9.TabIndex = 61
        Me.optBELT9.Text = "BELT9"
        Me.optBELT9.UseVisualStyleBackColor = True
        '
        'optBELT2
        '
        Me.optBELT2.Location = New System.Drawing.Point(65, 2)
        Me.optBELT2.Name = "optBELT2"
        Me.optBELT2.Size = New System.Drawing.Size(61, 22)
        Me.optBELT2.TabIndex = 62
        Me.optBELT2.Text = "BELT2"
        Me.optBELT2.UseVisualStyleBackColor = True
        '
        'optBELT1
        '
        Me.optBELT1.Location = New System.Drawing.Point(2, 2)
        Me.optBELT1.Name = "optBELT1"
        Me.optBELT1.Size = New System.Drawing.Size(61, 22)
        Me.optBELT1.TabIndex = 63
        Me.optBELT1.Text = "BELT1"
        Me.optBELT1.UseVisualStyleBackColor = True
        '
        'optHELMET9
        '
        Me.optHELMET9.Location = New System.Drawing.Point(156, 2)
        Me.optHELMET9.Name = "optHELMET9"
        Me.optHELMET9.Size = New System.Drawing.Size(75, 22)
        Me.optHELMET9.TabIndex = 64
        Me.optHELMET9.Text = "HELMET9"
        Me.optHELMET9.UseVisualStyleBackColor = True
        '
        'optHELMET2
        '
        Me.optHELMET2.Location = New System.Drawing.Point(79, 2)
        Me.optHELMET2.Name = "optHELMET2"
        Me.optHELMET2.Size = New System.Drawing.Size(75, 22)
        Me.optHELMET2.TabIndex = 65
        Me.optHELMET2.Text = "HELMET2"
        Me.optHELMET2.UseVisualStyleBackColor = True
        '
        'optHELMET1
        '
        Me.optHELMET1.Location = New System.Drawing.Point(2, 2)
        Me.optHELMET1.Name = "optHELMET1"
        Me.optHELMET1.Size = New System.Drawing.Size(75, 22)
        Me.optHELMET1.TabIndex = 66
        Me.optHELMET1.Text = "HELMET1"
        Me.optHELMET1.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.optAIRWAY1)
        Me.Panel9.Controls.Add(Me.optAIRWAY2)
        Me.Panel9.Controls.Add(Me.optAIRWAY3)
        Me.Panel9.Location = New System.Drawing.Point(168, 191)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(235, 26)
        Me.Panel9.TabIndex = 67
        '
        'optAIRWAY3
        '
        Me.optAIRWAY3.Location = New System.Drawing.Point(156, 2)
        Me.optAIRWAY3.Name = "optAIRWAY3"
        Me.optAIRWAY3.Size = New System.Drawing.Size(75, 22)
        Me.optAIRWAY3.TabIndex = 68
        Me.optAIRWAY3.Text = "AIRWAY3"
        Me.optAIRWAY3.UseVisualStyleBackColor = True
        '
        'optAIRWAY2
        '
        Me.optAIRWAY2.Location = New System.Drawing.Point(79, 2)
        Me.optAIRWAY2.Name = "optAIRWAY2"
        Me.optAIRWAY2.Size = New System.Drawing.Size(75, 22)
        Me.optAIRWAY2.TabIndex = 69
        Me.optAIRWAY2.Text = "AIRWAY2"
        Me.optAIRWAY2.UseVisualStyleBackColor = True
        '
        'optAIRWAY1
        '
        Me.optAIRWAY1.Location = New System.Drawing.Point(2, 2)
        Me.optAIRWAY1.Name = "optAIRWAY1"
        Me.optAIRWAY1.Size = New System.Drawing.Size(75, 22)
        Me.optAIRWAY1.TabIndex = 70
        Me.optAIRWAY1.Text = "AIRWAY1"
        Me.optAIRWAY1.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(6, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 17)
        Me.Label11.TabIndex = 71
        Me.Label11.AutoSize = True
        Me.Label11.Text = "วันที่เกิดเหตุ"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(246, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 17)
        Me.Label12.TabIndex = 72
        Me.Label12.AutoSize = True
        Me.Label12.Text = "เวลาเกิดเหตุ"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(486, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(96, 17)
        Me.Label13.TabIndex = 73
        Me.Label13.AutoSize = True
        Me.Label13.Text = "สาเหตุ"
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(6, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 17)
        Me.Label14.TabIndex = 74
        Me.Label14.AutoSize = True
        Me.Label14.Text = "สถานที่เกิดเหตุ"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(486, 41)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 17)
        Me.Label15.TabIndex = 75
        Me.Label15.AutoSize = True
        Me.Label15.Text = "การมารับบริการ"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(6, 72)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(96, 17)
        Me.Label16.TabIndex = 76
        Me.Label16.AutoSize = True
        Me.Label16.Text = "ผู้บาดเจ็บ"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 103)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(96, 17)
        Me.Label17.TabIndex = 77
        Me.Label17.AutoSize = True
        Me.Label17.Text = "พาหนะ"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(486, 103)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(96, 17)
        Me.Label18.TabIndex = 78
        Me.Label18.AutoSize = True
        Me.Label18.Text = "ดื่มสุรา"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(6, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 17)
        Me.Label8.TabIndex = 79
        Me.Label8.AutoSize = True
        Me.Label8.Text = "ใช้สารเสพติด"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(6, 165)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 17)
        Me.Label9.TabIndex = 80
        Me.Label9.AutoSize = True
        Me.Label9.Text = "คาดเข็มขัด"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(486, 165)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(96, 17)
        Me.Label33.TabIndex = 81
        Me.Label33.AutoSize = True
        Me.Label33.Text = "สวมหมวกนิรภัย"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 196)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 17)
        Me.Label1.TabIndex = 82
        Me.Label1.AutoSize = True
        Me.Label1.Text = "ดูแลการหายใจ"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(486, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 17)
        Me.Label2.TabIndex = 83
        Me.Label2.AutoSize = True
        Me.Label2.Text = "ห้ามเลือด"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 227)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 17)
        Me.Label3.TabIndex = 84
        Me.Label3.AutoSize = True
        Me.Label3.Text = "ใส่เฝือก"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(486, 227)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 17)
        Me.Label4.TabIndex = 85
        Me.Label4.AutoSize = True
        Me.Label4.Text = "ให้น้ำเกลือ"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 258)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 17)
        Me.Label5.TabIndex = 86
        Me.Label5.AutoSize = True
        Me.Label5.Text = "ความเร่งด่วน"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(486, 258)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 17)
        Me.Label6.TabIndex = 87
        Me.Label6.AutoSize = True
        Me.Label6.Text = "ระดับความรู้สึกทางตา"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 289)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 17)
        Me.Label7.TabIndex = 88
        Me.Label7.AutoSize = True
        Me.Label7.Text = "ระดับความรู้สึกทางการพูด"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(486, 289)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 17)
        Me.Label10.TabIndex = 89
        Me.Label10.AutoSize = True
        Me.Label10.Text = "ระดับความรู้สึกทางการเคลื่อนไหว"
        '
        'frmAccident
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 353)
        Me.Controls.Add(Me.txtDATE_AE)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.cldBirth)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.txtTIME_AE)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtAETYPE)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cboAETYPE)
        Me.Controls.Add(Me.txtAEPLACE)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.cboAEPLACE)
        Me.Controls.Add(Me.txtTYPEIN_AE)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.cboTYPEIN_AE)
        Me.Controls.Add(Me.txtTRAFFIC)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txtVEHICLE)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cboVEHICLE)
        Me.Controls.Add(Me.txtALCOHOL)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.txtNACROTIC_DRUG)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtBELT)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.txtHELMET)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.txtAIRWAY)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSTOPBLEED)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtSPLINT)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtFLUID)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtURGENCY)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cboURGENCY)
        Me.Controls.Add(Me.txtCOMA_EYE)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboCOMA_EYE)
        Me.Controls.Add(Me.txtCOMA_SPEAK)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cboCOMA_SPEAK)
        Me.Controls.Add(Me.txtCOMA_MOVEMENT)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.cboCOMA_MOVEMENT)
        Me.Controls.Add(Me.lblErrorCode)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdCancle)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel9)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAccident"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ข้อมูลการบาดเจ็บ (ACCIDENT)"
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
