<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmokingFU
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmokingFU))
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.txtDATE_SERV = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblREGISTER_NO = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtPR = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtPLUSE = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtDBP = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtSBP = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtWEIGHT = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtCO = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chkWANT8 = New System.Windows.Forms.CheckBox()
        Me.chkWANT7 = New System.Windows.Forms.CheckBox()
        Me.chkWANT6 = New System.Windows.Forms.CheckBox()
        Me.chkWANT5 = New System.Windows.Forms.CheckBox()
        Me.chkWANT4 = New System.Windows.Forms.CheckBox()
        Me.chkWANT3 = New System.Windows.Forms.CheckBox()
        Me.chkWANT2 = New System.Windows.Forms.CheckBox()
        Me.chkWANT1 = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtWANT_OTHER = New System.Windows.Forms.TextBox()
        Me.txtLEVEL = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optLEVEL5 = New System.Windows.Forms.RadioButton()
        Me.optLEVEL2 = New System.Windows.Forms.RadioButton()
        Me.optLEVEL4 = New System.Windows.Forms.RadioButton()
        Me.optLEVEL1 = New System.Windows.Forms.RadioButton()
        Me.optLEVEL3 = New System.Windows.Forms.RadioButton()
        Me.txtSMOKE_STOP = New System.Windows.Forms.MaskedTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optSMOKE_STOP3 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_STOP2 = New System.Windows.Forms.RadioButton()
        Me.optSMOKE_STOP1 = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtSMOKE_DAY = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtCARE = New System.Windows.Forms.MaskedTextBox()
        Me.cboCARE = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.chkDRUG8 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG7 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG6 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG5 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG4 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG3 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG2 = New System.Windows.Forms.CheckBox()
        Me.chkDRUG1 = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtPROVIDER = New System.Windows.Forms.TextBox()
        Me.cboPROVIDER = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtREMARK = New System.Windows.Forms.TextBox()
        Me.Groupbox1 = New System.Windows.Forms.GroupBox()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Groupbox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.DateTimePicker1.Location = New System.Drawing.Point(216, 33)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(19, 25)
        Me.DateTimePicker1.TabIndex = 837
        '
        'txtDATE_SERV
        '
        Me.txtDATE_SERV.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtDATE_SERV.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDATE_SERV.Location = New System.Drawing.Point(120, 33)
        Me.txtDATE_SERV.Mask = "00/00/0000"
        Me.txtDATE_SERV.Name = "txtDATE_SERV"
        Me.txtDATE_SERV.Size = New System.Drawing.Size(90, 25)
        Me.txtDATE_SERV.TabIndex = 834
        Me.txtDATE_SERV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtDATE_SERV.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        Me.txtDATE_SERV.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label1.Location = New System.Drawing.Point(46, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 17)
        Me.Label1.TabIndex = 835
        Me.Label1.Text = "วันที่ติดตาม"
        '
        'lblREGISTER_NO
        '
        Me.lblREGISTER_NO.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblREGISTER_NO.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblREGISTER_NO.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.lblREGISTER_NO.Location = New System.Drawing.Point(625, 31)
        Me.lblREGISTER_NO.Name = "lblREGISTER_NO"
        Me.lblREGISTER_NO.Size = New System.Drawing.Size(98, 24)
        Me.lblREGISTER_NO.TabIndex = 840
        Me.lblREGISTER_NO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label5.Location = New System.Drawing.Point(585, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 17)
        Me.Label5.TabIndex = 839
        Me.Label5.Text = "ครั้งที่"
        '
        'txtPR
        '
        Me.txtPR.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtPR.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtPR.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPR.Location = New System.Drawing.Point(547, 76)
        Me.txtPR.Name = "txtPR"
        Me.txtPR.Size = New System.Drawing.Size(46, 25)
        Me.txtPR.TabIndex = 873
        Me.txtPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label23.Location = New System.Drawing.Point(599, 80)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 17)
        Me.Label23.TabIndex = 872
        Me.Label23.Text = "ครั้ง/นาที"
        '
        'txtPLUSE
        '
        Me.txtPLUSE.AutoSize = True
        Me.txtPLUSE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPLUSE.Location = New System.Drawing.Point(507, 80)
        Me.txtPLUSE.Name = "txtPLUSE"
        Me.txtPLUSE.Size = New System.Drawing.Size(38, 17)
        Me.txtPLUSE.TabIndex = 871
        Me.txtPLUSE.Text = "ชีพจร"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label22.Location = New System.Drawing.Point(387, 80)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(13, 17)
        Me.Label22.TabIndex = 870
        Me.Label22.Text = "/"
        '
        'txtDBP
        '
        Me.txtDBP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDBP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDBP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtDBP.Location = New System.Drawing.Point(402, 76)
        Me.txtDBP.Name = "txtDBP"
        Me.txtDBP.Size = New System.Drawing.Size(35, 25)
        Me.txtDBP.TabIndex = 869
        Me.txtDBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label20.Location = New System.Drawing.Point(443, 80)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(47, 17)
        Me.Label20.TabIndex = 868
        Me.Label20.Text = "mmHg"
        '
        'txtSBP
        '
        Me.txtSBP.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSBP.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSBP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSBP.Location = New System.Drawing.Point(349, 76)
        Me.txtSBP.Name = "txtSBP"
        Me.txtSBP.Size = New System.Drawing.Size(35, 25)
        Me.txtSBP.TabIndex = 867
        Me.txtSBP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label21.Location = New System.Drawing.Point(322, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(22, 17)
        Me.Label21.TabIndex = 866
        Me.Label21.Text = "BP"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label19.Location = New System.Drawing.Point(281, 80)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(30, 17)
        Me.Label19.TabIndex = 865
        Me.Label19.Text = "Kgs"
        '
        'txtWEIGHT
        '
        Me.txtWEIGHT.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtWEIGHT.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtWEIGHT.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWEIGHT.Location = New System.Drawing.Point(226, 76)
        Me.txtWEIGHT.Name = "txtWEIGHT"
        Me.txtWEIGHT.Size = New System.Drawing.Size(49, 25)
        Me.txtWEIGHT.TabIndex = 864
        Me.txtWEIGHT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label17.Location = New System.Drawing.Point(179, 80)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(45, 17)
        Me.Label17.TabIndex = 863
        Me.Label17.Text = "น้ำหนัก"
        '
        'txtCO
        '
        Me.txtCO.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtCO.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtCO.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCO.Location = New System.Drawing.Point(120, 76)
        Me.txtCO.Name = "txtCO"
        Me.txtCO.Size = New System.Drawing.Size(49, 25)
        Me.txtCO.TabIndex = 862
        Me.txtCO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label18.Location = New System.Drawing.Point(67, 80)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 17)
        Me.Label18.TabIndex = 861
        Me.Label18.Text = "ค่า CO"
        '
        'chkWANT8
        '
        Me.chkWANT8.AutoSize = True
        Me.chkWANT8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT8.Location = New System.Drawing.Point(119, 175)
        Me.chkWANT8.Name = "chkWANT8"
        Me.chkWANT8.Size = New System.Drawing.Size(77, 21)
        Me.chkWANT8.TabIndex = 882
        Me.chkWANT8.Text = "อื่นๆ (ระบุ)"
        Me.chkWANT8.UseVisualStyleBackColor = True
        '
        'chkWANT7
        '
        Me.chkWANT7.AutoSize = True
        Me.chkWANT7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT7.Location = New System.Drawing.Point(343, 142)
        Me.chkWANT7.Name = "chkWANT7"
        Me.chkWANT7.Size = New System.Drawing.Size(64, 21)
        Me.chkWANT7.TabIndex = 881
        Me.chkWANT7.Text = "ซึมเศร้า"
        Me.chkWANT7.UseVisualStyleBackColor = True
        '
        'chkWANT6
        '
        Me.chkWANT6.AutoSize = True
        Me.chkWANT6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT6.Location = New System.Drawing.Point(224, 142)
        Me.chkWANT6.Name = "chkWANT6"
        Me.chkWANT6.Size = New System.Drawing.Size(57, 21)
        Me.chkWANT6.TabIndex = 880
        Me.chkWANT6.Text = "กินเก่ง"
        Me.chkWANT6.UseVisualStyleBackColor = True
        '
        'chkWANT5
        '
        Me.chkWANT5.AutoSize = True
        Me.chkWANT5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT5.Location = New System.Drawing.Point(119, 142)
        Me.chkWANT5.Name = "chkWANT5"
        Me.chkWANT5.Size = New System.Drawing.Size(62, 21)
        Me.chkWANT5.TabIndex = 879
        Me.chkWANT5.Text = "ท้องผูก"
        Me.chkWANT5.UseVisualStyleBackColor = True
        '
        'chkWANT4
        '
        Me.chkWANT4.AutoSize = True
        Me.chkWANT4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT4.Location = New System.Drawing.Point(456, 115)
        Me.chkWANT4.Name = "chkWANT4"
        Me.chkWANT4.Size = New System.Drawing.Size(65, 21)
        Me.chkWANT4.TabIndex = 878
        Me.chkWANT4.Text = "เวียนหัว"
        Me.chkWANT4.UseVisualStyleBackColor = True
        '
        'chkWANT3
        '
        Me.chkWANT3.AutoSize = True
        Me.chkWANT3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT3.Location = New System.Drawing.Point(343, 115)
        Me.chkWANT3.Name = "chkWANT3"
        Me.chkWANT3.Size = New System.Drawing.Size(82, 21)
        Me.chkWANT3.TabIndex = 877
        Me.chkWANT3.Text = "นอนไม่หลับ"
        Me.chkWANT3.UseVisualStyleBackColor = True
        '
        'chkWANT2
        '
        Me.chkWANT2.AutoSize = True
        Me.chkWANT2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT2.Location = New System.Drawing.Point(224, 114)
        Me.chkWANT2.Name = "chkWANT2"
        Me.chkWANT2.Size = New System.Drawing.Size(107, 21)
        Me.chkWANT2.TabIndex = 876
        Me.chkWANT2.Text = "หงุดหงิดฉุนเฉียว"
        Me.chkWANT2.UseVisualStyleBackColor = True
        '
        'chkWANT1
        '
        Me.chkWANT1.AutoSize = True
        Me.chkWANT1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkWANT1.Location = New System.Drawing.Point(119, 115)
        Me.chkWANT1.Name = "chkWANT1"
        Me.chkWANT1.Size = New System.Drawing.Size(75, 21)
        Me.chkWANT1.TabIndex = 875
        Me.chkWANT1.Text = "อยากบุหรี่"
        Me.chkWANT1.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label33.Location = New System.Drawing.Point(28, 115)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(82, 17)
        Me.Label33.TabIndex = 874
        Me.Label33.Text = "ความอยากบุหรี่"
        '
        'txtWANT_OTHER
        '
        Me.txtWANT_OTHER.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtWANT_OTHER.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtWANT_OTHER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtWANT_OTHER.Location = New System.Drawing.Point(203, 173)
        Me.txtWANT_OTHER.Name = "txtWANT_OTHER"
        Me.txtWANT_OTHER.Size = New System.Drawing.Size(479, 25)
        Me.txtWANT_OTHER.TabIndex = 883
        Me.txtWANT_OTHER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLEVEL
        '
        Me.txtLEVEL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtLEVEL.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtLEVEL.HidePromptOnLeave = True
        Me.txtLEVEL.Location = New System.Drawing.Point(119, 208)
        Me.txtLEVEL.Mask = "0"
        Me.txtLEVEL.Name = "txtLEVEL"
        Me.txtLEVEL.Size = New System.Drawing.Size(24, 25)
        Me.txtLEVEL.TabIndex = 886
        Me.txtLEVEL.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLEVEL.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label3.Location = New System.Drawing.Point(22, 211)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(89, 17)
        Me.Label3.TabIndex = 884
        Me.Label3.Text = "ระดับความรุนแรง"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.optLEVEL5)
        Me.Panel3.Controls.Add(Me.optLEVEL2)
        Me.Panel3.Controls.Add(Me.optLEVEL4)
        Me.Panel3.Controls.Add(Me.optLEVEL1)
        Me.Panel3.Controls.Add(Me.optLEVEL3)
        Me.Panel3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel3.Location = New System.Drawing.Point(156, 205)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(526, 35)
        Me.Panel3.TabIndex = 885
        '
        'optLEVEL5
        '
        Me.optLEVEL5.AutoSize = True
        Me.optLEVEL5.Location = New System.Drawing.Point(391, 4)
        Me.optLEVEL5.Name = "optLEVEL5"
        Me.optLEVEL5.Size = New System.Drawing.Size(83, 21)
        Me.optLEVEL5.TabIndex = 827
        Me.optLEVEL5.TabStop = True
        Me.optLEVEL5.Text = "5) มากที่สุด"
        Me.optLEVEL5.UseVisualStyleBackColor = True
        '
        'optLEVEL2
        '
        Me.optLEVEL2.AutoSize = True
        Me.optLEVEL2.Location = New System.Drawing.Point(102, 6)
        Me.optLEVEL2.Name = "optLEVEL2"
        Me.optLEVEL2.Size = New System.Drawing.Size(63, 21)
        Me.optLEVEL2.TabIndex = 824
        Me.optLEVEL2.TabStop = True
        Me.optLEVEL2.Text = "2) น้อย"
        Me.optLEVEL2.UseVisualStyleBackColor = True
        '
        'optLEVEL4
        '
        Me.optLEVEL4.AutoSize = True
        Me.optLEVEL4.Location = New System.Drawing.Point(300, 4)
        Me.optLEVEL4.Name = "optLEVEL4"
        Me.optLEVEL4.Size = New System.Drawing.Size(61, 21)
        Me.optLEVEL4.TabIndex = 826
        Me.optLEVEL4.TabStop = True
        Me.optLEVEL4.Text = "4) มาก"
        Me.optLEVEL4.UseVisualStyleBackColor = True
        '
        'optLEVEL1
        '
        Me.optLEVEL1.AutoSize = True
        Me.optLEVEL1.Location = New System.Drawing.Point(3, 6)
        Me.optLEVEL1.Name = "optLEVEL1"
        Me.optLEVEL1.Size = New System.Drawing.Size(83, 21)
        Me.optLEVEL1.TabIndex = 823
        Me.optLEVEL1.TabStop = True
        Me.optLEVEL1.Text = "1) น้อยมาก"
        Me.optLEVEL1.UseVisualStyleBackColor = True
        '
        'optLEVEL3
        '
        Me.optLEVEL3.AutoSize = True
        Me.optLEVEL3.Location = New System.Drawing.Point(187, 5)
        Me.optLEVEL3.Name = "optLEVEL3"
        Me.optLEVEL3.Size = New System.Drawing.Size(87, 21)
        Me.optLEVEL3.TabIndex = 825
        Me.optLEVEL3.TabStop = True
        Me.optLEVEL3.Text = "3) ปานกลาง"
        Me.optLEVEL3.UseVisualStyleBackColor = True
        '
        'txtSMOKE_STOP
        '
        Me.txtSMOKE_STOP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtSMOKE_STOP.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSMOKE_STOP.HidePromptOnLeave = True
        Me.txtSMOKE_STOP.Location = New System.Drawing.Point(119, 247)
        Me.txtSMOKE_STOP.Mask = "0"
        Me.txtSMOKE_STOP.Name = "txtSMOKE_STOP"
        Me.txtSMOKE_STOP.Size = New System.Drawing.Size(24, 25)
        Me.txtSMOKE_STOP.TabIndex = 889
        Me.txtSMOKE_STOP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtSMOKE_STOP.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.optSMOKE_STOP3)
        Me.Panel2.Controls.Add(Me.optSMOKE_STOP2)
        Me.Panel2.Controls.Add(Me.optSMOKE_STOP1)
        Me.Panel2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Panel2.Location = New System.Drawing.Point(157, 242)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(303, 32)
        Me.Panel2.TabIndex = 888
        '
        'optSMOKE_STOP3
        '
        Me.optSMOKE_STOP3.AutoSize = True
        Me.optSMOKE_STOP3.Location = New System.Drawing.Point(187, 5)
        Me.optSMOKE_STOP3.Name = "optSMOKE_STOP3"
        Me.optSMOKE_STOP3.Size = New System.Drawing.Size(89, 21)
        Me.optSMOKE_STOP3.TabIndex = 825
        Me.optSMOKE_STOP3.TabStop = True
        Me.optSMOKE_STOP3.Text = "3) สูบเท่าเดิม"
        Me.optSMOKE_STOP3.UseVisualStyleBackColor = True
        '
        'optSMOKE_STOP2
        '
        Me.optSMOKE_STOP2.AutoSize = True
        Me.optSMOKE_STOP2.Location = New System.Drawing.Point(101, 6)
        Me.optSMOKE_STOP2.Name = "optSMOKE_STOP2"
        Me.optSMOKE_STOP2.Size = New System.Drawing.Size(67, 21)
        Me.optSMOKE_STOP2.TabIndex = 824
        Me.optSMOKE_STOP2.TabStop = True
        Me.optSMOKE_STOP2.Text = "2) ลดลง"
        Me.optSMOKE_STOP2.UseVisualStyleBackColor = True
        '
        'optSMOKE_STOP1
        '
        Me.optSMOKE_STOP1.AutoSize = True
        Me.optSMOKE_STOP1.Location = New System.Drawing.Point(3, 6)
        Me.optSMOKE_STOP1.Name = "optSMOKE_STOP1"
        Me.optSMOKE_STOP1.Size = New System.Drawing.Size(87, 21)
        Me.optSMOKE_STOP1.TabIndex = 823
        Me.optSMOKE_STOP1.TabStop = True
        Me.optSMOKE_STOP1.Text = "1) เลิกได้แล้ว"
        Me.optSMOKE_STOP1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label8.Location = New System.Drawing.Point(30, 250)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 17)
        Me.Label8.TabIndex = 887
        Me.Label8.Text = "ผลการเลิกบุหรี่"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label15.Location = New System.Drawing.Point(599, 249)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 17)
        Me.Label15.TabIndex = 832
        Me.Label15.Text = "มวน/วัน"
        '
        'txtSMOKE_DAY
        '
        Me.txtSMOKE_DAY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtSMOKE_DAY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtSMOKE_DAY.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtSMOKE_DAY.Location = New System.Drawing.Point(544, 246)
        Me.txtSMOKE_DAY.Name = "txtSMOKE_DAY"
        Me.txtSMOKE_DAY.Size = New System.Drawing.Size(49, 25)
        Me.txtSMOKE_DAY.TabIndex = 831
        Me.txtSMOKE_DAY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label16.Location = New System.Drawing.Point(474, 249)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 17)
        Me.Label16.TabIndex = 830
        Me.Label16.Text = "จำนวนที่สูบ"
        '
        'txtCARE
        '
        Me.txtCARE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtCARE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtCARE.HidePromptOnLeave = True
        Me.txtCARE.Location = New System.Drawing.Point(120, 280)
        Me.txtCARE.Mask = "0"
        Me.txtCARE.Name = "txtCARE"
        Me.txtCARE.Size = New System.Drawing.Size(49, 25)
        Me.txtCARE.TabIndex = 892
        Me.txtCARE.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtCARE.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludePromptAndLiterals
        '
        'cboCARE
        '
        Me.cboCARE.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboCARE.FormattingEnabled = True
        Me.cboCARE.Items.AddRange(New Object() {"1. ให้คำปรึกษาแบบสั้น (< 5 นาที)", "2. ให้คำปรึกษาแบบสั้น+ยาช่วยเลิกบุหรี่", "3. ให้คำปรึกษา (15 - 20 นาที)", "4. ให้คำปรึกษา + ยาช่วยเลิกบุหรี่"})
        Me.cboCARE.Location = New System.Drawing.Point(172, 280)
        Me.cboCARE.Name = "cboCARE"
        Me.cboCARE.Size = New System.Drawing.Size(301, 25)
        Me.cboCARE.TabIndex = 891
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label27.Location = New System.Drawing.Point(25, 283)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 17)
        Me.Label27.TabIndex = 890
        Me.Label27.Text = "วิธีได้รับการดูแล"
        '
        'chkDRUG8
        '
        Me.chkDRUG8.AutoSize = True
        Me.chkDRUG8.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG8.Location = New System.Drawing.Point(526, 339)
        Me.chkDRUG8.Name = "chkDRUG8"
        Me.chkDRUG8.Size = New System.Drawing.Size(48, 21)
        Me.chkDRUG8.TabIndex = 901
        Me.chkDRUG8.Text = "อื่นๆ"
        Me.chkDRUG8.UseVisualStyleBackColor = True
        '
        'chkDRUG7
        '
        Me.chkDRUG7.AutoSize = True
        Me.chkDRUG7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG7.Location = New System.Drawing.Point(416, 339)
        Me.chkDRUG7.Name = "chkDRUG7"
        Me.chkDRUG7.Size = New System.Drawing.Size(95, 21)
        Me.chkDRUG7.TabIndex = 900
        Me.chkDRUG7.Text = "น้ำยาบ้วนปาก"
        Me.chkDRUG7.UseVisualStyleBackColor = True
        '
        'chkDRUG6
        '
        Me.chkDRUG6.AutoSize = True
        Me.chkDRUG6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG6.Location = New System.Drawing.Point(280, 339)
        Me.chkDRUG6.Name = "chkDRUG6"
        Me.chkDRUG6.Size = New System.Drawing.Size(107, 21)
        Me.chkDRUG6.TabIndex = 899
        Me.chkDRUG6.Text = "ชาหญ้าดอกขาว"
        Me.chkDRUG6.UseVisualStyleBackColor = True
        '
        'chkDRUG5
        '
        Me.chkDRUG5.AutoSize = True
        Me.chkDRUG5.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG5.Location = New System.Drawing.Point(121, 339)
        Me.chkDRUG5.Name = "chkDRUG5"
        Me.chkDRUG5.Size = New System.Drawing.Size(83, 21)
        Me.chkDRUG5.TabIndex = 898
        Me.chkDRUG5.Text = "Vareniclin"
        Me.chkDRUG5.UseVisualStyleBackColor = True
        '
        'chkDRUG4
        '
        Me.chkDRUG4.AutoSize = True
        Me.chkDRUG4.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG4.Location = New System.Drawing.Point(526, 313)
        Me.chkDRUG4.Name = "chkDRUG4"
        Me.chkDRUG4.Size = New System.Drawing.Size(87, 21)
        Me.chkDRUG4.TabIndex = 897
        Me.chkDRUG4.Text = "Nortiprine"
        Me.chkDRUG4.UseVisualStyleBackColor = True
        '
        'chkDRUG3
        '
        Me.chkDRUG3.AutoSize = True
        Me.chkDRUG3.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG3.Location = New System.Drawing.Point(416, 311)
        Me.chkDRUG3.Name = "chkDRUG3"
        Me.chkDRUG3.Size = New System.Drawing.Size(88, 21)
        Me.chkDRUG3.TabIndex = 896
        Me.chkDRUG3.Text = "Bupropion"
        Me.chkDRUG3.UseVisualStyleBackColor = True
        '
        'chkDRUG2
        '
        Me.chkDRUG2.AutoSize = True
        Me.chkDRUG2.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG2.Location = New System.Drawing.Point(280, 311)
        Me.chkDRUG2.Name = "chkDRUG2"
        Me.chkDRUG2.Size = New System.Drawing.Size(101, 21)
        Me.chkDRUG2.TabIndex = 895
        Me.chkDRUG2.Text = "แผ่นแปะนิโคติน"
        Me.chkDRUG2.UseVisualStyleBackColor = True
        '
        'chkDRUG1
        '
        Me.chkDRUG1.AutoSize = True
        Me.chkDRUG1.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.chkDRUG1.Location = New System.Drawing.Point(121, 312)
        Me.chkDRUG1.Name = "chkDRUG1"
        Me.chkDRUG1.Size = New System.Drawing.Size(114, 21)
        Me.chkDRUG1.TabIndex = 894
        Me.chkDRUG1.Text = "หมากฝรั่งนิโคมาย"
        Me.chkDRUG1.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label28.Location = New System.Drawing.Point(30, 313)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 17)
        Me.Label28.TabIndex = 893
        Me.Label28.Text = "ยาช่วยเลิกบุหรี่"
        '
        'txtPROVIDER
        '
        Me.txtPROVIDER.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtPROVIDER.Location = New System.Drawing.Point(120, 397)
        Me.txtPROVIDER.Name = "txtPROVIDER"
        Me.txtPROVIDER.Size = New System.Drawing.Size(115, 25)
        Me.txtPROVIDER.TabIndex = 902
        Me.txtPROVIDER.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboPROVIDER
        '
        Me.cboPROVIDER.DropDownWidth = 316
        Me.cboPROVIDER.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cboPROVIDER.FormattingEnabled = True
        Me.cboPROVIDER.Location = New System.Drawing.Point(247, 397)
        Me.cboPROVIDER.Name = "cboPROVIDER"
        Me.cboPROVIDER.Size = New System.Drawing.Size(292, 25)
        Me.cboPROVIDER.TabIndex = 904
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label6.Location = New System.Drawing.Point(49, 400)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 17)
        Me.Label6.TabIndex = 903
        Me.Label6.Text = "ผู้ให้บริการ"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.cmdSave.Image = My.Resources.Resources.a_save
        Me.cmdSave.Location = New System.Drawing.Point(658, 464)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(97, 32)
        Me.cmdSave.TabIndex = 905
        Me.cmdSave.Text = "บันทึก"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.Label7.Location = New System.Drawing.Point(56, 366)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 17)
        Me.Label7.TabIndex = 907
        Me.Label7.Text = "หมายเหตุ"
        '
        'txtREMARK
        '
        Me.txtREMARK.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtREMARK.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtREMARK.Font = New System.Drawing.Font("Leelawadee UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.txtREMARK.Location = New System.Drawing.Point(121, 363)
        Me.txtREMARK.Name = "txtREMARK"
        Me.txtREMARK.Size = New System.Drawing.Size(479, 25)
        Me.txtREMARK.TabIndex = 906
        Me.txtREMARK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Groupbox1
        '
        Me.Groupbox1.Controls.Add(Me.txtDATE_SERV)
        Me.Groupbox1.Controls.Add(Me.Label7)
        Me.Groupbox1.Controls.Add(Me.Label1)
        Me.Groupbox1.Controls.Add(Me.txtREMARK)
        Me.Groupbox1.Controls.Add(Me.DateTimePicker1)
        Me.Groupbox1.Controls.Add(Me.Label5)
        Me.Groupbox1.Controls.Add(Me.txtPROVIDER)
        Me.Groupbox1.Controls.Add(Me.lblREGISTER_NO)
        Me.Groupbox1.Controls.Add(Me.cboPROVIDER)
        Me.Groupbox1.Controls.Add(Me.Label18)
        Me.Groupbox1.Controls.Add(Me.Label6)
        Me.Groupbox1.Controls.Add(Me.txtCO)
        Me.Groupbox1.Controls.Add(Me.chkDRUG8)
        Me.Groupbox1.Controls.Add(Me.Label17)
        Me.Groupbox1.Controls.Add(Me.chkDRUG7)
        Me.Groupbox1.Controls.Add(Me.txtWEIGHT)
        Me.Groupbox1.Controls.Add(Me.chkDRUG6)
        Me.Groupbox1.Controls.Add(Me.Label19)
        Me.Groupbox1.Controls.Add(Me.chkDRUG5)
        Me.Groupbox1.Controls.Add(Me.Label21)
        Me.Groupbox1.Controls.Add(Me.chkDRUG4)
        Me.Groupbox1.Controls.Add(Me.txtSBP)
        Me.Groupbox1.Controls.Add(Me.chkDRUG3)
        Me.Groupbox1.Controls.Add(Me.Label20)
        Me.Groupbox1.Controls.Add(Me.chkDRUG2)
        Me.Groupbox1.Controls.Add(Me.txtDBP)
        Me.Groupbox1.Controls.Add(Me.chkDRUG1)
        Me.Groupbox1.Controls.Add(Me.Label22)
        Me.Groupbox1.Controls.Add(Me.Label28)
        Me.Groupbox1.Controls.Add(Me.txtPLUSE)
        Me.Groupbox1.Controls.Add(Me.txtCARE)
        Me.Groupbox1.Controls.Add(Me.Label23)
        Me.Groupbox1.Controls.Add(Me.cboCARE)
        Me.Groupbox1.Controls.Add(Me.txtPR)
        Me.Groupbox1.Controls.Add(Me.Label27)
        Me.Groupbox1.Controls.Add(Me.Label33)
        Me.Groupbox1.Controls.Add(Me.Label15)
        Me.Groupbox1.Controls.Add(Me.chkWANT1)
        Me.Groupbox1.Controls.Add(Me.txtSMOKE_STOP)
        Me.Groupbox1.Controls.Add(Me.chkWANT2)
        Me.Groupbox1.Controls.Add(Me.txtSMOKE_DAY)
        Me.Groupbox1.Controls.Add(Me.chkWANT3)
        Me.Groupbox1.Controls.Add(Me.Label16)
        Me.Groupbox1.Controls.Add(Me.chkWANT4)
        Me.Groupbox1.Controls.Add(Me.Panel2)
        Me.Groupbox1.Controls.Add(Me.chkWANT5)
        Me.Groupbox1.Controls.Add(Me.Label8)
        Me.Groupbox1.Controls.Add(Me.chkWANT6)
        Me.Groupbox1.Controls.Add(Me.txtLEVEL)
        Me.Groupbox1.Controls.Add(Me.chkWANT7)
        Me.Groupbox1.Controls.Add(Me.Label3)
        Me.Groupbox1.Controls.Add(Me.chkWANT8)
        Me.Groupbox1.Controls.Add(Me.Panel3)
        Me.Groupbox1.Controls.Add(Me.txtWANT_OTHER)
        Me.Groupbox1.Location = New System.Drawing.Point(12, 12)
        Me.Groupbox1.Name = "Groupbox1"
        Me.Groupbox1.Size = New System.Drawing.Size(743, 446)
        Me.Groupbox1.TabIndex = 908
        Me.Groupbox1.TabStop = False
        Me.Groupbox1.Text = "บันทึกการติดตามการบำบัดเลิกบุหรี่"
        '
        'frmSmokingFU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 508)
        Me.Controls.Add(Me.Groupbox1)
        Me.Controls.Add(Me.cmdSave)
        Me.Font = New System.Drawing.Font("Leelawadee UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(222, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmokingFU"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "แบบบันทึกการติดตามผลการบำบัดเลิกบุหรี่"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Groupbox1.ResumeLayout(False)
        Me.Groupbox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDATE_SERV As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblREGISTER_NO As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPR As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtPLUSE As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtDBP As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtSBP As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCO As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkWANT8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkWANT1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtWANT_OTHER As System.Windows.Forms.TextBox
    Friend WithEvents txtLEVEL As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents optLEVEL5 As System.Windows.Forms.RadioButton
    Friend WithEvents optLEVEL2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLEVEL4 As System.Windows.Forms.RadioButton
    Friend WithEvents optLEVEL1 As System.Windows.Forms.RadioButton
    Friend WithEvents optLEVEL3 As System.Windows.Forms.RadioButton
    Friend WithEvents txtSMOKE_STOP As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents optSMOKE_STOP3 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE_STOP2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSMOKE_STOP1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSMOKE_DAY As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCARE As System.Windows.Forms.MaskedTextBox
    Friend WithEvents cboCARE As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents chkDRUG8 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkDRUG1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtPROVIDER As System.Windows.Forms.TextBox
    Friend WithEvents cboPROVIDER As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtREMARK As System.Windows.Forms.TextBox
    Friend WithEvents Groupbox1 As System.Windows.Forms.GroupBox
End Class
