' Event handlers for the visit form: looking up a referral hospital, resetting the form for a new
' visit, opening the appointment dialog and loading a listed visit. Data passes between these
' dialogs and the form through module-level variables such as vTmpHcode, pPID, sSEQ and
' sDATE_SERV. Each handler sets those variables before it opens another form or calls ShowData,
' and reads or clears them once a modal dialog returns.
Imports System.Data
Imports System.Data.OleDb

Imports MySql.Data
Imports MySql.Data.MySqlClient



Imports System.Drawing.Printing

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    Private Sub cmdHospDeath_Click(sender As System.Object, e As System.EventArgs) Handles cmdHospDeath.Click
        Dim frmS As New frmHospSearch
        frmS.ShowDialog()
        ' This runs only after the modal search dialog closes, so the code in vTmpHcode is read
        ' then. Clearing it right away keeps a later search from picking up an old code.
        txtREFEROUTHOSP.Text = vTmpHcode
        vTmpHcode = ""
        lblREFEROUTHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtREFEROUTHOSP.Text)

    End Sub

    ''' <summary>
    ''' Resets every visit field, including the accident, referral, exam and bill variables, so no
    ''' value from the previous patient carries into the next visit.
    ''' </summary>
    Private Sub AddNewService()
        Call ClearData()
        lblAddress.Text = ""
        sSERVPLACE = ""
        Me.BackColor = System.Drawing.SystemColors.Control

        txtDNAME.Enabled = True

        ListView1.Items.Clear()

        ' These action buttons stay disabled while the form is blank.
        cmdService.Enabled = False
        cmdNewService.Enabled = False
        cmdPrintDrug.Enabled = False
        cmdPrintMoney.Enabled = False
        cmdAppoint.Enabled = False

        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtTIME_SERV.Text = ""
        txtSex.Text = ""
        tmpSex = ""
        hHID = ""

        lblINTYPE_NEW.Text = ""
        lblINTYPE_OLD.Text = ""
        lblMAIN.Text = ""
        lblSUB.Text = ""
        lblINSID.Text = ""
        lblEXPIREDATE.Text = ""

        chkACCIDENT.Checked = False
        chkREFERIN.Checked = False
        editAccident.Visible = False
        editRefer.Visible = False
        chkACCIDENT.BackColor = System.Drawing.SystemColors.Control
        chkREFERIN.BackColor = System.Drawing.SystemColors.Control

        sPID = ""
        sSEQ = ""
        sDATE_SERV = ""
        sCLINIC = ""
        sPROVIDER = ""
        sD_UPDATE = ""

        txtTYPEIN.Text = "1"
        cboTYPEIN.SelectedIndex = 0
        sREFERIN = False
        sREFERINHOSP = ""
        sCAUSEIN = ""
        sREFERNO = ""

        acDATETIME_AE = ""
        acAETYPE = ""
        acAEPLACE = ""
        acTYPEIN_AE = ""
        acTRAFFIC = ""
        acVEHICLE = ""
        acALCOHOL = ""
        acNACROTIC_DRUG = ""
        acBELT = ""
        acHELMET = ""
        acAIRWAY = ""
        acSTOPBLEED = ""
        acSPLINT = ""
        acFLUID = ""
        acURGENCY = ""
        acCOMA_EYE = ""
        acCOMA_SPEAK = ""
        acCOMA_MOVEMENT = ""
        acACCIDENT = False

        sHEENT = ""
        sHEART = ""
        sLUNG = ""
        sAB = ""
        sExt = ""
        sNeuro = ""

        sExResult = ""
        sDxResult = ""

        sVAleft = ""
        sVARight = ""

        sBILL_BOOK = ""
        sBILL_NO = ""

        TabControl1.SelectedIndex = 0

        ' The vPSEARCH setting picks the search box that gets focus: "1" PID, "2" HN, "3" CID, "4"
        ' name. Any other value leaves focus where it is.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        PictureBox1.Image = Nothing
        ' The height is reset to "0", not an empty string.
        tmpHEIGHT = "0"
        txtDx_Remark.Text = ""
        txtDrug_Remark.Text = ""
        pPID = ""

        Panel3.Visible = False
        cmdObserv.Enabled = False

    End Sub

    ''' <summary>
    ''' Runs the shared reset first, then clears the labels and panels that AddNewService leaves
    ''' alone.
    ''' </summary>
    Private Sub cmdNewService_Click(sender As System.Object, e As System.EventArgs) Handles cmdNewService.Click
        Call AddNewService()


        Label44.Text = ""
        Label88.Text = ""
        Label94.Text = ""
        Label97.Text = ""
        Label99.Text = ""

        Panel4.Visible = False
        cmdChronic.Visible = False

        picAlcohol.Visible = False
        picSmoke.Visible = False

        txtCHIEFCOMP.Enabled = True
        txtVerCODE.Text = ""
        ' When vPROVIDER_ID is set, it is the default for both providers. Each text box is filled
        ' first, then its combo is set through SelectedValue so the two stay matched.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = txtPROVIDER.Text

            txtPROVIDER2.Text = vPROVIDER_ID
            cboPROVIDER2.SelectedValue = txtPROVIDER2.Text
        End If

        Panel2.Visible = False
        PanelPingpong.BackColor = System.Drawing.SystemColors.Control

        lblClaim.Text = "0.00"
    End Sub

    Private Sub cmdAppoint_Click(sender As System.Object, e As System.EventArgs) Handles cmdAppoint.Click
        ' The current visit's fields are copied into shared variables before the modal appointment
        ' form opens.
        pPID = txtPID.Text
        sCLINIC = txtCLINIC.Text
        sDATE_SERV = txtDATE_SERV.Text
        sPROVIDER = txtPROVIDER.Text


        Dim frmA As New frmAppointment
        frmA.ShowDialog()
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Dim I As Integer
        Dim Lv As ListViewItem

        ' If several rows are selected, the last one wins. Sub-item 0 gives the sequence and
        ' sub-item 10 the row id, so each row needs at least 11 sub-items.
        For I = 0 To Me.ListView1.SelectedItems.Count - 1
            Lv = Me.ListView1.SelectedItems.Item(I)

            sSEQ = Lv.SubItems.Item(0).Text
            tmpRowID = Lv.SubItems.Item(10).Text

        Next

        ' ShowData is called even when no row is selected; sSEQ then keeps its earlier value.
        Call ShowData()


    End Sub


End Class
