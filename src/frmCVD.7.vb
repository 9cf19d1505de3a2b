' Records a cardiovascular risk assessment for the person currently loaded in the CVD form, and
' handles the buttons around it: saving, looking a person up from a household search, opening
' person details, running the assessment, and starting a new entry. The handlers share form-level
' values such as tmpROWID, tmpCID, tmpAge, tmpCVD and pPID. pPID is also read and written by the
' search and person dialogs. Saving updates the n_cvd row named by tmpROWID with an UPDATE string
' built by concatenation, so every free-text value goes through SqlText first.
Imports BusinessEntityLayer
Imports System.Data
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System
Imports System.Drawing.Color


Partial Public Class frmCVD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes text fit inside a single-quoted SQL literal by doubling each backslash and each
    ''' apostrophe, for example O'Neil becomes O''Neil and a\b becomes a\\b; Nothing becomes an
    ''' empty string rather than throwing.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click


        Dim str_Date_BP1 As String
        Dim str_Date_BP2 As String
        Dim str_Date_CHOL As String
        Dim str_Date_Serv As String
        Dim str_Date As String
        Dim str_Provider As String

        ' Each check strips "_" and "/" first, so a box holding only those characters counts as
        ' empty. Checks run in screen order, and the first empty field gets the focus and ends the
        ' handler before anything is written.
        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        End If

        If txtDM.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการเป็นเบาหวานก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDM.Select()
            Exit Sub
        End If

        If txtSmoke.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการสูบบุหรี่ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSmoke.Select()
            Exit Sub
        End If

        If txtCHOL.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ Cholesterol ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtCHOL.Select()
            Exit Sub
        End If

        ' A cholesterol result and test date are demanded only when the test flag is "1"; any
        ' other value lets both stay blank.
        If txtCHOL.Text = "1" Then
            If txtCHOL_result.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("ใส่ผลการตรวจ Cholesterol ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtCHOL_result.Select()
                Exit Sub
            End If

            If txtDATE_CHOL.Text.Replace("_", "").Replace("/", "") = "" Then
                MessageBox.Show("กำหนดวันที่ตรวจ Cholesterolก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_CHOL.Select()
                Exit Sub
            End If
        End If

        If txtSBP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ SBP ครั้งที่ 1 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP.Select()
            Exit Sub
        End If

        If txtDBP.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ DBP ครั้งที่ 1 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP.Select()
            Exit Sub
        End If

        If txtSBP2.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ SBP ครั้งที่ 2 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtSBP2.Select()
            Exit Sub
        End If

        If txtDBP2.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดการตรวจ DBP ครั้งที่ 2 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDBP2.Select()
            Exit Sub
        End If

        If txtBP1.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ตรวความดันครั้งที่ 1 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBP1.Select()
            Exit Sub
        End If

        If txtBP2.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดวันที่ตรวความดันครั้งที่ 2 ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtBP2.Select()
            Exit Sub
        End If

        If txtPROVIDER.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กำหนดผู้ตรวจประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPROVIDER.Select()
            Exit Sub
        End If

        ' The service date is formatted as yyyyMMdd and 543 is taken off the year digits, for
        ' example 15/03/2567 gives "25670315", then 2567 - 543 = 2024 and "0315" is appended to
        ' give "20240315".
        str_Date_Serv = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
        str_Date_Serv = ((CDbl(str_Date_Serv.ToString.Substring(0, 4)) - 543) & str_Date_Serv.ToString.Substring(4, 4))


        If txtCHOL.Text = "1" Then
            ' The cholesterol and blood pressure dates get the same 543-year shift through
            ' AddYears instead of string arithmetic. An untested cholesterol flag stores an empty
            ' date.
            str_Date_CHOL = CDate(txtDATE_CHOL.Text).AddYears(-543).ToString("yyyyMMdd")
        Else
            str_Date_CHOL = ""
        End If

        str_Date_BP1 = CDate(txtBP1.Text).AddYears(-543).ToString("yyyyMMdd")
        str_Date_BP2 = CDate(txtBP2.Text).AddYears(-543).ToString("yyyyMMdd")

        str_Provider = txtPROVIDER.Text
        ' The first four characters of the server time are shifted down by 543 and the next ten
        ' are kept as they are, so MySQL_Sysdate must yield at least fourteen characters or
        ' Substring throws.
        str_Date = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        Cursor.Current = Cursors.WaitCursor

        ' Arguments are the table, the SET list and the WHERE condition. The formatted date
        ' strings are built from digits only, so they are concatenated without SqlText.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_cvd", "DM = '" & SqlText(txtDM.Text) & "',SMOKE = '" & SqlText(txtSmoke.Text) & "' ,CHOL_TEST = '" & SqlText(txtCHOL.Text) & "' ,CHOL_RESULT = '" & SqlText(txtCHOL_result.Text) & "',DATE_CHOL = '" & str_Date_CHOL & "',SBP1 = '" & SqlText(txtSBP.Text) & "',DBP1 = '" & SqlText(txtDBP.Text) & "',SBP2 = '" & SqlText(txtSBP2.Text) & "',DBP2 = '" & SqlText(txtDBP2.Text) & "',SBP = '" & SqlText(lblSBP.Text) & "',DBP = '" & SqlText(lblDBP.Text) & "',DATE_BP1 = '" & str_Date_BP1 & "',DATE_BP2 = '" & str_Date_BP2 & "',CVD = '" & SqlText(tmpCVD) & "',PROVIDER = '" & SqlText(str_Provider) & "',USER_REC = '" & SqlText(vUSERID) & "',D_UPDATE = '" & str_Date & "'", "ROWID = '" & SqlText(tmpROWID) & "'")

        ' After the update the entry controls are reset to the same blank state that cmdNewService
        ' produces, so the next person starts empty.
        txtDM.Text = ""
        txtSmoke.Text = ""
        txtDM.Text = ""
        txtCHOL.Text = ""
        txtDATE_CHOL.Text = ""
        txtBP1.Text = ""
        txtBP2.Text = ""

        txtCHOL_result.Text = ""
        txtSBP.Text = ""
        txtDBP.Text = ""
        txtSBP2.Text = ""
        txtDBP2.Text = ""
        lblSBP.Text = ""
        lblDBP.Text = ""


        optCHOL0.Checked = False
        optCHOL1.Checked = False
        optDm0.Checked = False
        optDm1.Checked = False
        optSmoke0.Checked = False
        optSmoke1.Checked = False

        Panel1.BackColor = Color.WhiteSmoke
        lblCVD.Text = ""
        Label24.Text = ""

        ' ShowData runs before tmpROWID is cleared, so the row id is still set while the list is
        ' reloaded.
        ShowData()

        tmpROWID = ""


    End Sub

    ''' <summary>
    ''' The search dialog reports its choice through the shared pPID; an empty pPID after it closes
    ''' means nothing was picked, and the handler does nothing.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim frmSearchFrom_Home As New frmSearchPersonFromHome
        Dim dsExport As DataSet

        frmSearchFrom_Home.ShowDialog()

        If pPID <> "" Then
            ' Rows with STATUS_AF '8' are excluded. Only an exact single match loads the person,
            ' by storing the CID and calling SearchData.
            dsExport = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If dsExport.Tables(0).Rows.Count = 1 Then
                tmpCID = dsExport.Tables(0).Rows(0).Item("CID").ToString
                SearchData()
            Else
                If dsExport.Tables(0).Rows.Count > 1 Then
                    MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    ' With no match pPID is reset so the stale id does not linger for the next
                    ' dialog that reads it.
                    pPID = ""
                End If
            End If
        Else

        End If

    End Sub

    Private Sub cmdDetail_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดบุคคลก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' frmPersonAdd reads the person from pPID, so it is set just before the dialog opens
            ' and cleared once it closes.
            pPID = txtPID.Text
            Dim frmPersonAdd As New frmPersonAdd
            frmPersonAdd.ShowDialog()
            pPID = ""
        End If
    End Sub

    Private Sub cmdProcess_Click(sender As System.Object, e As System.EventArgs) Handles cmdProcess.Click
        Dim dsCheck As DataSet

        ' Looks for chronic-disease records with TYPEDISCH '03' whose CHRONIC text contains E10 to
        ' E14 or I1 anywhere in it.
        dsCheck = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronic  ", " WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'  AND TYPEDISCH = '03' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%' OR CHRONIC LIKE '%I1%') ")

        ' The age limit applies only when no such record exists: a person with a matching record
        ' is assessed at any age, and anyone else must be at least 40.
        If dsCheck.Tables(0).Rows.Count = 0 Then
            If tmpAge < 40 Then
                MessageBox.Show("อายุยังไม่ถึงเกณฑ์การประเมิน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' CheckDM runs before CheckCVD, and both run only after the age check passes.
        CheckDM()
        CheckCVD()

    End Sub

    Private Sub cmdNewService_Click(sender As System.Object, e As System.EventArgs) Handles cmdNewService.Click

        ' ClearData runs first, then the same control reset as after a save; tmpROWID and the
        ' history list are also emptied, so a later save has no row to target until a record is
        ' loaded again.
        ClearData()

        txtDM.Text = ""
        txtSmoke.Text = ""
        txtDM.Text = ""
        txtCHOL.Text = ""
        txtDATE_CHOL.Text = ""
        txtBP1.Text = ""
        txtBP2.Text = ""

        txtCHOL_result.Text = ""
        txtSBP.Text = ""
        txtDBP.Text = ""
        txtSBP2.Text = ""
        txtDBP2.Text = ""
        lblSBP.Text = ""
        lblDBP.Text = ""

        optCHOL0.Checked = False
        optCHOL1.Checked = False
        optDm0.Checked = False
        optDm1.Checked = False
        optSmoke0.Checked = False
        optSmoke1.Checked = False

        Panel1.BackColor = Color.WhiteSmoke
        lblCVD.Text = ""
        Label24.Text = ""

        tmpROWID = ""
        ListView1.Items.Clear()

        ' Focus goes back to the search box that matches vPSEARCH ("1" PID, "2" HN, "3" CID, "4"
        ' name); any other value leaves the focus where it is.
        If vPSEARCH = "1" Then
            txtPID.Select()

        ElseIf vPSEARCH = "2" Then
            txtHN.Select()

        ElseIf vPSEARCH = "3" Then
            txtCID.Select()

        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

    End Sub

End Class
