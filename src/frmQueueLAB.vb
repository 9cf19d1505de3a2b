' Records laboratory results for the current patient visit, keeps them in the n_labfu_q table, and
' prints specimen tube labels for them. The patient, visit date and visit sequence come from
' shared variables such as pPID, sDATE_SERV and qSEQ, and every query filters on them. A lab is
' chosen by search, by a preset button or by clicking a grid row, which loads its price data into
' the tmp fields. CheckData validates the entry into chkData, and the add, save and delete
' handlers write through the business-entity helpers before Showdata reloads the grid. Labels are
' built into dsRpt, then either previewed or rendered to in-memory EMF pages that PrintPage draws
' one by one.
Imports System.IO
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Imports MySql.Data.MySqlClient

Public Class frmQueueLAB

    ''' <summary>
    ''' Cost of the currently chosen lab, read from l_labprice.LABCOST and written into the COST
    ''' column on insert and save.
    ''' </summary>
    Dim tmpLABCOST As Double = 0.0
    Dim tmpCHARGEITEM As String = ""
    ''' <summary>
    ''' LABFU_CODE of the chosen lab, stored as LABTEST on insert and update.
    ''' </summary>
    Dim tmpLABFU As String = ""
    ''' <summary>
    ''' Visit sequence used in every read and insert; the Load handler sets it to "XXXXX" when qSEQ
    ''' is empty, so rows added without a visit are filed and shown under that value.
    ''' </summary>
    Dim tmpSEQ As String = ""
    ''' <summary>
    ''' "1" means the result is picked from the cboLabResult list; "0" means it is typed as a number
    ''' and formatted on Enter or leave.
    ''' </summary>
    Dim tmpResultType As String = ""
    ''' <summary>
    ''' Outcome of the last CheckData run; cmdSave refuses to write while it is False.
    ''' </summary>
    Dim chkData As Boolean = False
    ''' <summary>
    ''' ROWID of the grid row being edited, used as the key by cmdSave and cmdDel.
    ''' </summary>
    Dim tmpROWID As String = ""

    ''' <summary>
    ''' Declared as Object, so the Name and value assignments in cmdLableLab are resolved late at
    ''' run time.
    ''' </summary>
    Private CurrentReportDataSource As Object = New ReportDataSource
    ''' <summary>
    ''' Holds the single label table built by PrintLabLabel for the report.
    ''' </summary>
    Private dsRpt As New DataSet
    ''' <summary>
    ''' One MemoryStream per rendered label page, filled by CreateStream during Export and read by
    ''' PrintPage.
    ''' </summary>
    Private m_streams As IList(Of Stream)
    ''' <summary>
    ''' Index of the next page in m_streams to draw; Print resets it to 0 before each job.
    ''' </summary>
    Private m_currentPageIndex As Integer

    ''' <summary>
    ''' Builds the grid columns, binds the provider list, fixes the visit sequence and then loads
    ''' the saved results.
    ''' </summary>
    Private Sub frmQueueLAB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboLabResult.Visible = False
        Me.Text = "บันทึกผลการตรวจทางห้องปฏิบัติการ ของ " & sName
        cmdSave.Enabled = False
        cmdDel.Enabled = False
        txtDATE_SERV.Text = sDATE_SERV
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            ' Zero-width columns keep raw values such as DATE_SERV, RESULT and CODE_ID in the row
            ' without showing them; the row's own text (sub-item 0) is the ROWID that
            ' ListViewAction and Button1 read back.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Center)
            .Columns.Add("การตรวจ", 350, HorizontalAlignment.Left)
            .Columns.Add("RESULT", 0, HorizontalAlignment.Center)
            .Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่ปรับปรุงข้อมูล", 200, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Only providers with STATUS '1' are listed, labelled "code : prename name surname" and
        ' valued by PROVIDER code.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", " WHERE A.STATUS = '1' ORDER BY NAME")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboProviderLab
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If
        ' An empty qSEQ would otherwise match rows that have a blank SEQ, so a fixed placeholder
        ' is used instead.
        If qSEQ = "" Then
            tmpSEQ = "XXXXX"
        Else
            tmpSEQ = qSEQ
        End If
        Call Showdata()

    End Sub

    ''' <summary>
    ''' Reloads the grid for this patient and sequence, newest service date first; rows with
    ''' STATUS_AF '8' are soft-deleted by cmdDel and are left out here.
    ''' </summary>
    Private Sub Showdata()

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", " n_labfu_q ", " WHERE PID = '" & pPID & "' AND SEQ = '" & tmpSEQ & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        ' With no rows the grid is cleared, because DisplayData is not called.
        If ds.Tables(0).Rows.Count > 0 Then Call DisplayData(ds) Else ListView1.Items.Clear()

    End Sub

    ''' <summary>
    ''' Fills one grid row per record in the order the columns were added, so every branch must add
    ''' exactly one sub-item per column to keep the later columns aligned.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim col() As String = Nothing
        Dim DATE_SERV As String = ""
        Dim D_DATE_SERV As String = ""
        Try
            Dim dr As DataRow
            Dim lvt As ListViewItem
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' The item text is ROWID, which becomes SubItems(0) and is the key used when a row
                ' is clicked or marked.
                lvt = ListView1.Items.Add(dr("ROWID"))
                If Not IsDBNull(dr("DATE_SERV")) Then
                    If dr("DATE_SERV") <> "" Then
                        lvt.SubItems.Add(dr("DATE_SERV"))
                        ' The stored yyyyMMdd date has 543 added to its year before it is parsed
                        ' in the current culture, e.g. "20240115" becomes "25670115" and is shown
                        ' as "d MMM yyyy".
                        lvt.SubItems.Add(Date.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        D_DATE_SERV = Date.ParseExact((CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543) & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        lvt.SubItems.Add("")
                        lvt.SubItems.Add("")
                    End If
                Else
                    lvt.SubItems.Add("")
                    lvt.SubItems.Add("")
                End If
                If Not IsDBNull(dr("LAB_CODE")) Then
                    ' The lab column shows "code : name", with the name looked up per row through
                    ' SELECT_NAME_LAB.
                    lvt.SubItems.Add(dr("LAB_CODE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_LAB(dr("LAB_CODE")))
                Else
                    lvt.SubItems.Add("ไม่บันทึก")
                End If
                If Not IsDBNull(dr("LABRESULT")) Then
                    lvt.SubItems.Add(dr("LABRESULT"))
                Else
                    lvt.SubItems.Add("ไม่บันทึก")
                End If
                ' If the lab has entries in l_lab_result, the result is a coded value and its
                ' description is shown; otherwise the raw LABRESULT is shown again.
                Dim dsLabR As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & dr("LAB_CODE") & "'")
                If dsLabR.Tables(0).Rows.Count > 0 Then
                    lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(dr("LAB_CODE"), dr("LABRESULT")))
                Else
                    lvt.SubItems.Add(dr("LABRESULT"))
                End If
                If Not IsDBNull(dr("CODE_ID")) Then
                    lvt.SubItems.Add(dr("CODE_ID"))
                Else
                    lvt.SubItems.Add("")
                End If
                ' The unit is looked up from the lab code on every row rather than stored with the
                ' record.
                lvt.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(dr("LAB_CODE")))
                If Not IsDBNull(dr("D_UPDATE")) Then
                    If dr("D_UPDATE") <> "" Then
                        ' The first eight characters are parsed as a date to test validity; only
                        ' when CheckDate accepts it is the full fourteen-character value reparsed
                        ' with the time, so D_UPDATE must hold yyyyMMddHHmmss.
                        Dim D_UPDATE As Date = Date.ParseExact((CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543) & dr("D_UPDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If Not CheckDate(D_UPDATE.ToString("dd/MM/yyyy")) Then
                            lvt.SubItems.Add("")
                        Else
                            D_UPDATE = Date.ParseExact((CDbl(dr("D_UPDATE").ToString.Substring(0, 4)) + 543) & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
                            lvt.SubItems.Add(D_UPDATE.ToString("d MMM yyyy HH:mm:ss"))
                        End If
                    Else
                        lvt.SubItems.Add("")
                    End If
                Else
                    lvt.SubItems.Add("")
                End If
                ' Even rows get a light tint for readability.
                If lvt.Index Mod 2 = 0 Then
                    lvt.BackColor = Color.MintCream
                End If
                ' FILE_ID '1' is set by Button1 for rows marked as collected; that colour
                ' overrides the alternating tint.
                If Not IsDBNull(dr("FILE_ID")) Then
                    If dr("FILE_ID") = "1" Then
                        lvt.BackColor = Color.YellowGreen
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the lab search dialog and reads back either one code in sLAB_CODE, which is loaded
    ''' into the form for editing, or a comma-separated list in gICD2, whose codes are each inserted
    ''' straight away.
    ''' </summary>
    Private Sub cmdLabSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabSearch.Click

        ' Cleared before the dialog so that a list left over from an earlier search is not
        ' inserted again.
        gICD2 = ""
        Dim frmS As New frmLabSearch
        frmS.ShowDialog()
        ' Clears the entry fields first, which also resets txtLABPAY to "0.00" before the bulk
        ' inserts below read it.
        Call ClearDataLabFu()
        If sLAB_CODE <> "" Then
            txtLABCODE.Text = sLAB_CODE
            ' Only active price rows (STATUS '1') are used; price, unit, cost, result type, LABFU
            ' code and charge item are all taken from the first match.
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & Trim(txtLABCODE.Text) & "' AND STATUS = '1' ")
            If ds.Tables(0).Rows.Count > 0 Then
                txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC").ToString & " (" & ds.Tables(0).Rows(0)("LAB_DESC_ENG").ToString & ")"
                lblLabPrice.Text = ds.Tables(0).Rows(0)("LABPRICE").ToString
                lblLABUNIT.Text = ds.Tables(0).Rows(0)("UNIT").ToString
                tmpLABCOST = CDbl(ds.Tables(0).Rows(0)("LABCOST").ToString)
                tmpResultType = ds.Tables(0).Rows(0)("RESULT_TYPE").ToString
                tmpLABFU = ds.Tables(0).Rows(0)("LABFU_CODE").ToString
                tmpCHARGEITEM = ds.Tables(0).Rows(0)("CHARGEITEM").ToString
                ' Result type "1" shows the coded-result list; any other value sends focus to the
                ' numeric result box with its text selected.
                If tmpResultType = "1" Then
                    cboLabResult.Visible = True
                    Call LabResult()
                Else
                    cboLabResult.Visible = False
                    txtLABRESULT.Select()
                    txtLABRESULT.SelectAll()
                End If
            End If
        End If
        ' Cleared so the next dialog does not reuse this code.
        sLAB_CODE = ""
        If gICD2 <> "" Then
            Dim ICD2() As String
            ICD2 = gICD2.Split(","c)
            ' Each listed code is loaded exactly as a single selection would be and then inserted
            ' as a new row with result '0.00' and STATUS_AF '1'.
            For Each II As String In ICD2
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & MySqlHelper.EscapeString(II) & "' AND STATUS = '1' ")
                If ds.Tables(0).Rows.Count > 0 Then
                    txtLABCODE.Text = II
                    txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC").ToString & " (" & ds.Tables(0).Rows(0)("LAB_DESC_ENG").ToString & ")"
                    lblLabPrice.Text = ds.Tables(0).Rows(0)("LABPRICE").ToString
                    lblLABUNIT.Text = ds.Tables(0).Rows(0)("UNIT").ToString
                    tmpLABCOST = CDbl(ds.Tables(0).Rows(0)("LABCOST").ToString)
                    tmpResultType = ds.Tables(0).Rows(0)("RESULT_TYPE").ToString
                    tmpLABFU = ds.Tables(0).Rows(0)("LABFU_CODE").ToString
                    tmpCHARGEITEM = ds.Tables(0).Rows(0)("CHARGEITEM").ToString
                    If tmpResultType = "1" Then
                        cboLabResult.Visible = True
                        Call LabResult()
                    Else
                        cboLabResult.Visible = False
                        txtLABRESULT.Select()
                        txtLABRESULT.SelectAll()
                    End If
                End If
                Dim DATE_SERV As Date = sDATE_SERV
                Dim D_DATE_SERV As String = DATE_SERV.ToString("yyyyMMdd")
                ' Takes 543 off the year of the visit date to give the stored format, e.g.
                ' "25670115" becomes "20240115".
                D_DATE_SERV = CDbl(D_DATE_SERV.ToString.Substring(0, 4)) - 543 & D_DATE_SERV.ToString.Substring(4, 4)
                ' Same year shift on the server time; the value needs at least fourteen
                ' characters, four for the year and ten for the month through the seconds.
                Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                Try
                    ' A failing insert is ignored and the loop moves on to the next code.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_labfu_q (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF)", _
                                               "'" & vHcode & "','" & pPID & "','" & tmpSEQ & "','" & _
                                               D_DATE_SERV & "','" & _
                                               tmpLABFU & "','0.00','" & _
                                               D_UPDATE & "','" & _
                                               vUSERID & "','" & _
                                               txtLABCODE.Text & "','" & _
                                               CDbl(lblLabPrice.Text).ToString("0.00") & "','" & _
                                               tmpLABCOST.ToString("0.00") & "','" & _
                                               CDbl(txtLABPAY.Text).ToString("0.00") & "','" & _
                                               tmpCHARGEITEM & "','1'")
                Catch ex As Exception
                End Try
            Next

            Call ClearDataLabFu()

        End If
        gICD2 = ""
        ' Validation runs before the reload so the field colours reflect whatever is left in the
        ' form.
        Call CheckData()
        Call Showdata()

    End Sub

    ''' <summary>
    ''' Binds cboLabResult to the coded results of the lab in txtLABCODE, showing LAB_DESC and
    ''' returning LAB_VALUE; when the lab has none, the list keeps its earlier contents.
    ''' </summary>
    Private Sub LabResult()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_lab_result", " WHERE LAB_CODE = '" & MySqlHelper.EscapeString(txtLABCODE.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            With cboLabResult
                .DataSource = ds.Tables(0)
                .DisplayMember = "LAB_DESC"
                .ValueMember = "LAB_VALUE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sets chkData and colours each field pink when it fails or light yellow when it passes;
    ''' cmdSave relies on the flag.
    ''' </summary>
    Private Sub CheckData()
        chkData = True
        ' Slashes and spaces are removed and the rest is converted with CBool, so a date such as
        ' "15/01/2567" becomes the non-zero number 15012567 and passes.
        If Not CBool(txtDATE_SERV.Text.Replace("/", "").Replace(" ", "")) Then
            chkData = False
            txtDATE_SERV.BackColor = Color.LightPink
        Else
            txtDATE_SERV.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        If Not CheckLABCODE(txtLABCODE.Text) Then
            chkData = False
            txtLABCODE.BackColor = Color.LightPink
        Else
            txtLABCODE.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        End If
        ' Labs that CheckLAB does not accept need a typed result greater than zero; labs it
        ' accepts need a selected list value instead.
        If Not CheckLAB(txtLABCODE.Text) Then
            If CDbl(txtLABRESULT.Text) <= 0 Then
                chkData = False
                txtLABRESULT.BackColor = Color.LightPink
            Else
                txtLABRESULT.BackColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
            End If
        Else
            If cboLabResult.SelectedValue = "" Then
                chkData = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter reformats the paid amount with grouping, e.g. "1234.5" becomes "1,234.50", then moves
    ''' to the result box; text that is not a number shows an error and keeps focus.
    ''' </summary>
    Private Sub txtLABPAY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABPAY.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtLABPAY.Text = CDbl(txtLABPAY.Text).ToString("#,##0.00")
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtLABPAY.SelectAll()
                    Exit Sub
                End Try
                txtLABRESULT.Select()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same amount formatting when focus leaves the field, so the value is normalised
    ''' however the user moves on.
    ''' </summary>
    Private Sub txtLABPAY_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABPAY.Leave
        Try
            txtLABPAY.Text = CDbl(txtLABPAY.Text).ToString("#,##0.00")
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtLABPAY.SelectAll()
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Only numeric result types are reformatted, e.g. "5" becomes "5.00"; after validation, focus
    ''' goes to Add when adding a new row and to Save when editing.
    ''' </summary>
    Private Sub txtLABRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLABRESULT.KeyDown
        If tmpResultType = "0" Then
            Try
                If e.KeyCode = Keys.Enter Then
                    Try
                        txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                        Call CheckData()
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtLABRESULT.SelectAll()
                        Exit Sub
                    End Try
                    If cmdOtherAdd.Enabled = True Then
                        cmdOtherAdd.Focus()
                    Else
                        cmdSave.Focus()
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Formats and validates a numeric result when focus leaves, so a value typed without pressing
    ''' Enter is still checked.
    ''' </summary>
    Private Sub txtLABRESULT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLABRESULT.Leave
        If tmpResultType = "0" Then
            Try
                txtLABRESULT.Text = CDbl(txtLABRESULT.Text).ToString("#0.00")
                Call CheckData()
            Catch ex As Exception
                MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtLABRESULT.SelectAll()
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen coded value into txtLABRESULT, which the insert in cmdOtherAdd reads for
    ''' both result types.
    ''' </summary>
    Private Sub cboLabResult_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLabResult.SelectionChangeCommitted
        txtLABRESULT.Text = cboLabResult.SelectedValue
        Call CheckData()
    End Sub

    ''' <summary>
    ''' Inserts the lab currently in the form as a new row for this visit, then reloads the grid.
    ''' </summary>
    Private Sub cmdOtherAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOtherAdd.Click

        If txtLABCODE.Text = "" Then
            MessageBox.Show("กรุณาเลือกชนิด LAB ที่ทำการตรวจก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim DATE_SERV As Date = sDATE_SERV
        Dim D_DATE_SERV As String = DATE_SERV.ToString("yyyyMMdd")
        D_DATE_SERV = CDbl(D_DATE_SERV.ToString.Substring(0, 4)) - 543 & D_DATE_SERV.ToString.Substring(4, 4)
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Try

            ' The new row gets STATUS_AF '1', LAB_TYPE '1' and empty LAB_ORDER and LAB_PROFILE;
            ' only the result text is escaped.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_labfu_q (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_TYPE,LAB_PROFILE)", _
                                               "'" & vHcode & "','" & pPID & "','" & tmpSEQ & "','" & _
                                               D_DATE_SERV & "','" & _
                                               tmpLABFU & "','" & _
                                               MySqlHelper.EscapeString(txtLABRESULT.Text) & "','" & _
                                               D_UPDATE & "','" & _
                                               vUSERID & "','" & _
                                               txtLABCODE.Text & "','" & _
                                               CDbl(lblLabPrice.Text).ToString("0.00") & "','" & _
                                               tmpLABCOST.ToString("0.00") & "','" & _
                                               CDbl(txtLABPAY.Text).ToString("0.00") & "','" & _
                                               tmpCHARGEITEM & "','1','','1','' ")

            ' For this lab code a second row is derived from the entered result, qSex and qAge and
            ' inserted under code 0581904 with zero prices.
            If txtLABCODE.Text = "0581902" Then
                Dim tmpValue As String = ""
                If qSex = "1" Then
                    ' The threshold and exponent depend on sex and on which side of the threshold
                    ' the result falls; e.g. qSex "1", result 1.8 and age 50 gives 144 × 2^-1.299
                    ' × 0.993^50 ≈ 144 × 0.4064 × 0.7038 ≈ 41.19.
                    If CDbl(txtLABRESULT.Text) <= 0.9 Then
                        tmpValue = (144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ -0.411) * (0.993 ^ CDbl(qAge))).ToString("0.00")
                    Else
                        tmpValue = (144 * ((CDbl(txtLABRESULT.Text) / 0.9) ^ -1.299) * (0.993 ^ CDbl(qAge))).ToString("0.00")
                    End If
                Else
                    If CDbl(txtLABRESULT.Text) <= 0.7 Then
                        tmpValue = (144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ -0.329) * (0.993 ^ CDbl(qAge))).ToString("0.00")
                    Else
                        tmpValue = (144 * ((CDbl(txtLABRESULT.Text) / 0.7) ^ -1.299) * (0.993 ^ CDbl(qAge))).ToString("0.00")
                    End If
                End If
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_labfu_q (HOSPCODE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF)", _
                                            "'" & vHcode & "','" & pPID & "','" & tmpSEQ & "','" & _
                                            D_DATE_SERV & "','15','" & _
                                            tmpValue & "','" & _
                                            D_UPDATE & "','" & _
                                            vUSERID & "','0581904','0.00','0.00','0.00','07','1'")
            End If


        Catch ex As Exception

        End Try
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Loads the clicked row into the form for editing and switches the buttons between edit mode
    ''' (Save and Delete) and add mode (Add).
    ''' </summary>
    Private Sub ListViewAction()
        Dim ds As DataSet
        ' With several rows selected, the last one wins; with none selected, tmpROWID keeps its
        ' previous value.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(i)
            tmpROWID = lvi.SubItems(0).Text
        Next
        If tmpROWID <> "" Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_labfu_q", " WHERE ROWID = '" & tmpROWID & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                If ds.Tables(0).Rows(0)("DATE_SERV") <> "" Then
                    ' Reverses the stored date the same way DisplayData does and shows it as
                    ' dd/MM/yyyy.
                    txtDATE_SERV.Text = Date.ParseExact(ds.Tables(0).Rows(0)("DATE_SERV").Substring(0, 4) + 543 & ds.Tables(0).Rows(0)("DATE_SERV").Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATE_SERV.Text = ""
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("LAB_CODE")) Then
                    txtLABCODE.Text = ds.Tables(0).Rows(0)("LAB_CODE")
                    txtLAB.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB(ds.Tables(0).Rows(0)("LAB_CODE"))
                    ' The LABFU code is looked up again from the lab code so a later save writes
                    ' the current mapping.
                    tmpLABFU = ClsBusiness.Lc_Business.SELECT_NAME_LABFU(ds.Tables(0).Rows(0)("LAB_CODE"))
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("PRICE")) Then
                    lblLabPrice.Text = ds.Tables(0).Rows(0)("PRICE")
                Else
                    lblLabPrice.Text = "0.00"
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("PAYPRICE")) Then
                    txtLABPAY.Text = ds.Tables(0).Rows(0)("PAYPRICE")
                Else
                    txtLABPAY.Text = "0.00"
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0)("LABRESULT")) Then
                    ' The result type is decided by CheckLAB here rather than read from
                    ' l_labprice; for list labs the combo is rebound before its stored value is
                    ' selected.
                    If CheckLAB(txtLABCODE.Text) Then
                        tmpResultType = "1"
                        Call LabResult()
                        cboLabResult.Visible = True
                        cboLabResult.SelectedValue = ds.Tables(0).Rows(0)("LABRESULT")
                    Else
                        tmpResultType = "0"
                        cboLabResult.Visible = False
                        txtLABRESULT.Text = ds.Tables(0).Rows(0)("LABRESULT")
                    End If
                End If
                lblLABUNIT.Text = ClsBusiness.Lc_Business.SELECT_NAME_LAB_UNIT(ds.Tables(0).Rows(0)("LAB_CODE"))
            End If
            cmdSave.Enabled = True
            cmdDel.Enabled = True
            cmdOtherAdd.Enabled = False
        Else
            cmdSave.Enabled = False
            cmdDel.Enabled = False
            cmdOtherAdd.Enabled = True
        End If
        ' Validation runs at once so the colours and chkData match the loaded row.
        Call CheckData()
    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Call ListViewAction()
    End Sub

    ''' <summary>
    ''' Resets the lab entry fields; the price label is left blank and the amounts return to "0.00".
    ''' </summary>
    Private Sub ClearDataLabFu()
        txtLABCODE.Text = ""
        txtLAB.Text = ""
        lblLabPrice.Text = ""
        txtLABPAY.Text = "0.00"
        cboLabResult.Visible = False
        txtLABRESULT.Text = "0.00"
    End Sub

    ''' <summary>
    ''' Soft-deletes the row in tmpROWID by setting STATUS_AF to '8', which Showdata filters out,
    ''' and records the user and time.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " STATUS_AF = '8', D_UPDATE = '" & _
                                               D_UPDATE & "',USER_REC = '" & _
                                               vUSERID & "' ", "ROWID = '" & _
                                               MySqlHelper.EscapeString(tmpROWID) & "'")
        Call ClearDataLabFu()
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Writes the edited lab, result, amounts and a new update time back to the row in tmpROWID.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If txtDATE_SERV.Text.Replace("/", "").Replace(" ", "") = "" Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ ไม่สามารถบันทึกได้", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim LABFU As String = tmpLABFU
        Dim LABCODE As String = txtLABCODE.Text
        Dim LABPAY As String = txtLABPAY.Text
        Dim LABPRICE As String = lblLabPrice.Text
        Dim LABCOST As String = tmpLABCOST
        Dim LABRESULT As String = ""
        ' Labs not accepted by CheckLAB save the typed text; list labs save the selected value, or
        ' an empty string when nothing is selected.
        If Not CheckLAB(txtLABCODE.Text) Then
            LABRESULT = txtLABRESULT.Text
        Else
            If cboLabResult.SelectedValue <> "" Then
                LABRESULT = cboLabResult.SelectedValue
            Else
                LABRESULT = ""
            End If
        End If
        Dim STATUS_AF As String = ""
        STATUS_AF = "1"
        Dim D_UPDATE As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' chkData comes from the last CheckData run, which the load, edit and result handlers
        ' trigger.
        If chkData = False Then
            MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ กรุณาบันทึกข้อมูลให้ครบถ้วนก่อน", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", " LAB_CODE = '" & MySqlHelper.EscapeString(LABCODE) & "',LABTEST = '" & _
                                             MySqlHelper.EscapeString(tmpLABFU) & "',LABRESULT = '" & _
                                             MySqlHelper.EscapeString(LABRESULT) & "',PAYPRICE  = '" & _
                                             MySqlHelper.EscapeString(LABPAY) & "',PRICE = '" & _
                                             MySqlHelper.EscapeString(LABPRICE) & "',COST = '" & _
                                             MySqlHelper.EscapeString(LABCOST) & "',D_UPDATE = '" & _
                                             D_UPDATE & "', STATUS_AF = '" & _
                                             STATUS_AF & "' ", "ROWID = '" & _
                                             MySqlHelper.EscapeString(tmpROWID) & "'")
        Catch ex As Exception
        End Try
        ' All three buttons are disabled afterwards, so another row must be clicked before the
        ' next edit.
        Call ClearDataLabFu()
        cmdDel.Enabled = False
        cmdSave.Enabled = False
        cmdOtherAdd.Enabled = False
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Checks or unchecks every grid row, and enables label printing only when all rows are
    ''' checked.
    ''' </summary>
    Private Sub checkLabAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkLabAll.Click
        If checkLabAll.Checked = True Then
            For i As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = True
            Next
            cmdLableLab.Enabled = True
        Else
            For i As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
            cmdLableLab.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter accepts a provider code only if CheckPROVIDER passes it, then selects the matching
    ''' entry in the provider list.
    ''' </summary>
    Private Sub txtProviderLab_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProviderLab.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    If Not CheckPROVIDER(txtProviderLab.Text) Then
                        MessageBox.Show("บันทึกผู้ให้บริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtProviderLab.SelectAll()
                        Exit Sub
                    Else
                        cboProviderLab.SelectedValue = txtProviderLab.Text()
                    End If
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the typed provider code in step with a choice made in the list.
    ''' </summary>
    Private Sub cboProviderLab_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProviderLab.SelectionChangeCommitted
        txtProviderLab.Text = cboProviderLab.SelectedValue
    End Sub

    ''' <summary>
    ''' Builds labels for the checked rows and either previews them when PrintView1 is "1" or prints
    ''' them straight to Print1.
    ''' </summary>
    Private Sub cmdLableLab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLableLab.Click
        If txtProviderLab.Text = "" Then
            MessageBox.Show("กำหนดผู้เก็บตัวอย่างก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtProviderLab.Select()
            Exit Sub
        End If
        Dim frm As New frmReportView
        ' Must run before either branch reads dsRpt.Tables(0).
        Call PrintLabLabel()
        If PrintView1 = "1" Then
            Dim Param As New ReportParameter("RateId")

            frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"
            frm.ReportViewer1.LocalReport.DataSources.Clear()
            frm.ReportViewer1.LocalReport.EnableExternalImages = True
            CurrentReportDataSource.Name = "DataSet10F"
            CurrentReportDataSource.value = dsRpt.Tables(0)
            frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            ' When strForTest is "1", the report is set up but the preview is not shown.
            If ClsLicense.strForTest = "1" Then
                Exit Sub
            End If

            frm.ShowDialog()
        Else

            ' Direct printing renders the same report without a viewer: Export fills m_streams and
            ' Print sends them out.
            Dim rpt As New LocalReport
            rpt.EnableExternalImages = True
            rpt.ReportPath = Application.StartupPath & "\Reports\rptLabLabelTube.rdlc"
            rpt.DataSources.Add(New ReportDataSource("DataSet10F", dsRpt.Tables(0)))

            Export(rpt)
            Print()
        End If

    End Sub

    ''' <summary>
    ''' Renders the report as EMF images sized by the global page and margin settings in
    ''' centimetres; the renderer asks CreateStream for a new stream for each page.
    ''' </summary>
    Private Sub Export(ByVal report As LocalReport)
        Dim deviceInfo As String = _
            "<DeviceInfo>" + _
            "<OutputFormat>EMF</OutputFormat>" + _
            "<PageWidth>" & Width1 & "cm</PageWidth>" + _
            "<PageHeight>" & Height1 & "cm</PageHeight>" + _
            "<MarginTop>" & MarginTop1 & "cm</MarginTop>" + _
            "<MarginLeft>" & MarginLeft1 & "cm</MarginLeft>" + _
            "<MarginRight>" & MarginRight1 & "cm</MarginRight>" + _
            "<MarginBottom>" & MarginBottom1 & "cm</MarginBottom>" + _
            "</DeviceInfo>"
        Dim warnings As Warning()

        m_streams = New List(Of Stream)()

        report.Render("Image", deviceInfo, AddressOf CreateStream, warnings)

        ' Each stream is rewound so the Metafile constructor in PrintPage reads from the start.
        For Each stream As Stream In m_streams
            stream.Position = 0
        Next
    End Sub

    ''' <summary>
    ''' Called by the report renderer for each page; the stream is kept in m_streams, in page order,
    ''' for printing.
    ''' </summary>
    Private Function CreateStream(ByVal name As String, _
              ByVal fileNameExtension As String, _
              ByVal encoding As System.Text.Encoding, _
              ByVal mimeType As String, _
              ByVal willSeek As Boolean) _
              As Stream
        Dim stream As Stream = New MemoryStream()
        m_streams.Add(stream)
        Return stream
    End Function

    ''' <summary>
    ''' Draws the page at m_currentPageIndex and sets HasMorePages until every stream has been
    ''' drawn, e.g. three streams give three PrintPage calls.
    ''' </summary>
    Private Sub PrintPage(ByVal sender As Object, ByVal ev As  _
       System.Drawing.Printing.PrintPageEventArgs)
        Dim pageImage As New Metafile( _
           m_streams(m_currentPageIndex))

        ' Moves the drawing area up and left by the printer's hard margins so the image lines up
        ' with the physical page edge.
        Dim adjustedRect As New Rectangle( _
           ev.PageBounds.Left - _
              CInt(ev.PageSettings.HardMarginX), _
           ev.PageBounds.Top - _
              CInt(ev.PageSettings.HardMarginY), _
           ev.PageBounds.Width, _
           ev.PageBounds.Height)

        ' Draw a white background for the report
        ev.Graphics.FillRectangle(Brushes.White, adjustedRect)

        ' Draw the report content
        ev.Graphics.DrawImage(pageImage, adjustedRect)

        ' Prepare for the next page. Make sure we haven't hit the end.
        m_currentPageIndex += 1
        ev.HasMorePages = (m_currentPageIndex < m_streams.Count)
    End Sub

    ''' <summary>
    ''' Raises an error when nothing was rendered or the default printer settings are invalid;
    ''' otherwise it prints every page to the printer named in Print1.
    ''' </summary>
    Private Sub Print()
        If m_streams Is Nothing OrElse m_streams.Count = 0 Then _
            Throw New Exception("Error: no stream to print.")
        Dim printDoc As New PrintDocument
        If Not printDoc.PrinterSettings.IsValid Then
            Throw New Exception("Error: cannot find the default printer.")
        Else
            AddHandler printDoc.PrintPage, AddressOf PrintPage
            m_currentPageIndex = 0
            ' The printer name is set after the validity check, which therefore tests the default
            ' printer, not Print1.
            printDoc.PrinterSettings.PrinterName = Print1
            printDoc.Print()
        End If
    End Sub

    ''' <summary>
    ''' Builds a ten-column table in which only FIELD1 is filled, with one row per checked grid
    ''' item, and places it as the only table in dsRpt.
    ''' </summary>
    Private Sub PrintLabLabel()
        Dim ds() As String = Nothing

        Dim myTable As DataTable = New DataTable
        myTable.Clear()
        Dim myColumn1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim myColumn2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim myColumn3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim myColumn4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        ' This column is spelled FEILD5, so the report must use that name.
        Dim myColumn5 As New DataColumn("FEILD5", System.Type.GetType("System.String"))
        Dim myColumn6 As New DataColumn("FIELD6", System.Type.GetType("System.String"))
        Dim myColumn7 As New DataColumn("FIELD7", System.Type.GetType("System.String"))
        Dim myColumn8 As New DataColumn("FIELD8", System.Type.GetType("System.String"))
        Dim myColumn9 As New DataColumn("FIELD9", System.Type.GetType("System.String"))
        Dim myColumn10 As New DataColumn("FIELD10", System.Type.GetType("System.String"))
        myTable.Columns.Add(myColumn1)
        myTable.Columns.Add(myColumn2)
        myTable.Columns.Add(myColumn3)
        myTable.Columns.Add(myColumn4)
        myTable.Columns.Add(myColumn5)
        myTable.Columns.Add(myColumn6)
        myTable.Columns.Add(myColumn7)
        myTable.Columns.Add(myColumn8)
        myTable.Columns.Add(myColumn9)
        myTable.Columns.Add(myColumn10)
        Dim myRow As DataRow
        Dim myRowXRay As DataRow
        Dim D_CID As String = ""
        Dim Seq As String = ""
        Try
            For i As Integer = 0 To ListView1.Items.Count - 1
                ' The dataset is emptied on each pass and the table is added once after the loop,
                ' leaving exactly one table.
                dsRpt.Tables.Clear()
                If ListView1.Items(i).Checked = True Then
                    myRow = myTable.NewRow
                    ' chkNoName prints a dotted blank in place of the patient name; CheckBox1
                    ' chooses the CID line over the HN line.
                    If chkNoName.Checked Then

                        If CheckBox1.Checked Then
                            ' The label text uses only patient, visit and provider values and
                            ' nothing from the grid row, so every checked row produces the same
                            ' label.
                            myRow("FIELD1") = vHname & vbNewLine & _
                                          "ชื่อ-นามสกุล....................   อายุ " & qAge & " ปี" & vbNewLine & _
                                          "CID " & vCID & _
                                          " วันที่ " & CDate(sDATE_SERV).ToString("d MMM yy") & " เวลา............" & vbNewLine & _
                                          "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                        Else
                            myRow("FIELD1") = vHname & vbNewLine & _
                                          "ชื่อ-นามสกุล....................   อายุ " & qAge & " ปี" & vbNewLine & _
                                          "HN " & pPID & _
                                          " วันที่ " & CDate(sDATE_SERV).ToString("d MMM yy") & " เวลา............" & vbNewLine & _
                                          "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                        End If
                    Else
                        If CheckBox1.Checked Then
                            myRow("FIELD1") = vHname & vbNewLine & _
                                          sName & " อายุ " & qAge & " ปี" & vbNewLine & _
                                          "CID " & vCID & _
                                          " วันที่ " & CDate(sDATE_SERV).ToString("d MMM yy") & " เวลา............" & vbNewLine & _
                                          "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                        Else
                            myRow("FIELD1") = vHname & vbNewLine & _
                                          sName & " อายุ " & qAge & " ปี" & vbNewLine & _
                                          "HN " & pPID & _
                                          " วันที่ " & CDate(sDATE_SERV).ToString("d MMM yy") & " เวลา............" & vbNewLine & _
                                          "เก็บตัวอย่างโดย " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtProviderLab.Text)
                        End If
                    End If
                    myTable.Rows.Add(myRow)
                End If
            Next
            dsRpt.Tables.Add(myTable)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks checked rows as collected (FILE_ID '1') and records the provider in CODE_ID; unchecked
    ''' rows are reset to FILE_ID '0'.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtProviderLab.Text = "" Then
            MessageBox.Show("กำหนดผู้เก็บตัวอย่างก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtProviderLab.Select()
            Exit Sub
        End If
        Dim ROWID As Object
        For i As Integer = 0 To ListView1.Items.Count - 1
            ROWID = ListView1.Items(i).SubItems(0).Text
            If ListView1.Items(i).Checked = True Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", "FILE_ID = '1',CODE_ID = '" & MySqlHelper.EscapeString(txtProviderLab.Text) & "'", "ROWID = '" & ROWID & "'")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_labfu_q", "FILE_ID = '0'", "ROWID = '" & ROWID & "'")
            End If
        Next
        ' The reload shows the marked rows in YellowGreen.
        Call Showdata()
    End Sub

    ''' <summary>
    ''' Loads the preset lab code vDTX1 in the same way as a single search result, without inserting
    ''' it.
    ''' </summary>
    Private Sub cmdDtx_Click(sender As Object, e As EventArgs) Handles cmdDtx.Click
        txtLABCODE.Text = vDTX1
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & Trim(txtLABCODE.Text) & "' AND STATUS = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC").ToString & " (" & ds.Tables(0).Rows(0)("LAB_DESC_ENG").ToString & ")"
            lblLabPrice.Text = ds.Tables(0).Rows(0)("LABPRICE").ToString
            lblLABUNIT.Text = ds.Tables(0).Rows(0)("UNIT").ToString
            tmpLABCOST = CDbl(ds.Tables(0).Rows(0)("LABCOST").ToString)
            tmpResultType = ds.Tables(0).Rows(0)("RESULT_TYPE").ToString
            tmpLABFU = ds.Tables(0).Rows(0)("LABFU_CODE").ToString
            tmpCHARGEITEM = ds.Tables(0).Rows(0)("CHARGEITEM").ToString
            If tmpResultType = "1" Then
                cboLabResult.Visible = True
                Call LabResult()
            Else
                cboLabResult.Visible = False
                txtLABRESULT.Select()
                txtLABRESULT.SelectAll()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the preset lab code vDTX2 in the same way as the vDTX1 button.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        txtLABCODE.Text = vDTX2
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & Trim(txtLABCODE.Text) & "' AND STATUS = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC").ToString & " (" & ds.Tables(0).Rows(0)("LAB_DESC_ENG").ToString & ")"
            lblLabPrice.Text = ds.Tables(0).Rows(0)("LABPRICE").ToString
            lblLABUNIT.Text = ds.Tables(0).Rows(0)("UNIT").ToString
            tmpLABCOST = CDbl(ds.Tables(0).Rows(0)("LABCOST").ToString)
            tmpResultType = ds.Tables(0).Rows(0)("RESULT_TYPE").ToString
            tmpLABFU = ds.Tables(0).Rows(0)("LABFU_CODE").ToString
            tmpCHARGEITEM = ds.Tables(0).Rows(0)("CHARGEITEM").ToString
            If tmpResultType = "1" Then
                cboLabResult.Visible = True
                Call LabResult()
            Else
                cboLabResult.Visible = False
                txtLABRESULT.Select()
                txtLABRESULT.SelectAll()
            End If
        End If
    End Sub

End Class
