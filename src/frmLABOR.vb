' Edits the birth outcome record of one pregnancy in m_labor, picked by the shared pPID and
' sGRAVIDA, and lists that pregnancy's newborns. Load reads the mother from m_person, builds the
' ICD-10 filter fragments and list columns, then SearchDataLabor fills the boxes from the active
' m_labor row and SearchDataNewborn fills ListView1. Edit handlers funnel into checkData, which
' colors each field and sets chkData, and SaveData refuses to write while chkData is False. Dates
' are shown with the year plus 543 and stored as yyyyMMdd with the year minus 543. Rows are
' cancelled by setting STATUS_AF to '8' and writing an audit row to m_data_correct. Newborn
' editing goes to frmNewborn through shared variables (sBDATE, sGA, sBPLACE, sBHOSP, sBTYPE,
' sBDOCTOR, sROWID_NB, mPID) that are set before ShowDialog.
Imports System.Globalization                ' ใส่ Class นี้เพื่อใช้ในการแปลง ปี คศ. For ปี พศ.
Public Class frmLABOR
#Region "Defind_Variable"
    ''' <summary>
    ''' False until SearchDataLabor finds an active m_labor row or SaveData inserts one; SaveData
    ''' uses it to choose between INSERT and an UPDATE keyed on tmpROWID.
    ''' </summary>
    Dim tmpUPDATE As Boolean = False
    ''' <summary>
    ''' Result of the last checkData run, True only when every field rule passed. SaveData reads
    ''' this flag instead of re-validating, so it reflects the state at the last checkData call.
    ''' </summary>
    Dim chkData As Boolean = False

    ''' <summary>
    ''' Load sets these two to opposite flags from vICD10TH; icdTHAI goes to the description lookups
    ''' shown in txtBRESULTDESC, icdTHAI2 to the lookups shown in tooltips.
    ''' </summary>
    Dim icdTHAI As String = "0"
    Dim icdTHAI2 As String = "0"

    ''' <summary>
    ''' Code taken from the selected ListView5 row by ListView5Action; it keeps its value between
    ''' calls, so it still holds the last pick when the selection becomes empty.
    ''' </summary>
    Dim tmpBRESULT As String = ""
    ''' <summary>
    ''' These three SQL fragments are placed together inside "( ... )" in each code lookup query;
    ''' Load fills only the enabled ones and joins them with OR.
    ''' </summary>
    Dim tmpICD10 As String = ""
    Dim tmpICD10TM As String = ""
    Dim tmpICD10TMD As String = ""
    ''' <summary>
    ''' Key of the loaded m_labor row; it is the WHERE condition of the UPDATE in SaveData.
    ''' </summary>
    Dim tmpROWID As String = ""
    Dim tmpROWID_NB As String = ""
    ''' <summary>
    ''' Comma-joined error descriptions built by LoadValidateResult and shown as the lblErrorCode
    ''' tooltip.
    ''' </summary>
    Dim tmpErrorDesc2 As String = ""

    ''' <summary>
    ''' Mother's name parts read in Load for the window title; tmpCID is also handed to
    ''' frmLaborOrther through proCID.
    ''' </summary>
    Dim tmpPrename As String = ""
    Dim tmpName As String = ""
    Dim tmpLName As String = ""
    Dim tmpCID As String = ""

#End Region

    ''' <summary>
    ''' Escapes a value for placing between single quotes in SQL text: each backslash is doubled,
    ''' then each single quote is doubled, so O'Neil\x becomes O''Neil\\x. The values spliced into
    ''' the query strings in this form pass through it. A Nothing argument throws
    ''' NullReferenceException because Replace is called on it.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Form-level keys: Escape closes the code popup ListView5 and Ctrl+S runs the same SaveData as
    ''' the save button.
    ''' </summary>
    Private Sub frmLABOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                If ListView5.Visible = True Then ListView5.Visible = False
        End Select
        If (e.KeyCode = Keys.S AndAlso e.Control) Then
            SaveData()
        End If
    End Sub

    Private Sub frmLABOR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Expects pPID to match a row in m_person; with no row, Rows(0) throws and the rest of
        ' Load does not run.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", " m_person ", " WHERE PID = '" & SqlText(pPID) & "' ")
        tmpCID = ds.Tables(0).Rows(0).Item("CID").ToString
        ' PRENAME holds a code that SELECT_NAME_PRENAME turns into the title text; a null PRENAME
        ' gives an empty title.
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
            tmpPrename = ds.Tables(0).Rows(0).Item("PRENAME").ToString
            tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
        Else
            tmpPrename = ""
        End If
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
            ' A failure inside Decode is caught and leaves the name blank, so the form still
            ' opens.
            Try
                tmpName = tmpPrename & Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Catch ex As Exception
                tmpName = ""
            End Try
        Else

        End If
        If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
            Try
                tmpLName = Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Catch ex As Exception
                tmpLName = ""
            End Try
        End If
        ' The window title gets the name parts and the pregnancy number sGRAVIDA appended to the
        ' designer text.
        Me.Text = Me.Text & " " & tmpPrename & tmpName & " " & tmpLName & " ครรภ์ที่ " & sGRAVIDA
        ' Deleting a newborn stays disabled until a row in ListView1 is clicked.
        cmdDel.Enabled = False
        lblErrorCode.Text = ""
        ' vICD10TH "1" gives icdTHAI "1" and icdTHAI2 "0"; any other value swaps them.
        If vICD10TH = "1" Then
            icdTHAI = "1"
            icdTHAI2 = "0"
        Else
            icdTHAI = "0"
            icdTHAI2 = "1"
        End If

        ' Example: vICD10 "1", vICD10TM "1", vICD10TMD "0" gives " WHO = 'Y' " and " OR 10TM = 'Y'
        ' ", so the lookups test "( WHO = 'Y'  OR 10TM = 'Y' )". A fragment gets a leading OR only
        ' when an earlier fragment is present.
        If vICD10 = "1" Then
            tmpICD10 = " WHO = 'Y' "
        End If
        If vICD10TM = "1" And vICD10 = "1" Then
            tmpICD10TM = " OR 10TM = 'Y' "
        ElseIf vICD10TM = "1" And vICD10 = "0" Then
            tmpICD10TM = " 10TM = 'Y' "
        End If
        ' TMD gets the OR prefix when the WHO or TM set is on; for example vICD10 "0", vICD10TM
        ' "1", vICD10TMD "1" yields "( 10TM = 'Y'  OR 10TMD = 'Y' )". Values other than "1" and
        ' "0" match neither branch and leave the fragment empty.
        If vICD10TMD = "1" And (vICD10 = "1" Or vICD10TM = "1") Then
            tmpICD10TMD = " OR 10TMD = 'Y' "
        ElseIf vICD10TMD = "1" And vICD10 = "0" And vICD10TM = "0" Then
            tmpICD10TMD = " 10TMD = 'Y' "
        End If

        ' The ROWID column has width 0, so it is hidden but still readable as SubItems(4) by
        ' ListView1Action.
        With ListView1
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 200, HorizontalAlignment.Left)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' ListView5 is the code lookup popup, and only the code and one description column are
        ' visible. DisplayDataBRESULT fills the columns in the order CODE, VALID, DESC_THAI,
        ' DESC_ENG, SEX, AGEMIN, AGEMAX, AGEDMIN, so vICD10TH "1" shows the DESC_THAI column and
        ' any other value shows DESC_ENG.
        With ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            .Columns.Add("VALID", 0, HorizontalAlignment.Center)
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
            .Columns.Add("เพศ ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMIN ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEMAX ", 0, HorizontalAlignment.Center)
            .Columns.Add("AGEDMIN ", 0, HorizontalAlignment.Center)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True
        ' The popup and the warning icon start hidden; SearchDataLabor then runs checkData, which
        ' shows the icon again if the loaded code fails.
        ListView5.Visible = False
        picBRESULT.Visible = False
        SearchDataLabor()
    End Sub
    ''' <summary>
    ''' Loads the active (STATUS_AF not '8') m_labor row for pPID and sGRAVIDA. When a row is found
    ''' it switches to update mode, hides cmdOnline and fills each box. When none is found,
    ''' tmpUPDATE stays False and the boxes keep their contents. checkData runs in both cases so the
    ''' colors and chkData match what is shown.
    ''' </summary>
    Private Sub SearchDataLabor()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(sGRAVIDA) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdOnline.Visible = False
            tmpUPDATE = True
            cmdAdd.Enabled = True
            ' Only the first row is read; the duplicate check in SaveData keeps a single active
            ' row per pregnancy for inserts made from this form.
            tmpROWID = ds.Tables(0).Rows(0).Item("ROWID")
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BDATE")) Then
                ' BDATE is stored as yyyyMMdd with a Gregorian year; 543 is added to its first
                ' four digits before parsing, so 20240315 is shown as 15/03/2567.
                txtBDATE.Text = Date.ParseExact(CDbl(ds.Tables(0).Rows(0).Item("BDATE").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BRESULT")) Then
                txtBRESULT.Text = ds.Tables(0).Rows(0).Item("BRESULT")
                ' The description uses icdTHAI, the same flag that picks the visible ListView5
                ' description column.
                txtBRESULTDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtBRESULT.Text, icdTHAI)
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BPLACE")) Then
                txtBPLACE.Text = ds.Tables(0).Rows(0).Item("BPLACE")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BHOSP")) Then
                txtBHOSP.Text = ds.Tables(0).Rows(0).Item("BHOSP")
                lblBHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtBHOSP.Text)
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BTYPE")) Then
                txtBTYPE.Text = ds.Tables(0).Rows(0).Item("BTYPE")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BDOCTOR")) Then
                txtBDOCTOR.Text = ds.Tables(0).Rows(0).Item("BDOCTOR")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LBORN")) Then
                txtLBORN.Text = ds.Tables(0).Rows(0).Item("LBORN")
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SBORN")) Then
                txtSBORN.Text = ds.Tables(0).Rows(0).Item("SBORN")
            End If
            ' GA is recomputed from sLMP, which is dd/MM/yyyy text in the same year form as
            ' txtBDATE, instead of being read from the row. Example: LMP 01/01/2567 and birth
            ' 08/10/2567 are 281 days apart, and (281-1)/7 = 40 gives GA 40. A parse failure
            ' blanks GA, which checkData then flags.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BDATE")) Then
                If sLMP <> "" Then
                    Try
                        Dim d2 As Date = Date.ParseExact(sLMP, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                        Dim d1 As Date = Date.ParseExact(txtBDATE.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                        Dim diff As TimeSpan = d1 - d2
                        Dim Cnt As Date = New Date(diff.Days)

                        txtGA.Text = CInt((diff.Days - 1) / 7).ToString("0")
                    Catch ex As Exception
                        txtGA.Text = ""
                    End Try
                End If
            End If
            ' CODE_ID holds comma-separated error codes; the label shows them and
            ' LoadValidateResult builds their descriptions into its tooltip.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If
            ' Newborns are looked up only when a labor row exists.
            SearchDataNewborn()
        End If
        checkData()
    End Sub
    ''' <summary>
    ''' Active newborns are matched by mother (MPID) and pregnancy, and the join to m_person
    ''' supplies their ID and names. When none are found the list is cleared and delete disabled, so
    ''' no stale row can be deleted.
    ''' </summary>
    Private Sub SearchDataNewborn()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborn A LEFT JOIN m_person B ON(A.PID = B.PID) ", " WHERE MPID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(sGRAVIDA) & "' AND A.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayDataNB(ds)
        Else
            ListView1.Items.Clear()
            cmdDel.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 with one item per newborn: PID, decoded CID, prename plus decoded name,
    ''' weight and ROWID. BeginUpdate and EndUpdate suspend repainting while rows are added. An
    ''' exception shows a message and leaves the list as far as it got.
    ''' </summary>
    Private Sub DisplayDataNB(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Try
            Dim dr As DataRow

            Dim item As ListViewItem
            Dim MemberAge As String = ""

            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                If dr("PID") <> "" Then
                    item = ListView1.Items.Add(dr("PID"))
                Else
                    item = ListView1.Items.Add("")
                End If
                If Not IsDBNull(dr("CID")) Then
                    item.SubItems.Add(Decode(dr("CID")))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("PRENAME")) Then
                    MemberAge = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If
                item.SubItems.Add(MemberAge & Decode(dr("NAME")) & " " & Decode(dr("LNAME")))
                ' Even rows get MintCream; a STATUS_AF of "0" overrides that with Orange.
                If (item.Index Mod 2 = 0) Then item.BackColor = Color.MintCream

                If Not IsDBNull(dr("BWEIGHT")) Then
                    Try
                        ' A whole-number weight is shown with thousands separators, so 3250
                        ' becomes 3,250; a value CInt cannot convert is shown as stored.
                        item.SubItems.Add(CInt(dr("BWEIGHT")).ToString("#,##0"))
                    Catch ex As Exception
                        item.SubItems.Add(dr("BWEIGHT"))
                    End Try
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("ROWID")) Then
                    item.SubItems.Add(dr("ROWID"))
                Else
                    item.SubItems.Add("")
                End If
                If (item.Index Mod 2 = 0) Then item.BackColor = Color.MintCream

                If Not IsDBNull(dr("STATUS_AF")) Then
                    If dr("STATUS_AF") = "0" Then
                        item.BackColor = Color.Orange
                    End If
                End If
                item.SubItems.Add(dr("ROWID"))
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Re-runs every field rule, colors failures LightPink and passes pale yellow (255,255,128),
    ''' and leaves chkData False when any rule fails. It also checks the radio button that matches
    ''' the code typed in BPLACE, BTYPE and BDOCTOR. It shows no messages, so the Leave, Enter and
    ''' click handlers can all call it.
    ''' </summary>
    Private Sub checkData()
        chkData = True
        ' A rejected result code also shows the warning icon picBRESULT beside the box.
        If CheckBRESULT(txtBRESULT.Text) = False Then
            chkData = False
            picBRESULT.Visible = True
            txtBRESULT.BackColor = Color.LightPink
        Else
            picBRESULT.Visible = False
            txtBRESULT.BackColor = System.Drawing.SystemColors.Window
        End If

        ' Slashes and underscores are removed so an untouched date box counts as blank, and a
        ' blank date is skipped rather than flagged.
        If txtBDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtBDATE.Text) = False Then
                txtBDATE.BackColor = Color.LightPink
                chkData = False
            Else
                ' The shown text carries the year plus 543, and subtracting 543 gives the stored
                ' form: 15/03/2567 becomes 20240315, which CheckDateToday then tests.
                Dim Dat10 As Date = txtBDATE.Text
                Dim ChrBirth As String = CDate(Dat10).AddYears(-543).ToString("yyyyMMdd")
                If CheckDateToday(ChrBirth) = False Then
                    txtBDATE.BackColor = Color.LightPink
                    chkData = False
                Else
                    txtBDATE.BackColor = Color.FromArgb(255, 255, 128)
                End If
            End If
        End If
        ' BPLACE must be one of "1" to "5", and the matching radio button is checked when it is.
        If (txtBPLACE.Text <> "1" And txtBPLACE.Text <> "2" And txtBPLACE.Text <> "3" And txtBPLACE.Text <> "4" And txtBPLACE.Text <> "5") Then
            txtBPLACE.BackColor = Color.LightPink
            chkData = False
        Else
            txtBPLACE.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtBPLACE.Text
                Case "1"
                    optBPLACE1.Checked = True
                Case "2"
                    optBPLACE2.Checked = True
                Case "3"
                    optBPLACE3.Checked = True
                Case "4"
                    optBPLACE4.Checked = True
                Case "5"
                    optBPLACE5.Checked = True
            End Select
        End If
        ' A hospital code is required only for places "1" and "2"; for any other place the box is
        ' colored as passing whatever it holds.
        If txtBPLACE.Text = "1" Or txtBPLACE.Text = "2" Then
            If txtBHOSP.Text.Replace("_", "") = "" Or CheckHOSP(txtBHOSP.Text) = False Then
                txtBHOSP.BackColor = Color.LightPink
                chkData = False
            End If
        Else
            txtBHOSP.BackColor = Color.FromArgb(255, 255, 128)
        End If

        ' BTYPE and BDOCTOR each accept "1" to "6", with the same coloring and radio sync as
        ' BPLACE.
        If (txtBTYPE.Text <> "1" And txtBTYPE.Text <> "2" And txtBTYPE.Text <> "3" And txtBTYPE.Text <> "4" And txtBTYPE.Text <> "5" And txtBTYPE.Text <> "6") Then
            txtBTYPE.BackColor = Color.LightPink
            chkData = False
        Else
            txtBTYPE.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtBTYPE.Text
                Case "1"
                    optBTYPE1.Checked = True
                Case "2"
                    optBTYPE2.Checked = True
                Case "3"
                    optBTYPE3.Checked = True
                Case "4"
                    optBTYPE4.Checked = True
                Case "5"
                    optBTYPE5.Checked = True
                Case "6"
                    optBTYPE6.Checked = True
            End Select
        End If

        If (txtBDOCTOR.Text <> "1" And txtBDOCTOR.Text <> "2" And txtBDOCTOR.Text <> "3" And txtBDOCTOR.Text <> "4" And txtBDOCTOR.Text <> "5" And txtBDOCTOR.Text <> "6") Then
            txtBDOCTOR.BackColor = Color.LightPink
            chkData = False
        Else
            txtBDOCTOR.BackColor = Color.FromArgb(255, 255, 128)
            Select Case txtBDOCTOR.Text
                Case "1"
                    optBDOCTOR1.Checked = True
                Case "2"
                    optBDOCTOR2.Checked = True
                Case "3"
                    optBDOCTOR3.Checked = True
                Case "4"
                    optBDOCTOR4.Checked = True
                Case "5"
                    optBDOCTOR5.Checked = True
                Case "6"
                    optBDOCTOR6.Checked = True
            End Select
        End If


        ' Live and still birth counts are required; only emptiness is tested, after stripping
        ' underscores as for the date.
        If txtLBORN.Text.Replace("_", "") = "" Then
            txtLBORN.BackColor = Color.LightPink
            chkData = False
        Else
            txtLBORN.BackColor = Color.FromArgb(255, 255, 128)
        End If

        If txtSBORN.Text.Replace("_", "") = "" Then
            txtSBORN.BackColor = Color.LightPink
            chkData = False
        Else
            txtSBORN.BackColor = Color.FromArgb(255, 255, 128)
        End If
        ' A blank GA fails here; its 0 to 45 range is checked in the GA handlers.
        If txtGA.Text = "" Then
            txtGA.BackColor = Color.LightPink
            chkData = False
        Else
            txtGA.BackColor = Color.FromArgb(255, 255, 128)
        End If
    End Sub
    ''' <summary>
    ''' On Enter, a date that fails CheckDate or lies after today is cleared with a message;
    ''' otherwise GA is filled from sLMP and focus moves to GA. Exceptions in this handler, such as
    ''' an unparseable sLMP, are swallowed and leave GA unchanged.
    ''' </summary>
    Private Sub txtBDATE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBDATE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
                    If CheckDate(txtBDATE.Text) = False Then
                        MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBDATE.Clear()
                        txtBDATE.Select()
                        Exit Sub
                    End If
                    Dim Dat10 As Date = CDate(txtBDATE.Text)
                    Dim ChrBirth As String = Dat10.AddYears(-543).ToString("yyyyMMdd")
                    If CheckDateToday(ChrBirth) = False Then
                        MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtBDATE.Clear()
                        txtBDATE.Select()
                        Exit Sub
                    End If
                    ' New Date(diff.Ticks) places the span after 01/01/0001, so DayOfYear - 1
                    ' equals the day count for spans under a year. Example: 281 days gives
                    ' DayOfYear 282 and (282-1)/7 = 40.14, which CInt rounds to 40; 284 days gives
                    ' 40.57, rounded to 41.
                    Dim d2 As DateTime = Date.ParseExact(sLMP, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                    Dim d1 As DateTime = Date.ParseExact(txtBDATE.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                    Dim diff As TimeSpan = d1 - d2
                    Dim Cnt As Date = New Date(diff.Ticks)
                    txtGA.Text = CInt((Cnt.DayOfYear - 1) / 7).ToString("0")
                    txtGA.BackColor = Color.FromArgb(255, 255, 128)
                    txtGA.Select()
                End If

                ' checkData runs even for a blank date so the colors and chkData stay current.
                checkData()
                txtGA.Select()
            End If


        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Applies the same date checks and GA calculation as the Enter path when focus leaves the box;
    ''' a rejected date is cleared and focus moves to another box.
    ''' </summary>
    Private Sub txtBDATE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBDATE.Leave
        If txtBDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtBDATE.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBDATE.Clear()
                txtBRESULT.Select()
                Exit Sub
            End If
            Dim Dat10 As Date = txtBDATE.Text
            Dim ChrBirth As String = CDate(Dat10).AddYears(-543).ToString("yyyyMMdd")
            If CheckDateToday(ChrBirth) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBDATE.Clear()
                txtGA.Select()
                Exit Sub
            End If
            Dim d2 As DateTime = Date.ParseExact(sLMP, "dd/MM/yyyy", CultureInfo.CurrentCulture)
            Dim d1 As DateTime = Date.ParseExact(txtBDATE.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture)
            Dim diff As TimeSpan = d1 - d2
            Dim Cnt As Date = New Date(diff.Ticks)
            txtGA.Text = CInt((Cnt.DayOfYear - 1) / 7).ToString("0")
            txtGA.BackColor = Color.FromArgb(255, 255, 128)
        End If
    End Sub

    ''' <summary>
    ''' Only shows the calendar; its handlers copy the picked date into txtBDATE.
    ''' </summary>
    Private Sub cmdDATE_SERV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDATE_SERV.Click
        DateTimePicker1.Visible = True
    End Sub
    Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                txtBDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
                DateTimePicker1.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' On leaving the picker, its value is copied, the picker hidden and the date checked and
    ''' turned into GA as in txtBDATE_Leave; focus then returns to the date box.
    ''' </summary>
    Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        txtBDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
        DateTimePicker1.Visible = False
        If txtBDATE.Text.Replace("/", "").Replace("_", "") <> "" Then
            If CheckDate(txtBDATE.Text) = False Then
                MessageBox.Show("บันทึกวันที่ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBDATE.Clear()
                txtBRESULT.Select()
                Exit Sub
            End If
            Dim Dat10 As Date = txtBDATE.Text
            Dim ChrBirth As String = CDate(Dat10).AddYears(-543).ToString("yyyyMMdd")
            If CheckDateToday(ChrBirth) = False Then
                MessageBox.Show("บันทึกวันที่มากกว่าวันปัจจุบัน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtBDATE.Clear()
                txtGA.Select()
                Exit Sub
            End If
            Dim d2 As DateTime = Date.ParseExact(sLMP, "dd/MM/yyyy", CultureInfo.CurrentCulture)
            Dim d1 As DateTime = Date.ParseExact(txtBDATE.Text, "dd/MM/yyyy", CultureInfo.CurrentCulture)
            Dim diff As TimeSpan = d1 - d2
            Dim Cnt As Date = New Date(diff.Ticks)
            txtGA.Text = CInt((Cnt.DayOfYear - 1) / 7).ToString("0")
            txtGA.BackColor = Color.FromArgb(255, 255, 128)
        End If
        txtBDATE.Select()
    End Sub
    ''' <summary>
    ''' Each change in the picker is written to txtBDATE at once.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        txtBDATE.Text = DateTimePicker1.Value.ToString("dd/MM/yyyy")
    End Sub

    ''' <summary>
    ''' On Enter, a non-blank GA must convert with CInt and lie between 0 and 45 weeks; "039" is
    ''' normalized to "39", while "50" is rejected and selected for retyping. A blank GA just moves
    ''' on to the result code.
    ''' </summary>
    Private Sub txtGA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtGA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtGA.Text <> "" Then
                    Try
                        txtGA.Text = CInt(txtGA.Text).ToString("0")
                        If CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45 Then
                            MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            txtGA.SelectAll()
                            Exit Sub
                        End If
                    Catch ex As Exception
                        MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtGA.SelectAll()
                        Exit Sub
                    End Try
                End If
                txtBRESULT.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same normalization and range check when leaving; here a blank box also fails CInt and shows
    ''' the number error. The text is selected but focus is not held.
    ''' </summary>
    Private Sub txtGA_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGA.Leave
        Try
            txtGA.Text = CInt(txtGA.Text).ToString("0")
            If CInt(txtGA.Text) < 0 Or CInt(txtGA.Text) > 45 Then
                MessageBox.Show("บันทึกอายุครรภ์ไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                txtGA.SelectAll()
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtGA.SelectAll()
        End Try
    End Sub
    ''' <summary>
    ''' Escape hides the popup; Down moves into it and selects the first row, and an empty popup
    ''' throws there, which the Try swallows. Enter on an empty box jumps to the description box for
    ''' text search. Enter with a code checks it exactly against the allowed list and sets the
    ''' tooltips.
    ''' </summary>
    Private Sub txtBRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBRESULT.KeyDown
        Try
            Select Case e.KeyCode
                Case Keys.Escape
                    ListView5.Visible = False
                Case Keys.Down
                    ListView5.Focus()
                    ListView5.Items(0).Selected = True
                Case Keys.Enter
                    If txtBRESULT.Text = "" Then
                        txtBRESULTDESC.Select()
                    Else
                        ListView5.Visible = False
                        txtBRESULTDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtBRESULT.Text, icdTHAI)
                        ' Same filter as the KeyUp search but with an exact CODE match, limited to
                        ' codes that have an l_bresult row with STATUS '1'.
                        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CODE", "l_icd10 A JOIN l_bresult B ON(CODE = BRESULT_CODE) ", " WHERE VALID = 'T' AND (" & tmpICD10 & tmpICD10TM & tmpICD10TMD & ") AND CODE = '" & SqlText(txtBRESULT.Text) & "' AND B.STATUS = '1' " & " ORDER BY CODE")

                        If ds.Tables(0).Rows.Count > 0 Then
                            picBRESULT.Visible = False
                        Else
                            ListView5.Visible = False
                            ' A code outside the allowed list shows the warning icon with the
                            ' code's detail text as its tooltip.
                            picBRESULT.Visible = True
                            ToolTip1.SetToolTip(picBRESULT, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtBRESULT.Text, icdTHAI2))
                        End If
                        ToolTip1.SetToolTip(txtBRESULTDESC, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtBRESULT.Text, icdTHAI2))
                        ToolTip1.SetToolTip(txtBRESULT, ClsBusiness.Lc_Business.SELECT_NAME_ICD10_DETAIL(txtBRESULT.Text, icdTHAI2))
                        ' Upper-casing happens after the lookups, which compared the text as
                        ' typed.
                        txtBRESULT.Text = txtBRESULT.Text.ToUpper

                        txtBPLACE.Select()
                    End If
                    checkData()
            End Select
        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' After each key release, searches for codes that start with the typed text and shows them in
    ''' the popup; no match hides and empties it. An empty box leaves the popup unchanged.
    ''' </summary>
    Private Sub txtBRESULT_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBRESULT.KeyUp

        Try
            If txtBRESULT.Text.Length > 0 Then
                ListView5.Visible = True
                Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10 A JOIN l_bresult B ON(CODE = BRESULT_CODE) ", " WHERE VALID = 'T' AND (" & tmpICD10 & tmpICD10TM & tmpICD10TMD & ") AND CODE LIKE '" & SqlText(txtBRESULT.Text) & "%' AND B.STATUS = '1' " & " ORDER BY CODE")
                If ds.Tables(0).Rows.Count > 0 Then
                    DisplayDataBRESULT(ds)
                Else
                    ListView5.Visible = False
                    ListView5.Items.Clear()
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Enter with an empty code and text in the description box searches DESC_ENG and DESC_THAI for
    ''' that text anywhere in the description; otherwise Enter moves on to BPLACE. Down enters the
    ''' popup as in the code box.
    ''' </summary>
    Private Sub txtBRESULTDesc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBRESULTDESC.KeyDown
        Try
            If (e.KeyCode = Keys.Enter) Then
                If txtBRESULT.Text = "" And Trim(txtBRESULTDESC.Text) <> "" Then
                    ListView5.Visible = True
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_icd10 A JOIN l_bresult B ON(CODE = BRESULT_CODE) ", " WHERE VALID = 'T' AND (" & tmpICD10 & tmpICD10TM & tmpICD10TMD & ") AND (DESC_ENG LIKE '%" & SqlText(txtBRESULTDESC.Text) & "%' OR DESC_THAI LIKE '%" & SqlText(txtBRESULTDESC.Text) & "%' ) AND B.STATUS = '1' ORDER BY CODE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataBRESULT(ds)
                    Else
                        ListView5.Visible = False
                        ListView5.Items.Clear()
                    End If
                Else
                    txtBPLACE.Select()
                End If
                checkData()
            End If
            If e.KeyCode = Keys.Down Then
                ListView5.Focus()
                ListView5.Items(0).Selected = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the popup from a lookup result, one row per code, writing "-" for null columns so
    ''' each item lines up with the eight columns. Even rows are Ivory and a STATUS of "0" marks a
    ''' row LightPink. The default cursor is restored only on success; after an error the method
    ''' returns right after the message.
    ''' </summary>
    Private Sub DisplayDataBRESULT(ByVal ds As DataSet)
        Dim arr() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Try
            Dim dr As DataRow

            Dim item As ListViewItem

            ListView5.Items.Clear()
            ListView5.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)


                If Not IsDBNull(dr("CODE")) Then
                    item = ListView5.Items.Add(dr("CODE"))
                Else
                    item = ListView5.Items.Add("-")
                End If
                If Not IsDBNull(dr("VALID")) Then
                    item.SubItems.Add(dr("VALID"))
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("DESC_THAI")) Then
                    item.SubItems.Add(dr("DESC_THAI"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("DESC_ENG")) Then
                    item.SubItems.Add(dr("DESC_ENG"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("SEX")) Then
                    item.SubItems.Add(dr("SEX"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("AGEMIN")) Then
                    item.SubItems.Add(dr("AGEMIN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("AGEMAX")) Then
                    item.SubItems.Add(dr("AGEMAX"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("AGEDMIN")) Then
                    item.SubItems.Add(dr("AGEDMIN"))
                Else
                    item.SubItems.Add("-")
                End If
                If (item.Index Mod 2 = 0) Then item.BackColor = Color.Ivory
                If dr("STATUS") = "0" Then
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
    ''' Copies the code of the selected popup row into txtBRESULT, fills its description and
    ''' tooltip, then revalidates. With several rows selected the last one wins; with none, the
    ''' previous tmpBRESULT is written back.
    ''' </summary>
    Private Sub ListView5Action()
        For i As Integer = 0 To ListView5.SelectedItems.Count - 1
            With ListView5.SelectedItems(i)
                tmpBRESULT = .SubItems(0).Text
            End With
        Next
        txtBRESULT.Text = tmpBRESULT
        txtBRESULTDESC.Text = ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtBRESULT.Text, icdTHAI)
        ToolTip1.SetToolTip(txtBRESULTDESC, ClsBusiness.Lc_Business.SELECT_NAME_ICD10(txtBRESULT.Text, icdTHAI2))

        checkData()
    End Sub

    ''' <summary>
    ''' A click picks the code and closes the popup; ItemSelectionChanged picks without closing, so
    ''' moving through rows with the arrow keys updates the box.
    ''' </summary>
    Private Sub ListView5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView5.Click
        ListView5Action()
        ListView5.Visible = False
    End Sub
    Private Sub ListView5_ItemSelectionChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView5.ItemSelectionChanged
        ListView5Action()
    End Sub
    ''' <summary>
    ''' Enter picks the code, closes the popup and moves on to BPLACE.
    ''' </summary>
    Private Sub ListView5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ListView5Action()
                ListView5.Visible = False
                txtBPLACE.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Enter shows a message for codes outside 1 to 5, then revalidates and moves focus to the
    ''' hospital box.
    ''' </summary>
    Private Sub txtBPLACE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBPLACE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If (txtBPLACE.Text <> "1" And txtBPLACE.Text <> "2" And txtBPLACE.Text <> "3" And txtBPLACE.Text <> "4" And txtBPLACE.Text <> "5") Then
                    MessageBox.Show("กำหนดสถานที่คลอดให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBPLACE.Select()
                End If
                checkData()
                txtBHOSP.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtBPLACE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBPLACE.Leave
        checkData()
    End Sub
    ''' <summary>
    ''' A non-blank code that fails CheckHOSP is marked and selected for retyping; a blank or valid
    ''' code fills the hospital name label and moves on to BTYPE. checkData then applies the rule
    ''' that depends on BPLACE.
    ''' </summary>
    Private Sub txtBHOSP_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBHOSP.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtBHOSP.Text.Replace("_", "") <> "" And CheckHOSP(txtBHOSP.Text) = False Then
                    MessageBox.Show("บันทึกรหัสหน่วยบริการไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBHOSP.BackColor = Color.LightPink
                    txtBHOSP.Select()
                    txtBHOSP.SelectAll()
                Else
                    txtBHOSP.BackColor = Color.FromArgb(255, 255, 128)
                    lblBHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtBHOSP.Text)
                    txtBTYPE.Select()
                End If

                checkData()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtBHOSP_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBHOSP.Leave
        checkData()
    End Sub
    ''' <summary>
    ''' frmHospSearch returns its pick through the shared vTmpHcode, which is cleared right after so
    ''' a later search starts empty.
    ''' </summary>
    Private Sub cmdHospDeath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHospDeath.Click
        Dim f As New frmHospSearch
        f.ShowDialog()
        txtBHOSP.Text = vTmpHcode
        vTmpHcode = ""
        lblBHOSP.Text = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(txtBHOSP.Text)
    End Sub
    ''' <summary>
    ''' Same pattern as BPLACE with codes 1 to 6, moving on to BDOCTOR.
    ''' </summary>
    Private Sub txtBTYPE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBTYPE.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If (txtBTYPE.Text <> "1" And txtBTYPE.Text <> "2" And txtBTYPE.Text <> "3" And txtBTYPE.Text <> "4" And txtBTYPE.Text <> "5" And txtBTYPE.Text <> "6") Then
                    MessageBox.Show("กำหนดวิธีการคลอดให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBTYPE.Select()
                End If
                checkData()
                txtBDOCTOR.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtBTYPE_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBTYPE.Leave
        checkData()
    End Sub
    ''' <summary>
    ''' Codes 1 to 6, moving on to the live birth count.
    ''' </summary>
    Private Sub txtBDOCTOR_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBDOCTOR.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If (txtBDOCTOR.Text <> "1" And txtBDOCTOR.Text <> "2" And txtBDOCTOR.Text <> "3" And txtBDOCTOR.Text <> "4" And txtBDOCTOR.Text <> "5" And txtBDOCTOR.Text <> "6") Then
                    MessageBox.Show("กำหนดผู้ทำคลอดคลอดให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBDOCTOR.Select()
                End If
                checkData()
                txtLBORN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtBDOCTOR_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBDOCTOR.Leave
        checkData()
    End Sub
    ''' <summary>
    ''' The count boxes only revalidate; Enter in SBORN moves focus to the save button.
    ''' </summary>
    Private Sub txtLBORN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLBORN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkData()
                txtSBORN.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtLBORN_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLBORN.Leave
        checkData()
    End Sub
    Private Sub txtSBORN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSBORN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                checkData()
                cmdLABORSAVE.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtSBORN_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBORN.Leave
        checkData()
    End Sub
    ''' <summary>
    ''' Each radio button writes its code into the matching box and revalidates; checkData in turn
    ''' checks the button for a typed code, so button and box stay in step.
    ''' </summary>
    Private Sub optBPLACE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE1.Click
        If optBPLACE1.Checked = True Then
            txtBPLACE.Text = "1"
        End If
        checkData()
    End Sub
    Private Sub optBPLACE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE2.Click
        If optBPLACE2.Checked = True Then
            txtBPLACE.Text = "2"
        End If
        checkData()
    End Sub
    Private Sub optBPLACE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE3.Click
        If optBPLACE3.Checked = True Then
            txtBPLACE.Text = "3"
        End If
        checkData()
    End Sub
    Private Sub optBPLACE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE4.Click
        If optBPLACE4.Checked = True Then
            txtBPLACE.Text = "4"
        End If
        checkData()
    End Sub
    Private Sub optBPLACE5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBPLACE5.Click
        If optBPLACE5.Checked = True Then
            txtBPLACE.Text = "5"
        End If
        checkData()
    End Sub
    'btype
    Private Sub optBTYPE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE1.Click
        If optBTYPE1.Checked = True Then
            txtBTYPE.Text = "1"
        End If
        checkData()
    End Sub
    Private Sub optBTYPE2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE2.Click
        If optBTYPE2.Checked = True Then
            txtBTYPE.Text = "2"
        End If
        checkData()
    End Sub
    Private Sub optBTYPE3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE3.Click
        If optBTYPE3.Checked = True Then
            txtBTYPE.Text = "3"
        End If
        checkData()
    End Sub
    Private Sub optBTYPE4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE4.Click
        If optBTYPE4.Checked = True Then
            txtBTYPE.Text = "4"
        End If
        checkData()
    End Sub
    Private Sub optBTYPE5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE5.Click
        If optBTYPE5.Checked = True Then
            txtBTYPE.Text = "5"
        End If
        checkData()
    End Sub
    Private Sub optBTYPE6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBTYPE6.Click
        If optBTYPE6.Checked = True Then
            txtBTYPE.Text = "6"
        End If
        checkData()
    End Sub
    'bdoctor
    Private Sub optBDOCTOR1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBDOCTOR1.Click
        If optBDOCTOR1.Checked = True Then
            txtBDOCTOR.Text = "1"
        End If
        checkData()
    End Sub
    Private Sub optBDOCTOR2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBDOCTOR2.Click
        If optBDOCTOR2.Checked = True Then
            txtBDOCTOR.Text = "2"
        End If
        checkData()
    End Sub
    Private Sub optBDOCTOR3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBDOCTOR3.Click
        If optBDOCTOR3.Checked = True Then
            txtBDOCTOR.Text = "3"
        End If
        checkData()
    End Sub
    Private Sub optBDOCTOR4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBDOCTOR4.Click
        If optBDOCTOR4.Checked = True Then
            txtBDOCTOR.Text = "4"
        End If
        checkData()
    End Sub
    Private Sub optBDOCTOR5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBDOCTOR5.Click
        If optBDOCTOR5.Checked = True Then
            txtBDOCTOR.Text = "5"
        End If
        checkData()
    End Sub
    Private Sub optBDOCTOR6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBDOCTOR6.Click
        If optBDOCTOR6.Checked = True Then
            txtBDOCTOR.Text = "6"
        End If
        checkData()
    End Sub

    ''' <summary>
    ''' With chkDelete checked this cancels the labor record instead of saving it, then returns.
    ''' Otherwise it requires chkData and either inserts a new row (tmpUPDATE False) or updates the
    ''' row keyed by tmpROWID.
    ''' </summary>
    Private Sub SaveData()
        If chkDelete.Checked = True Then
            ' Cancelling needs the editor's ID from SELECT_NAME_PROVIDER_CID; a blank result stops
            ' here with a message.
            Dim EDITOR_CID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
            If EDITOR_CID = "" Then
                MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            'เช็คข้อมูลลูก
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborn ", " WHERE MPID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(sGRAVIDA) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count > 0 Then
                'มีข้อมูลของทารกก่อนถึงจะลบข้อมูลมารดาได้
                MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากมีข้อมูลของบุตร ต้องไปลบข้อมูลบุตรก่อน?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
            ' D_UPDATE text is the first four characters of MySQL_Sysdate minus 543 followed by
            ' its next ten characters, so a value beginning "2567" gives year 2024.
            Dim D_updateDel As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labor", " STATUS_AF = '8', D_UPDATE = '" & SqlText(D_updateDel) & "',USER_REC = '" & SqlText(vUSERID) & "' ", " PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(sGRAVIDA) & "'")

            ' The audit payload uses # where quotes would appear, giving
            ' {#HOSPCODE#:#...#,#PID#:#...#,#GRAVIDA#:#...#,#EDITOR_CID#:#...#}, and is stored
            ' with TABLENAME 'LABOR' and STATUS_AF '1'.
            Dim DATA_CORRECT As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & pPID & "#,#GRAVIDA#:#" & sGRAVIDA & "#,#EDITOR_CID#:#" & EDITOR_CID & "#}"
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlText(vHcode) & "','LABOR','" & SqlText(DATA_CORRECT) & "','" & SqlText(D_updateDel) & "','1'")
            Exit Sub
        End If
        ' chkData comes from the last checkData call, not from a fresh check here.
        If chkData = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากบันทึกข้อมูลไม่ครบถ้วนหรือไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        ' The shown date loses 543 years to give the stored yyyyMMdd, so 15/03/2567 becomes
        ' 20240315.
        Dim Dat10 As Date = txtBDATE.Text
        Dim ChrBirth As String = CDate(Dat10).AddYears(-543).ToString("yyyyMMdd")
        Dim GA As String = txtGA.Text
        Dim BRESULT As String = txtBRESULT.Text
        Dim BPLACE As String = txtBPLACE.Text
        Dim BHOSP As String = txtBHOSP.Text
        Dim BTYPE As String = txtBTYPE.Text
        Dim BDOCTOR As String = txtBDOCTOR.Text
        Dim LBORN As String = txtLBORN.Text
        Dim SBORN As String = txtSBORN.Text
        Dim D_update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' This yyyyMMdd form of sLMP is what the INSERT and UPDATE below write into the LMP
        ' column; the EDC column takes the shared sEDC as it stands.
        Dim EDC As String = CDate(sLMP).AddYears(-543).ToString("yyyyMMdd")
        If tmpUPDATE = False Then
            'เช็คข้อมูลก่อนบันทึก
            Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor", " WHERE PID = '" & SqlText(pPID) & "' AND GRAVIDA = '" & SqlText(sGRAVIDA) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกข้อมูลได้เนื่องจากมีการบันทึกข้อมูลครรภ์นี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Try
                'Save
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labor (HOSPCODE,PID,GRAVIDA,LMP,EDC,BDATE,BRESULT,BPLACE,BHOSP,BTYPE,BDOCTOR,LBORN,SBORN,D_UPDATE,USER_REC,STATUS_AF)", "'" & SqlText(vHcode) & "','" & SqlText(sPID) & "','" & SqlText(sGRAVIDA) & "','" & SqlText(EDC) & "','" & SqlText(sEDC) & "','" & SqlText(ChrBirth) & "','" & SqlText(BRESULT) & "','" & SqlText(BPLACE) & "','" & SqlText(BHOSP) & "','" & SqlText(BTYPE) & "','" & SqlText(BDOCTOR) & "','" & SqlText(LBORN) & "','" & SqlText(SBORN) & "','" & SqlText(D_update) & "','" & SqlText(vUSERID) & "','2'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show(ex.Message, vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' After the insert the form switches to update mode and opens frmNewborn at once for
            ' the first newborn, passing the birth details through the shared s* variables.
            tmpUPDATE = True
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
            ' frmNewborn reads these shared values; sBDATE is cleared again once the dialog
            ' closes.
            sBDATE = CDate(txtBDATE.Text).AddYears(-543).ToString("yyyyMMdd")
            sGA = txtGA.Text
            sBPLACE = txtBPLACE.Text
            sBHOSP = txtBHOSP.Text
            sBTYPE = txtBTYPE.Text
            sBDOCTOR = txtBDOCTOR.Text
            'Save Newborn
            mPID = sPID
            Dim fB As New frmNewborn
            fB.ShowDialog()
            sBDATE = ""
            ' pPID is reset to mPID after the dialog, so the reload below searches by the mother
            ' again.
            pPID = mPID
            SearchDataNewborn()

        Else
            ' Updates the loaded row by ROWID and sets STATUS_AF '2'; a database error here is
            ' swallowed without a message.
            Try
                'UPDATE DB
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_labor", "STATUS_AF = '2', BDATE = '" & SqlText(ChrBirth) & "',LMP = '" & SqlText(EDC) & "', EDC = '" & SqlText(sEDC) & "'," & _
                                                "BRESULT = '" & SqlText(BRESULT) & "',BPLACE = '" & SqlText(BPLACE) & "', BHOSP = '" & SqlText(BHOSP) & "', BTYPE = '" & SqlText(BTYPE) & "'," & _
                                                "BDOCTOR = '" & SqlText(BDOCTOR) & "',LBORN = '" & SqlText(LBORN) & "',SBORN = '" & SqlText(SBORN) & "'," & _
                                                "USER_REC = '" & SqlText(vUSERID) & "',STATUS_AF = '2',D_UPDATE = '" & SqlText(D_update) & "'", "ROWID = '" & SqlText(tmpROWID) & "'")
                MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception

            End Try
            cmdAdd.Enabled = True
            cmdDel.Enabled = False
        End If

    End Sub
    Private Sub cmdLABORSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLABORSAVE.Click
        SaveData()
    End Sub
    ''' <summary>
    ''' Same handoff as after an insert, used to add another newborn: sROWID_NB is blanked so
    ''' frmNewborn gets no existing row, then the list is reloaded. txtBDATE must hold a date CDate
    ''' can read, or it throws.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        sBDATE = CDate(txtBDATE.Text).AddYears(-543).ToString("yyyyMMdd")
        sGA = txtGA.Text
        sBPLACE = txtBPLACE.Text
        sBHOSP = txtBHOSP.Text
        sBTYPE = txtBTYPE.Text
        sBDOCTOR = txtBDOCTOR.Text
        'Save Newborn
        mPID = sPID
        sROWID_NB = ""
        Dim bAaa As String = txtBDOCTOR.Text
        Dim fB As New frmNewborn
        fB.ShowDialog()
        sBDATE = ""
        pPID = mPID
        SearchDataNewborn()
    End Sub
    ''' <summary>
    ''' Stores the hidden ROWID (SubItems(4)) of the selected newborn in sROWID_NB, the key that
    ''' cmdDel and frmNewborn use.
    ''' </summary>
    Private Sub ListView1Action()
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(i)
                sROWID_NB = .SubItems(4).Text
            End With
        Next
    End Sub
    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        ListView1Action()
        cmdDel.Enabled = True
    End Sub
    ''' <summary>
    ''' Double-click opens frmNewborn for the selected newborn with the current birth details, then
    ''' clears sROWID_NB so a later add starts blank.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        ListView1Action()
        sGA = txtGA.Text
        sBPLACE = txtBPLACE.Text
        sBHOSP = txtBHOSP.Text
        sBTYPE = txtBTYPE.Text
        sBDOCTOR = txtBDOCTOR.Text
        sBDATE = CDate(txtBDATE.Text).AddYears(-543).ToString("yyyyMMdd")
        Dim fB As New frmNewborn
        fB.ShowDialog()
        sROWID_NB = ""
        SearchDataNewborn()
    End Sub
    ''' <summary>
    ''' Cancels the newborn picked in ListView1 by setting STATUS_AF '8' on the row sROWID_NB, after
    ''' the same editor-ID check and confirmation as a labor cancel. It then writes a NEWBORN audit
    ''' row and reloads the list so the row disappears.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim EDITOR_CID As String = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
        If EDITOR_CID = "" Then
            MessageBox.Show("ไม่สามารถยกเลิกได้ เนื่องจากผู้ยกเลิกไม่มีเลขประชาชน 13 หลัก?", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub
        Dim D_update As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_newborn", " STATUS_AF = '8', D_UPDATE = '" & SqlText(D_update) & "',USER_REC = '" & SqlText(vUSERID) & "' ", "ROWID = '" & SqlText(sROWID_NB) & "'")

        Dim DATA_CORRECT As String = "{#HOSPCODE#:#" & vHcode & "#,#PID#:#" & pPID & "#,#EDITOR_CID#:#" & EDITOR_CID & "#}"
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_data_correct (HOSPCODE,TABLENAME,DATA_CORRECT,D_UPDATE,STATUS_AF)", "'" & SqlText(vHcode) & "','NEWBORN','" & SqlText(DATA_CORRECT) & "','" & SqlText(D_update) & "','1'")
        cmdDel.Enabled = False
        SearchDataNewborn()
    End Sub
    ''' <summary>
    ''' Turns a comma-separated list of error codes into a comma-separated list of their
    ''' l_configcheck descriptions for the lblErrorCode tooltip, so "E1,E2" yields the description
    ''' of E1, a comma, and the description of E2. Empty input returns before the tooltip is set, so
    ''' the tooltip stays unchanged.
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim ds As DataSet
        Dim strErrorCode As String = ""
        tmpErrorDesc2 = ""
        Try

            If strVal = "" Then
                Exit Sub
            Else
                Dim arr() As String
                arr = strVal.Split(",")
                For Each ss As String In arr
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & SqlText(ss) & "'")
                    If ds.Tables(0).Rows.Count > 0 Then
                        strErrorCode = ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                    End If
                    If tmpErrorDesc2 = "" Then
                        tmpErrorDesc2 = strErrorCode
                    Else
                        tmpErrorDesc2 = tmpErrorDesc2 & "," & strErrorCode
                    End If


                Next

            End If

        Catch ex As Exception
        End Try
        ' Set after the Try so that descriptions gathered before a failed lookup are still shown.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)
    End Sub

    ''' <summary>
    ''' Only a logged-in provider (vPROVIDER_ID not blank) may use it. The mother's CID goes to
    ''' frmLaborOrther through proCID, which is cleared after the dialog. The reload afterwards
    ''' fills the form if a labor row now exists, and SearchDataLabor then hides this button.
    ''' </summary>
    Private Sub cmdOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOnline.Click
        If vPROVIDER_ID = "" Then
            MessageBox.Show("ไม่ใช่ผู้ให้บริการไม่สามารถดำเนินการได้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        proCID = tmpCID
        Dim fLO As New frmLaborOrther
        fLO.ShowDialog()
        proCID = ""
        SearchDataLabor()
    End Sub
End Class
