' Handles appointment entry for the patient in pPID. A service date is typed or picked and
' checked, and an appointment type narrows a list of ICD-10 codes. Chosen types are saved as rows
' in m_appointment. Every date written is reformatted to yyyyMMdd with 543 subtracted from the
' year. Before each insert, a lookup for the same PID, appointment date and type among rows whose
' STATUS_AF is not 8 skips duplicates, and new rows get STATUS_AF 2. After saving, ShowData
' reloads the list, while ICDSEARCH and ListView5 put the chosen code into txtPDx.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity
Imports Microsoft.Reporting.WinForms

Partial Public Class frmAppointment
    Inherits System.Windows.Forms.Form


#Region "Allocate"

    '---Allocate---

#End Region


#Region "Initial Data"


    ''' <summary>
    ''' Key code 13 is Enter. Removing slashes and underscores first means a box holding only
    ''' separators and underscore placeholders counts as empty, so nothing is checked or loaded. Any
    ''' exception raised here is swallowed.
    ''' </summary>
    Private Sub txtDATE_SERV_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDATE_SERV.KeyDown
        Try
            If e.KeyCode = 13 Then
                If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then


                    ' A bad date clears the box and tints it pink instead of loading data.
                    If Not CheckDate(txtDATE_SERV.Text) Then

                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDATE_SERV.Clear()
                        txtDATE_SERV.BackColor = Color.LightPink
                    Else
                        ShowDataAP()
                        ' Moving focus to txtAPTYPE raises the Leave handler below, so on Enter
                        ' the check and ShowDataAP run a second time.
                        txtAPTYPE.Select()
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Repeats the Enter check so a date is also validated when the user tabs or clicks away.
    ''' </summary>
    Private Sub txtDATE_SERV_Leave(sender As Object, e As System.EventArgs) Handles txtDATE_SERV.Leave
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") <> "" Then
            If Not CheckDate(txtDATE_SERV.Text) Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtDATE_SERV.Clear()
                txtDATE_SERV.BackColor = Color.LightPink
            Else
                ShowDataAP()
                txtAPTYPE.Select()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Shows the picker; its handlers below copy every chosen value back into txtDATE_SERV.
    ''' </summary>
    Private Sub cmdDDISCHARGE_Click(sender As System.Object, e As System.EventArgs)
        DateTimePicker1.Visible = True
    End Sub

    Private Sub DateTimePicker1_LostFocus(sender As Object, e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")

    End Sub

    Private Sub DateTimePicker1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' Only Enter copies the value and reloads, but the last line runs for every key, returning
    ''' focus to the text box.
    ''' </summary>
    Private Sub DateTimePicker1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtDATE_SERV.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                ShowDataAP()
            End If

        Catch ex As Exception

        End Try
        txtDATE_SERV.Select()
    End Sub

    ''' <summary>
    ''' Needs an appointment date first. It opens frmAptype, then reads gICD2 and apAPTYPE
    ''' afterwards and resets both before refreshing the ICD list.
    ''' </summary>
    Private Sub cmdLabSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdLabSearch.Click
        If txtDATE_SERV.Text.Replace("/", "").Replace("_", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันนัดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        Else

            Dim sDate As String

            ListView5.Visible = False
            Dim frmAptype As New frmAptype
            frmAptype.ShowDialog()
            ' A non-empty gICD2 is pasted unchanged into an IN(...) list, so it must already be a
            ' comma-separated list of quoted codes.
            If gICD2 <> "" Then
                Dim dsAdd As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APTYPE_CODE", "l_aptype", " WHERE APTYPE_CODE IN(" & gICD2 & ") ORDER BY APTYPE_CODE")
                If dsAdd.Tables(0).Rows.Count > 0 Then

                    ' Each type found gets its own appointment row. Types already booked for this
                    ' patient on this date are skipped, so reselecting the same types adds
                    ' nothing.
                    For j As Integer = 0 To dsAdd.Tables(0).Rows.Count - 1
                        sDate = sDATE_SERV
                        ' The date is formatted as yyyyMMdd, and 543 comes off the first four
                        ' digits. For example, "25670315" becomes 2567 - 543 = 2024, plus "0315",
                        ' giving "20240315".
                        sDate = CDate(sDate).ToString("yyyyMMdd")
                        sDate = CDbl(sDate.ToString.Substring(0, 4) - 543) & sDate.ToString.Substring(4, 4)

                        Dim sAppoint As String = txtDATE_SERV.Text
                        sAppoint = CDate(sAppoint).ToString("yyyyMMdd")
                        sAppoint = CDbl(sAppoint.ToString.Substring(0, 4) - 543) & sAppoint.ToString.Substring(4, 4)

                        Dim APTYPE As String = dsAdd.Tables(0).Rows(j)!APTYPE_CODE
                        ' The year is the first four characters of the server time, less 543,
                        ' followed by the next ten characters unchanged.
                        Dim sD_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                        Dim sSTATUS_AF As String = ""
                        Dim sICD As String
                        sICD = ""
                        Dim dsCheckAPIcd As DataSet

                        ' Only the first ICD mapped to the type is used as APDIAG; a type with no
                        ' mapping is saved with an empty diagnosis.
                        dsCheckAPIcd = ClsBusiness.Lc_Business.SELECT_TABLE("ICD", "l_aptype_icd", " WHERE APTYPE = '" & EscapeSqlText(APTYPE) & "'")
                        If dsCheckAPIcd.Tables(0).Rows.Count > 0 Then
                            sICD = dsCheckAPIcd.Tables(0).Rows(0)!ICD
                        Else
                            sICD = ""
                        End If

                        Dim dsAPRemark As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_appointment ", " WHERE PID = '" & EscapeSqlText(pPID) & "' AND APDATE = '" & sAppoint & "' AND APTYPE = '" & EscapeSqlText(APTYPE) & "'  AND STATUS_AF <> '8' ")
                        If dsAPRemark.Tables(0).Rows.Count = 0 Then
                            ' The remark is written from sSTATUS_AF, which is always empty here.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & EscapeSqlText(pPID) & "','" & sSEQ & "','" & sCLINIC & "','" & sDate & "','" & sAppoint & "','" & EscapeSqlText(APTYPE) & "','" & EscapeSqlText(sICD) & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & "2" & "','" & EscapeSqlText(sSTATUS_AF) & "'")

                        End If

                    Next


                End If

                ShowData()

            Else
                ' When nothing was returned in gICD2, a single type left in apAPTYPE is copied
                ' into the box and its name looked up.
                If apAPTYPE <> "" Then
                    txtAPTYPE.Text = apAPTYPE
                    lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)

                End If



            End If

            gICD2 = ""
            apAPTYPE = ""
            ICDSEARCH()
        End If
    End Sub

    Private Sub txtAPTYPE_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtAPTYPE.KeyDown
        If e.KeyCode = Keys.Enter Then

            lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
            txtPDx.Select()
            ICDSEARCH()

        End If
    End Sub

    Private Sub txtAPTYPE_Leave(sender As Object, e As System.EventArgs) Handles txtAPTYPE.Leave
        lblAPTYPE.Text = ClsBusiness.Lc_Business.SELECT_NAME_APTYPE(txtAPTYPE.Text)
    End Sub

    ''' <summary>
    ''' Builds the code filter from the vICD10, vICD10TM and vICD10TMD flags. Only the first enabled
    ''' term lacks a leading OR; for example, flags 0, 1, 1 give "10TM = 'Y' OR 10TMD = 'Y'". The
    ''' query joins l_icd10 to l_aptype_icd so that only codes mapped to the typed type appear.
    ''' </summary>
    Private Sub ICDSEARCH()
        Dim ds As DataSet
        Dim WHO As String = ""
        Dim D_10TM As String = ""
        Dim D_10TMD As String = ""
        Dim Str_sql_2 As String = ""
        Dim Str_sql_3 As String = ""

        If vICD10 = "1" Then
            WHO = " WHO = 'Y' "
        End If
        If vICD10TM = "1" And vICD10 = "1" Then
            D_10TM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            D_10TM = " 10TM = 'Y' "
        End If
        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            D_10TMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            D_10TMD = " 10TMD = 'Y' "
        End If

        Str_sql_2 = " WHERE VALID = 'T' AND (" & WHO & D_10TM & D_10TMD & ") AND  APTYPE = '" & txtAPTYPE.Text.Replace("\", "\\").Replace("'", "''") & "' ORDER BY CODE"


        ' Errors are swallowed, leaving the list and picPdx as they were.
        Try
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10 A JOIN l_aptype_icd B ON(A.CODE = B.ICD) ", Str_sql_2)

            If ds.Tables(0).Rows.Count > 0 Then
                ListView5.Visible = True
                DisplayDataPdx(ds)
                picPdx.Visible = False
            Else
                ListView5.Visible = False
                picPdx.Visible = True
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Fills ListView5 with one item per row, in the column order CODE, VALID, DESC_THAI, DESC_ENG,
    ''' SEX, AGEMIN, AGEMAX and AGEDMIN, showing "-" for nulls. ListView5Action depends on CODE
    ''' staying first.
    ''' </summary>
    Private Sub DisplayDataPdx(ByVal ds As DataSet)
        Dim objItem() As String = Nothing
        Cursor.Current = Cursors.WaitCursor

        Try
            ListView5.Items.Clear()
            ' BeginUpdate suspends repainting until EndUpdate, so the rows are drawn once rather
            ' than per row.
            ListView5.BeginUpdate()

            Dim item As ListViewItem
            Dim dr As DataRow
            Dim i As Integer

            For i = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                If Not IsDBNull(dr!CODE) Then
                    item = ListView5.Items.Add(dr!CODE)
                Else
                    item = ListView5.Items.Add("-")
                End If

                If Not IsDBNull(dr!VALID) Then
                    item.SubItems.Add(dr!VALID)
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr!DESC_THAI) Then
                    item.SubItems.Add(dr!DESC_THAI)
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr!DESC_ENG) Then
                    item.SubItems.Add(dr!DESC_ENG)
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr!SEX) Then
                    item.SubItems.Add(dr!SEX)
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr!AGEMIN) Then
                    item.SubItems.Add(dr!AGEMIN)
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr!AGEMAX) Then
                    item.SubItems.Add(dr!AGEMAX)
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr!AGEDMIN) Then
                    item.SubItems.Add(dr!AGEDMIN)
                Else
                    item.SubItems.Add("-")
                End If

                ' Even rows are ivory. A STATUS of 0 is checked second, so its pink overrides the
                ' stripe.
                If (item.Index Mod 2 = 0) Then
                    item.BackColor = Color.Ivory
                End If
                If dr!STATUS = "0" Then
                    item.BackColor = Color.LightPink
                End If

            Next
            ListView5.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' If several rows are selected, the last one wins. If none are, tmpDiagcode keeps its previous
    ''' value, so deselecting does not clear txtPDx.
    ''' </summary>
    Private Sub ListView5Action()

        Dim items As ListViewItem

        For i As Integer = 0 To ListView5.SelectedItems.Count - 1
            items = ListView5.SelectedItems(i)
            tmpDiagcode = items.SubItems(0).Text
        Next

        txtPDx.Text = tmpDiagcode
        txtPDxDesc.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI)
        ToolTip1.SetToolTip(txtPDxDesc, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtPDx.Text, icdTHAI2))

    End Sub

    Private Sub ListView5_Click(sender As System.Object, e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False


    End Sub

    ''' <summary>
    ''' Selection changes also fire on deselection, which is why ListView5Action tolerates an empty
    ''' selection.
    ''' </summary>
    Private Sub ListView5_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged

        ListView5Action()
    End Sub

    Private Sub ListView5_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown

        Try
            ' Enter hides the list, runs SearchDrugDose and opens the remark drop-down for the
            ' next step.
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
                SearchDrugDose()
                cboRemark.Focus()
                cboRemark.DroppedDown = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Saves one appointment from the form fields, with the same date conversion and duplicate rule
    ''' as the type-picker path. After a save, the date, type and diagnosis are kept in apAPDATE,
    ''' apAPTYPE and apDIAG.
    ''' </summary>
    Private Sub cmdAddData_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddData.Click


        If txtDATE_SERV.Text.Replace("_", "").Replace("/", "") = "" Then
            MessageBox.Show("กรุณากำหนดวันนัดหมายบริการก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtDATE_SERV.Select()
            Exit Sub
        ElseIf txtAPTYPE.Text = "" Then
            MessageBox.Show("กรุณากำหนดกิจกรรมการนัดหมายก่อน!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPDx.Select()
            Exit Sub
        End If


        Dim dsAppoint As DataSet
        Dim sSDate, sAppoint As String
        sSDate = sDATE_SERV
        sSDate = CDate(sSDate).ToString("yyyyMMdd")
        sSDate = CDbl(sSDate.ToString.Substring(0, 4) - 543) & sSDate.ToString.Substring(4, 4)

        sAppoint = txtDATE_SERV.Text
        sAppoint = CDate(sAppoint).ToString("yyyyMMdd")
        sAppoint = CDbl(sAppoint.ToString.Substring(0, 4) - 543) & sAppoint.ToString.Substring(4, 4)

        Dim sD_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' SelectedValue can be Nothing when no remark is chosen; EscapeSqlText turns that into an
        ' empty string.
        Dim sREMARK As String = cboRemark.SelectedValue
        dsAppoint = ClsBusiness.Lc_Business.SELECT_TABLE("PID", " m_appointment ", " WHERE PID = '" & EscapeSqlText(pPID) & "' AND APDATE = '" & sAppoint & "' AND APTYPE = '" & txtAPTYPE.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' ")
        ' An existing row for the same patient, date and type, not in status 8, blocks the insert
        ' and selects the type text for correction.
        If dsAppoint.Tables(0).Rows.Count > 0 Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีการบันทึกไปแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtAPTYPE.SelectAll()
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_appointment (HOSPCODE,PID,SEQ,CLINIC,DATE_SERV,APDATE,APTYPE,APDIAG,PROVIDER,D_UPDATE,USER_REC,STATUS_AF,REMARK)", "'" & vHcode & "','" & EscapeSqlText(pPID) & "','" & sSEQ & "','" & sCLINIC & "','" & sSDate & "','" & sAppoint & "','" & txtAPTYPE.Text.Replace("\", "\\").Replace("'", "''") & "','" & txtPDx.Text.Replace("\", "\\").Replace("'", "''") & "','" & sPROVIDER & "','" & sD_UPDATE & "','" & vUSERID & "','" & "2" & "','" & EscapeSqlText(sREMARK) & "'")
            apAPDATE = txtDATE_SERV.Text
            apAPTYPE = txtAPTYPE.Text
            apDIAG = txtPDx.Text
            ShowData()

        End If

    End Sub

    ''' <summary>
    ''' Loads every appointment for pPID except status 8, newest APDATE first. Printing is enabled
    ''' only when at least one row exists.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_appointment ", " WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8' ORDER BY APDATE DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintDrug.Enabled = True
        Else

            ListView1.Items.Clear()
            cmdPrintDrug.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Doubles backslashes and single quotes so a value can sit inside a quoted SQL literal. For
    ''' example, O'Neil\ becomes O''Neil\\. Nothing yields an empty string.
    ''' </summary>
    Private Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
#End Region


End Class
