' Shows one registered person and their family. Every lookup resolves to a single m_person row,
' puts that row's CID value in tmpCID and calls SearchData. SearchData clears the form, fills the
' person's fields, age and picture, and records the father, mother and spouse numbers in
' form-level fields. It then calls Map, which writes an HTML family tree under GIS, shows it in
' WebBrowser1, enables the relative buttons and fills the sibling and child lists. Choosing a
' relative or household member reloads the form the same way, and cmdPrintDrug turns a capture of
' Panel1 into a local report.
Imports Microsoft.Reporting.WinForms
Imports FenvaTro.ClsBusiness
''' <summary>
''' The tmp fields below are written by SearchData and Map and read by the navigation handlers, so
''' they always describe whichever person was loaded last.
''' </summary>
Public Class frmFamilyFolder
    ''' <summary>
    ''' Each lookup handler sets this from the CID column of the matched row, and SearchData's query
    ''' reads it, so at that point it holds the column's stored value. SearchData then replaces it
    ''' with the Decode'd number it puts in txtCID.
    ''' </summary>
    Dim tmpCID As String = ""
    ''' <summary>
    ''' Becomes True when Enter is pressed in txtCID. While it is True, txtCID_Leave skips its own
    ''' lookup, so one entry does not query and prompt twice. No code in this form sets it back to
    ''' False.
    ''' </summary>
    Dim tmpEnter As Boolean = False
    ''' <summary>
    ''' Set to True when the user agrees to register a person for an unknown CID, just before
    ''' frmPersonAdd opens.
    ''' </summary>
    Dim tmpAdd As Boolean = False

    ''' <summary>
    ''' SEX code of the loaded person: "1", "2", another value or empty. It picks the default
    ''' picture and the spouse's opposite-sex placeholder. It also decides whether Map searches for
    ''' children through the FATHER or the MOTHER column, so it must be set before ShowImage and Map
    ''' run.
    ''' </summary>
    Dim tmpSex As String = ""
    ''' <summary>
    ''' Years, months and days of the loaded person's age, as text. They are written only when the
    ''' birth date parses and lies before now; otherwise they keep their earlier values.
    ''' </summary>
    Dim tmpAge As String = "", tmpAgeM As String = "", tmpAgeD As String = ""

    ''' <summary>
    ''' Raw FATHER, MOTHER and COUPLE column values of the loaded person. Map looks each one up by
    ''' passing it through EnCode and matching the CID column, and also uses it as a picture file
    ''' name. The sibling query matches other rows' FATHER and MOTHER against these same values.
    ''' </summary>
    Dim tmpFather As String = "", tmpMother As String = "", tmpCouple As String = ""
    ''' <summary>
    ''' Fallback display names, which Map uses only when no m_person row matches a relative's
    ''' number.
    ''' </summary>
    Dim tmpFatherName As String = "", tmpMotherName As String = "", tmpCoupleName As String = ""
    ''' <summary>
    ''' PIDs of the relatives found by Map. Each button is enabled in the same step that stores its
    ''' PID, so a click loads the relative from the latest tree.
    ''' </summary>
    Dim tmpFatherPID As String = "", tmpMotherPID As String = "", tmpCouplePID As String = ""
    ''' <summary>
    ''' DISCHARGE value of the loaded person; when it is "1", Map adds the red status label under
    ''' the person's own box.
    ''' </summary>
    Dim tmpDischarge As String = ""

    ''' <summary>
    ''' Holds the one-row table handed to the report; cmdPrintDrug clears its tables before adding
    ''' each new one.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is a late-bound Object holding a ReportDataSource. Every
    ''' print reuses this one instance and overwrites its Name and Value.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource()

    ''' <summary>
    ''' The relative buttons and lists start disabled because only Map enables them, once it finds a
    ''' relative. Focus goes to the search box that vPSEARCH names, and a PID passed in ffPID is
    ''' loaded at once under the same single-row rule as the PID box.
    ''' </summary>
    Private Sub frmFamilyFolder_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        cmdFather.Enabled = False
        cmdMother.Enabled = False
        cmdCouple.Enabled = False
        cboBrother.Enabled = False
        cboChild.Enabled = False

        cboHouse.Enabled = False

        ' vPSEARCH picks the starting search box: "1" PID, "2" HN, "3" CID, "4" name. Any other
        ' value leaves focus unchanged.
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If
        ' ffPID lets the caller open the form on a known person; an empty value leaves the form
        ' blank for a manual search.
        If ffPID <> "" Then
            txtPID.Text = ffPID
            ' Every lookup in this form skips rows whose STATUS_AF is '8' and needs exactly one
            ' match. One row loads the person; several rows show an error and leave the form
            ' unchanged; no rows show a warning and clear the form.
            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                ' SearchData fetches the full row again by this CID value, so only the CID column
                ' of this result matters.
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                'เจอข้อมูลมากกว่า 1 รายการ
                MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                'ไม่เจอข้อมูล
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Clearing empties txtPID too, so the PID that was passed in disappears from the
                ' form.
                ClearData()
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Enter with a PID looks the person up. Enter in an empty box moves focus to txtHN, so
    ''' pressing Enter walks through the boxes in the order PID, HN, CID, name.
    ''' </summary>
    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text <> "" Then
                    ' Backslashes and single quotes are escaped inline here; these are the same
                    ' replacements SqlText makes.
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "'  AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        'เจอข้อมูลมากกว่า 1 รายการ
                        MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        'ไม่เจอข้อมูล
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' Clearing here also wipes the PID just typed, so the user starts again
                        ' from an empty form.
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            ' Any database or conversion error is shown in a message box instead of escaping the
            ' key handler.
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as txtPID_KeyDown but matched on the HN column; an empty box passes focus on to
    ''' txtCID.
    ''' </summary>
    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtHN.Text <> "" Then
                    ' HN is matched as text, so leading zeros or spacing must agree with the
                    ' stored value.
                    Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        'เจอข้อมูลมากกว่า 1 รายการ
                        MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        'ไม่เจอข้อมูล
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' An empty HN sends focus to the CID box, the next step in the Enter chain.
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub

    ''' <summary>
    ''' The CID box is tested after underscores and spaces are removed, so a box holding only those
    ''' characters counts as empty and passes focus to txtName. A typed number goes through EnCode
    ''' before it is compared with the CID column.
    ''' </summary>
    Private Sub txtCID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Marks the lookup as handled here, so txtCID_Leave, which fires when focus later
                ' moves away, does not repeat it.
                tmpEnter = True 'เช็คว่ามาจากการกด Enter
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' Only the CID column is selected, because SearchData fetches the whole row
                    ' again by that value. Example: a box showing "1 2345 67890 12 3" is stripped
                    ' to "1234567890123" before EnCode.
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(EnCode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                    If ds.Tables(0).Rows.Count = 1 Then
                        'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        ' tmpCID now holds the stored CID value from the row, which is the form
                        ' SearchData's query compares against.
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        'เจอข้อมูลมากกว่า 1 รายการ
                        MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        ' For an unknown CID the user can register a new person. Yes clears the
                        ' form, sets tmpAdd and opens frmPersonAdd modally; No leaves the typed
                        ' number in place.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim PID As String = ""
                            PID = txtCID.Text
                            ClearData()
                            tmpAdd = True
                            ' frmPersonAdd runs modally; this form does not reload anything after
                            ' it closes.
                            Dim PA As New frmPersonAdd
                            PA.ShowDialog()
                        Else
                            Exit Sub
                        End If
                        'ไม่เจอข้อมูล
                    End If
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same CID lookup when the user leaves the box without pressing Enter. Because
    ''' tmpEnter stays True after any Enter in txtCID, this lookup happens only until the first
    ''' Enter in that box.
    ''' </summary>
    Private Sub txtCID_Leave(sender As Object, e As System.EventArgs) Handles txtCID.Leave
        ' An empty or placeholder-only box does nothing on leave, so moving through the form
        ' without typing a CID never shows a prompt.
        If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
        Else
            If tmpEnter = False Then
                ' The query matches the Enter path exactly, so both routes find the same row for
                ' the same text.
                Dim ds As DataSet = Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & SqlText(EnCode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
                If ds.Tables(0).Rows.Count = 1 Then
                    'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                    tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                    SearchData()
                ElseIf ds.Tables(0).Rows.Count > 1 Then
                    'เจอข้อมูลมากกว่า 1 รายการ
                    MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    ' The same add-person choice as in txtCID_KeyDown, with the message on one
                    ' line.
                    If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                        Dim PID As String = ""
                        PID = txtCID.Text
                        ClearData()
                        tmpAdd = True
                        Dim PA As New frmPersonAdd
                        PA.ShowDialog()
                    Else
                        Exit Sub
                    End If
                    'ไม่เจอข้อมูล
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name search runs only when the PID and CID boxes and SearchForm are all empty, so it
    ''' never competes with an identifier search. The first name is passed to frmNameSearch through
    ''' the shared vName, which is cleared after the dialog closes.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        vName = txtName.Text
                        Dim ausearch As New frmNameSearch
                        ' The dialog runs modally; the code continues only after it closes and
                        ' reads its outcome from pPID.
                        ausearch.ShowDialog()
                        vName = ""

                        ' pPID is shared with other code; SearchData also writes the loaded PID
                        ' into it. Its value here is whatever remains after the dialog closes.
                        If pPID <> "" Then
                            ' The chosen PID goes through the same single-row lookup as the PID
                            ' box before the form is filled.
                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                'เจอข้อมูลมากกว่า 1 รายการ
                                MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                'ไม่เจอข้อมูล
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                ' Unlike the identifier searches, a failed match here does not
                                ' clear the form.
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Surname version of the name search. Both vLname and vName are set before frmNameSearch
    ''' opens, so the dialog can search on first and last name together; only vLname is cleared
    ''' afterwards.
    ''' </summary>
    Private Sub txtLName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The same guard as the first-name search: it applies only when no PID or CID is
                ' entered and SearchForm is empty.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim ausearch As New frmNameSearch
                        ausearch.ShowDialog()

                        vLname = ""
                        If pPID <> "" Then
                            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
                            If ds.Tables(0).Rows.Count = 1 Then
                                'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                                ' SearchData writes the loaded PID into pPID, and the reset below
                                ' then clears it again.
                                SearchData()
                            ElseIf ds.Tables(0).Rows.Count > 1 Then
                                'เจอข้อมูลมากกว่า 1 รายการ
                                MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else
                                'ไม่เจอข้อมูล
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                                Exit Sub
                            End If

                        End If
                        ' pPID is reset only on paths that reach this line: no selection, or a
                        ' single match. The error and not-found branches exit earlier and leave
                        ' pPID set.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads the person whose CID column equals tmpCID, fills the form, then rebuilds the family
    ''' tree and the household list. ClearData runs first so that no field keeps a value from the
    ''' previous person when this row leaves it unset. txtSex, txtAGE, the picture and cboHouse are
    ''' not cleared there; the steps below replace them when the row supplies values.
    ''' </summary>
    Private Sub SearchData()
        ClearData()
        Dim ds As DataSet
        Dim SS As String = ""

        ' If no row matches, the method ends after ClearData. The identifiers are then empty, but
        ' sex, age, picture and household list still show the previous person.
        ds = Lc_Business.SELECT_DATA("m_person", "WHERE CID = '" & SqlText(tmpCID) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0)("PID").ToString
            ' The loaded PID is published through the shared pPID, which cmdDetail also sets
            ' before opening frmPersonAdd. hHID keys the household query at the end of this
            ' method.
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0)("HID").ToString

            'HN
            If Not IsDBNull(ds.Tables(0).Rows(0)("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0)("HN").ToString
            Else
                txtHN.Text = ""
            End If

            'CID
            If Not IsDBNull(ds.Tables(0).Rows(0)("CID")) Then
                ' The CID column is shown through Decode. tmpCID then switches to that decoded
                ' number, the same value that later picks picture files, the image table row and
                ' the children's query.
                txtCID.Text = Decode(ds.Tables(0).Rows(0)("CID")).ToString
                tmpCID = txtCID.Text
            Else
                txtCID.Text = ""
            End If

            'ชื่อ-สกุล
            If Not IsDBNull(ds.Tables(0).Rows(0)("PRENAME")) Then
                ' PRENAME holds a code that SELECT_NAME_PRENAME turns into title text. The title
                ' is put directly in front of the first name in txtName, with no space between
                ' them.
                SS = ds.Tables(0).Rows(0)("PRENAME").ToString
                SS = Lc_Business.SELECT_NAME_PRENAME(SS)
            Else
                SS = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("NAME")) Then
                ' If NAME is null, the title is dropped too, because txtName is cleared.
                txtName.Text = SS & Decode(ds.Tables(0).Rows(0)("NAME")).ToString
            Else
                txtName.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("LNAME")) Then
                txtLName.Text = Decode(ds.Tables(0).Rows(0)("LNAME")).ToString
            Else
                txtLName.Text = ""
            End If

            '------------------------------------------------------------------------------------------------------------
            'เพศ
            If Not IsDBNull(ds.Tables(0).Rows(0)("SEX")) Then
                ' A SEX value other than "1" or "2" is still stored in tmpSex, but txtSex keeps
                ' its previous text.
                tmpSex = ds.Tables(0).Rows(0)("SEX").ToString
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If

            Else

                txtSex.Text = ""
                tmpSex = ""
            End If

            'วันเดือนปีเกิด
            If Not IsDBNull(ds.Tables(0).Rows(0)("BIRTH")) And ds.Tables(0).Rows(0)("BIRTH") <> "" Then
                Dim strY As String = (CDbl(ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                Dim BDate = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                If CheckDate(BDate.ToString("dd/MM/yyyy")) = True Then
                    ' Parsed again from the same strY, so the displayed text and the date used for
                    ' the age come from one source.
                    Me.txtBIRTH.Text = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim dtPSBirth As Date = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                    'Calculate Age
                    Dim Y, M, D As Integer
                    Y = 0
                    M = 0
                    D = 0
                    Dim DS_N As Date = Nothing
                    ' The age turns the elapsed TimeSpan into a DateTime counted from 1 January of
                    ' year 1, then subtracts one from each part. Example: 400 days elapsed gives 5
                    ' February of year 2, so Y = 1, M = 1, D = 4.
                    If dtPSBirth < Date.Now Then
                        Dim age As TimeSpan = Date.Now - dtPSBirth
                        DS_N = New DateTime(age.Ticks)

                        Y = DS_N.Year - 1
                        M = DS_N.Month - 1
                        D = DS_N.Day - 1
                        ' txtAGE keeps years, months and days; Map later copies this text into the
                        ' person's box unchanged.
                        txtAGE.Text = Y & " ปี " & M & " เดือน " & D & " วัน "
                        tmpAge = Y & ""
                        tmpAgeM = M & ""
                        tmpAgeD = D & ""
                    Else

                        ' A birth date that is not before now gets the invalid-date text and
                        ' leaves tmpAge, tmpAgeM and tmpAgeD unchanged.
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"

                End If

            Else
                ' With no BIRTH value only txtBIRTH is cleared; txtAGE keeps the previous person's
                ' text.
                txtBIRTH.Text = Nothing

            End If

            'Picture
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtPID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtPID.Text & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtPID.Text & ".jpg")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".png")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text.Replace(" ", "") & ".jpg") = True Then
                    PictureBox1.Image = Image.FromFile(PicPer & txtCID.Text & ".jpg")
                ElseIf ds.Tables(0).Rows(0)("SEX") = "1" Then
                    PictureBox1.Image = Image.FromFile(PicPer & "man.png")
                Else
                    PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
                End If
            Else
                ' ShowImage reads txtCID and tmpSex, both already filled above, so this call must
                ' stay after those steps.
                ShowImage()
            End If

            'บิดา-มารดา-คู่สมรส
            If Not IsDBNull(ds.Tables(0).Rows(0)("FATHER")) Then
                tmpFather = ds.Tables(0).Rows(0)("FATHER").ToString
                tmpFatherName = Lc_Business.SELECT_NAME_CID(tmpFather)
                If tmpFatherName = "" Then
                    tmpFatherName = Lc_Business.SELECT_NAME_FATHER(txtPID.Text)
                End If
            Else
                tmpFatherName = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("MOTHER")) Then
                tmpMother = ds.Tables(0).Rows(0)("MOTHER").ToString
                tmpMotherName = Lc_Business.SELECT_NAME_CID(tmpMother)
                If tmpMotherName = "" Then
                    tmpMotherName = Lc_Business.SELECT_NAME_MOTHER(txtPID.Text)
                End If
            Else
                tmpMotherName = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0)("COUPLE")) Then
                tmpCouple = ds.Tables(0).Rows(0)("COUPLE").ToString
                tmpCoupleName = Lc_Business.SELECT_NAME_CID(tmpCouple)
                If tmpCoupleName = "" Then
                    tmpCoupleName = Lc_Business.SELECT_NAME_COUPLE(txtPID.Text)
                End If
            Else
                tmpCoupleName = Nothing
            End If

            'DISCHARGE
            tmpDischarge = ds.Tables(0).Rows(0)("DISCHARGE")

            'ทำแผนผัง
            Map()

            'แสดงคนในบ้าน
            Dim ds1 As DataSet = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,DISCHARGE", "m_person", "WHERE HID = '" & SqlText(hHID) & "' AND STATUS_AF <> '8' ")
            If ds1.Tables(0).Rows.Count > 0 Then
                cboHouse.Enabled = True
                Dim dt As New DataTable
                ' The display and value members name the two columns of the table built below:
                ' Text is shown and Value carries the PID.
                cboHouse.DisplayMember = "Text"
                cboHouse.ValueMember = "Value"

                With dt.Columns
                    .Add("Text", GetType(String))
                    .Add("Value", GetType(String))
                End With

                For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                    ' The display text joins the title, the decoded first name, a space and the
                    ' decoded surname; the PID column becomes the hidden value.
                    dt.Rows.Add(Lc_Business.SELECT_NAME_PRENAME(ds1.Tables(0).Rows(i)("PRENAME")) & Decode(CStr(ds1.Tables(0).Rows(i)("NAME"))) & " " & Decode(CStr(ds1.Tables(0).Rows(i)("LNAME"))), ds1.Tables(0).Rows(i)("PID"))
                Next

                ' Binding after the loop gives the list the complete table. An empty household
                ' instead disables and unbinds the box.
                cboHouse.DataSource = dt
            Else
                cboHouse.Enabled = False
                cboHouse.DataSource = Nothing
            End If

        End If
    End Sub
    ''' <summary>
    ''' Loads the person's picture from the IMG column of m_image_person, keyed by the decoded CID
    ''' in txtCID. When no row exists it falls back to man.png or woman.png by tmpSex. It depends on
    ''' SearchData having set txtCID and tmpSex first.
    ''' </summary>
    Private Sub ShowImage()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & SqlText(txtCID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            Try
                ' IMG is cast to a byte array and decoded with Image.FromStream. If the cast or
                ' the decoding fails, the error is caught and the previous picture stays.
                Dim imageData As Byte() = DirectCast(ds.Tables(0).Rows(0)("IMG"), Byte())
                Dim imageStream As New System.IO.MemoryStream(imageData)
                Dim thisPicture As Image = Image.FromStream(imageStream)
                PictureBox1.Image = thisPicture
                imageStream.Close()
            Catch ex As Exception
            End Try
        Else
            ' Only tmpSex "1" gives man.png; "2" and empty both give woman.png.
            If tmpSex = "1" Then
                PictureBox1.Image = Image.FromFile(PicPer & "man.png")
            Else
                PictureBox1.Image = Image.FromFile(PicPer & "woman.png")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Resets identifiers, names, the birth text and the relative numbers and names, disables the
    ''' relative buttons, and unbinds the sibling and child lists. It leaves txtSex, txtAGE, the
    ''' picture, cboHouse, tmpSex, tmpDischarge and the stored relative PIDs alone. The buttons stay
    ''' disabled until Map stores a new PID for each one.
    ''' </summary>
    Private Sub ClearData()
        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""

        tmpFather = ""
        tmpMother = ""
        tmpCouple = ""
        tmpFatherName = ""
        tmpMotherName = ""
        tmpCoupleName = ""

        ' Disabling the buttons makes the old relative PIDs unreachable until Map replaces them.
        cmdFather.Enabled = False
        cmdMother.Enabled = False
        cmdCouple.Enabled = False

        cboBrother.Enabled = False
        cboBrother.DataSource = Nothing

        cboChild.Enabled = False
        cboChild.DataSource = Nothing

    End Sub

    ''' <summary>
    ''' Opens the household search dialog, then loads pPID when it is not empty, under the same
    ''' single-row rule as the other lookups. SearchData also writes pPID, so a dialog that leaves
    ''' it untouched reloads the current person.
    ''' </summary>
    Private Sub cmdSearhFromHome_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearhFromHome.Click
        Dim s As New frmSearchPersonFromHome
        s.ShowDialog()

        If pPID <> "" Then
            Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(pPID) & "' AND STATUS_AF <> '8' ")
            If ds.Tables(0).Rows.Count = 1 Then
                'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
                tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                SearchData()
            ElseIf ds.Tables(0).Rows.Count > 1 Then
                'เจอข้อมูลมากกว่า 1 รายการ
                MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                'ไม่เจอข้อมูล
                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else

        End If
    End Sub

    ''' <summary>
    ''' Publishes the shown PID in pPID before opening frmPersonAdd modally. With an empty PID box,
    ''' pPID keeps its earlier value. The form is not reloaded after the dialog closes.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As System.Object, e As System.EventArgs) Handles cmdDetail.Click
        If txtPID.Text <> "" Then
            pPID = txtPID.Text
        End If
        Dim pat As frmPersonAdd = New frmPersonAdd
        pat.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the family tree page for the loaded person and shows it in WebBrowser1. The page is
    ''' written to GIS\family_tree.txt, copied to family_tree.html and opened. From top to bottom it
    ''' shows the parents' box, then a row with each sibling and the person with their spouse, then
    ''' the children under the person. For each relative found it also enables the matching button
    ''' or fills the matching list, and it runs several queries per person for card type, chronic
    ''' codes and disability.
    ''' </summary>
    Private Sub Map()
        ' The wait cursor covers the many database queries made for each person in the tree.
        Cursor.Current = Cursors.WaitCursor
        ' Both files are deleted first because File.Copy at the end does not overwrite: it would
        ' throw if family_tree.html were still there.
        If System.IO.File.Exists(Application.StartupPath & "\GIS\family_tree.txt") Then System.IO.File.Delete(Application.StartupPath & "\GIS\family_tree.txt")
        If System.IO.File.Exists(Application.StartupPath & "\GIS\family_tree.html") Then System.IO.File.Delete(Application.StartupPath & "\GIS\family_tree.html")

        ' False makes the writer overwrite the text file. The Using block closes the writer before
        ' the copy, so the copy reads the finished page.
        Using oWrite1 As New System.IO.StreamWriter(Application.StartupPath & "\GIS\family_tree.txt", False)
            oWrite1.WriteLine("<html>")
            oWrite1.WriteLine("<head>")
            oWrite1.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
            oWrite1.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
            ' These X-UA-Compatible tags ask the embedded browser for a current document mode, so
            ' the CSS below renders as written.
            oWrite1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
            oWrite1.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
            oWrite1.WriteLine("<title>Family Folder</title> ")
            oWrite1.WriteLine("<style type='text/css'> ")
            oWrite1.WriteLine("body,td,th {	font-family: Leelawadee UI, Geneva, sans-serif;} ")
            oWrite1.WriteLine("</style> ")
            oWrite1.WriteLine("</head>")
            oWrite1.WriteLine("<body> ")
            ' The .tree rules draw the connector lines of a nested ul/li tree from ::before and
            ' ::after borders. The hover rules highlight a box together with everything below it.
            oWrite1.WriteLine("<style type='text/css'> ")
            oWrite1.WriteLine("* {margin: 0; padding: 2;} ")
            oWrite1.WriteLine(".tree ul { ")
            oWrite1.WriteLine("	padding-top: 20px; position: relative; ")

            oWrite1.WriteLine("	transition: all 0.5s; ")
            oWrite1.WriteLine("	-webkit-transition: all 0.5s; ")
            oWrite1.WriteLine("	-moz-transition: all 0.5s;")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine(".tree li {")
            oWrite1.WriteLine("	float: left; text-align: center;")
            oWrite1.WriteLine("	list-style-type: none;")
            oWrite1.WriteLine("	position: relative;")
            oWrite1.WriteLine("	padding: 20px 5px 0 5px;")

            oWrite1.WriteLine("	transition: all 0.5s;")
            oWrite1.WriteLine("	-webkit-transition: all 0.5s;")
            oWrite1.WriteLine("	-moz-transition: all 0.5s;")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine(".tree li::before, .tree li::after{")
            oWrite1.WriteLine("content:    '';")
            oWrite1.WriteLine("	position: absolute; top: 0; right: 50%;")
            oWrite1.WriteLine("	border-top: 1px solid #ccc;")
            oWrite1.WriteLine("	width: 50%; height: 20px;")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine(".tree li::after{")
            oWrite1.WriteLine("	right: auto; left: 50%;")
            oWrite1.WriteLine("	border-left: 1px solid #ccc;")
            oWrite1.WriteLine("}")
            ' A single child loses its connectors and top padding. The first and last children
            ' drop the outer half of the horizontal line and round that corner instead.
            oWrite1.WriteLine("  .tree li:only-child::after, .tree li:only-child::before {")
            oWrite1.WriteLine("	display: none;")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine("  .tree li:only-child{ padding-top: 0;}")
            oWrite1.WriteLine("  .tree li:first-child::before, .tree li:last-child::after{")
            oWrite1.WriteLine("	border: 0 none;")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine("  .tree li:last-child::before{")
            oWrite1.WriteLine("	border-right: 1px solid #ccc;")
            oWrite1.WriteLine("	border-radius: 0 5px 0 0;")
            oWrite1.WriteLine("	-webkit-border-radius: 0 5px 0 0;")
            oWrite1.WriteLine("	-moz-border-radius: 0 5px 0 0; ")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine("  .tree li:first-child::after{ ")
            oWrite1.WriteLine("	border-radius: 5px 0 0 0; ")
            oWrite1.WriteLine("	-webkit-border-radius: 5px 0 0 0; ")
            oWrite1.WriteLine("	-moz-border-radius: 5px 0 0 0; ")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine("  .tree ul ul::before{ ")
            oWrite1.WriteLine("  content:    ''; ")
            oWrite1.WriteLine("	position: absolute; top: 0; left: 50%; ")
            oWrite1.WriteLine("	border-left: 1px solid #ccc; ")
            oWrite1.WriteLine("	width: 0; height: 20px; ")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine("  .tree li a{")
            oWrite1.WriteLine("	border: 1px solid #ccc; ")
            oWrite1.WriteLine("	padding: 5px 10px; ")
            oWrite1.WriteLine("  text-decoration: none; ")
            oWrite1.WriteLine("	color: #666; ")
            oWrite1.WriteLine("	font-family: Leelawadee UI; ")
            oWrite1.WriteLine("	font-size: 11px;")
            oWrite1.WriteLine("	display: inline-block; ")
            oWrite1.WriteLine("	border-radius: 5px; ")
            oWrite1.WriteLine("	-webkit-border-radius: 5px; ")
            oWrite1.WriteLine("	-moz-border-radius: 5px; ")

            oWrite1.WriteLine("	transition: all 0.5s;")
            oWrite1.WriteLine("	-webkit-transition: all 0.5s;")
            oWrite1.WriteLine("	-moz-transition: all 0.5s; ")
            oWrite1.WriteLine("} ")
            oWrite1.WriteLine("  .tree li a:hover, .tree li a:hover+ul li a { ")
            oWrite1.WriteLine("	background: #c8e4f8; color: #000; border: 1px solid #94a0b4; ")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine(".tree li a:hover+ul li::after, ")
            oWrite1.WriteLine(".tree li a:hover+ul li::before, ")
            oWrite1.WriteLine(".tree li a:hover+ul::before, ")
            oWrite1.WriteLine(".tree li a:hover+ul ul::before{ ")
            oWrite1.WriteLine("	border-color: #94a0b4; ")
            oWrite1.WriteLine("}")
            oWrite1.WriteLine("</style>")
            ' The tree sits in a centred table; the second row of that table, written at the end,
            ' holds the icon legend.
            oWrite1.WriteLine("<table width='90%' border='0' align='center'>")
            oWrite1.WriteLine("<tr><td align='center'>")

            oWrite1.WriteLine("<div class='tree' align='center'> ")
            ' The outer li holds one box with the father's and mother's cells side by side. The
            ' siblings and the person are nested in a ul under it.
            oWrite1.WriteLine("<ul><li><a href='#'><table width='400' border='0' cellspacing='0'><tr>")
            ' A father number that is not empty gets a picture cell, followed by an info cell
            ' filled from his m_person row when one matches.
            If tmpFather <> "" Then
                ' When vImage is "0", the father's picture comes from PicPer by his number, .jpg
                ' before .png, else the man2.png placeholder. Otherwise his database image is
                ' exported to PersonPic once and reused by later trees.
                If vImage = "0" Then
                    If System.IO.File.Exists(PicPer & tmpFather & ".jpg") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + PicPer + tmpFather + ".jpg' width='80' height='80' border='0' /></td>")
                    ElseIf System.IO.File.Exists(PicPer & tmpFather & ".png") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + PicPer + tmpFather + ".png' width='80' height='80' border='0' /></td>")
                    Else
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                    End If
                Else
                    ' Exp_DataPicture writes PersonPic\<number>.jpg only when m_image_person has a
                    ' row. The second Exists check then chooses between that file and the
                    ' placeholder.
                    If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & tmpFather & ".jpg") = False Then
                        Exp_DataPicture(tmpFather)
                    End If
                    If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & tmpFather & ".jpg") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath & "\PersonPic\" & tmpFather & ".jpg' width='80' height='80' border='0' /></td>")
                    Else
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                    End If

                End If
                Dim fname As String = "", age As String = ""
                ' The FATHER value is passed through EnCode before it is matched against the CID
                ' column, just as the typed CID is in txtCID_KeyDown.
                Dim dsFather As DataSet = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,DISCHARGE", "m_person", "WHERE CID = '" & SqlText(EnCode(tmpFather)) & "' AND STATUS_AF <> '8' ")
                If dsFather.Tables(0).Rows.Count > 0 Then
                    ' The father button is enabled only here, in the same step that stores his
                    ' PID, so cmdFather_Click loads the person shown in this box.
                    cmdFather.Enabled = True
                    tmpFatherPID = (dsFather.Tables(0).Rows(0)("PID"))
                    'ชื่อ 
                    fname = Lc_Business.SELECT_NAME_PRENAME(dsFather.Tables(0).Rows(0)("PRENAME")) & Decode((dsFather.Tables(0).Rows(0)("NAME"))) & " " & Decode((dsFather.Tables(0).Rows(0)("LNAME")))

                    'อายุ
                    If Not IsDBNull(dsFather.Tables(0).Rows(0)("BIRTH")) And dsFather.Tables(0).Rows(0)("BIRTH") <> "" Then
                        Dim strY As String = (CDbl(dsFather.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dsFather.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                        Dim BDate = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(BDate.ToString("dd/MM/yyyy")) = True Then
                            Dim dtPSBirth As Date = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            'Calculate Age
                            Dim Y, M, D As Integer
                            Y = 0
                            M = 0
                            D = 0
                            Dim DS_N As Date = Nothing
                            If dtPSBirth < Date.Now Then
                                Dim age1 As TimeSpan = Date.Now - dtPSBirth
                                DS_N = New DateTime(age1.Ticks)

                                Y = DS_N.Year - 1
                                M = DS_N.Month - 1
                                D = DS_N.Day - 1
                                age = Y & ""

                            Else

                                age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                    Else
                        age = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                    ' Name, PID, age in years and the address from SELECT_NAME_ADDRESS_PID open
                    ' the info cell. The card type, badges and status label are added to it before
                    ' </td> closes it.
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & fname & "<br>PID : " & dsFather.Tables(0).Rows(0)("PID") & "<br>อายุ : " & age & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsFather.Tables(0).Rows(0)("PID")) & "")

                    'สิทธิ์การรักษา
                    Dim dsInsType As DataSet = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card", "WHERE PID = '" & SqlText(dsFather.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8'")
                    If dsInsType.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<br>สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(dsInsType.Tables(0).Rows(0)("INSTYPE_NEW")) & "<br>")
                    Else
                        oWrite1.WriteLine("<br>สิทธิ : ไม่มีข้อมูล<br>")
                    End If

                    'โรค E10-E14
                    Dim ds1DM As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsFather.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
                    If ds1DM.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png' border='0' />")
                    End If

                    'ความดัน
                    Dim ds6Blood As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsFather.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  ")
                    If ds6Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' />")
                    End If

                    'มะเร็ง
                    Dim ds7Blood As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsFather.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE 'C50%')  ")
                    If ds7Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' />")
                    End If

                    'คนพิการ
                    Dim ds7Dika As DataSet = Lc_Business.SELECT_TABLE("PID", "m_disability", "WHERE PID = '" & SqlText(dsFather.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8'   ")
                    If ds7Dika.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' />")
                    End If

                    'DISCHARGE
                    If dsFather.Tables(0).Rows(0)("DISCHARGE") = "1" Then
                        oWrite1.WriteLine("<br><font color='red'>เสียชีวิต</font>")
                    End If

                Else
                    ' A father number with no matching person still gets a cell: the fallback name
                    ' if one was found, otherwise the generic label, followed by the no-data
                    ' marker.
                    If tmpFatherName <> "" Then
                        oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & tmpFatherName & "<br>(ไม่มีข้อมูล)")
                    Else
                        oWrite1.WriteLine("<td width='120' align='left' valign='top'>บิดา<br>(ไม่มีข้อมูล)")
                    End If
                End If
            Else
                ' With no father number at all, the placeholder picture and the fallback name or
                ' generic label are written, and cmdFather stays disabled.
                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' />")
                If tmpFatherName <> "" Then
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & tmpFatherName & "<br>(ไม่มีข้อมูล)")
                Else
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>บิดา<br>(ไม่มีข้อมูล)")
                End If
            End If
            oWrite1.WriteLine("</td>")

            ' The mother's cells follow the father's rules, with woman2.png as the placeholder,
            ' and set cmdMother and tmpMotherPID on a match.
            If tmpMother <> "" Then
                If vImage = "0" Then
                    If System.IO.File.Exists(PicPer & tmpMother & ".jpg") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + PicPer + tmpMother + ".jpg' width='80' height='80' border='0' /></td>")
                    ElseIf System.IO.File.Exists(PicPer & tmpMother & ".png") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + PicPer + tmpMother + ".png' width='80' height='80' border='0' /></td>")
                    Else
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                    End If
                Else
                    If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & tmpMother & ".jpg") = False Then
                        Exp_DataPicture(tmpMother)
                    End If
                    If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & tmpMother & ".jpg") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath & "\PersonPic\" & tmpMother & ".jpg' width='80' height='80' border='0' /></td>")
                    Else
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                    End If

                End If
                'ชื่อ
                Dim dsMother As New DataSet
                Dim fname As String = "", age As String = ""
                ' Matched through EnCode against the CID column, like the father.
                dsMother = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,DISCHARGE", "m_person", "WHERE CID = '" & SqlText(EnCode(tmpMother)) & "' AND STATUS_AF <> '8' ")
                If dsMother.Tables(0).Rows.Count > 0 Then
                    fname = Lc_Business.SELECT_NAME_PRENAME(dsMother.Tables(0).Rows(0)("PRENAME")) & Decode((dsMother.Tables(0).Rows(0)("NAME"))) & " " & Decode((dsMother.Tables(0).Rows(0)("LNAME")))
                    ' Enabled together with storing tmpMotherPID, so cmdMother_Click loads this
                    ' person.
                    cmdMother.Enabled = True
                    tmpMotherPID = (dsMother.Tables(0).Rows(0)("PID"))
                    'อายุ
                    If Not IsDBNull(dsMother.Tables(0).Rows(0)("BIRTH")) And dsMother.Tables(0).Rows(0)("BIRTH") <> "" Then
                        Dim strY As String = (CDbl(dsMother.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dsMother.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                        Dim BDate = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(BDate.ToString("dd/MM/yyyy")) = True Then
                            Dim dtPSBirth As Date = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            'Calculate Age
                            Dim Y, M, D As Integer
                            Y = 0
                            M = 0
                            D = 0
                            Dim DS_N As Date = Nothing
                            If dtPSBirth < Date.Now Then
                                Dim age1 As TimeSpan = Date.Now - dtPSBirth
                                DS_N = New DateTime(age1.Ticks)

                                Y = DS_N.Year - 1
                                M = DS_N.Month - 1
                                D = DS_N.Day - 1
                                age = Y & ""

                            Else

                                age = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If
                    Else
                        age = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If
                    ' The same info cell layout as the father's, built from the mother's row.
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & fname & "<br>PID : " & dsMother.Tables(0).Rows(0)("PID") & "<br>อายุ : " & age & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsMother.Tables(0).Rows(0)("PID")) & "")

                    'สิทธิ์การรักษา
                    Dim dsInsType As New DataSet
                    dsInsType = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card", "WHERE PID = '" & SqlText(dsMother.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8'")
                    If dsInsType.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<br>สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(dsInsType.Tables(0).Rows(0)("INSTYPE_NEW")) & "<br>")
                    Else
                        oWrite1.WriteLine("<br>สิทธิ : ไม่มีข้อมูล<br>")
                    End If

                    'โรค E10-E14
                    Dim ds1DM As New DataSet
                    ' The same four badge queries as the father's, run against the mother's PID.
                    ds1DM = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsMother.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
                    If ds1DM.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png'border='0' />")
                    End If

                    'ความดัน
                    Dim ds6Blood As New DataSet
                    ds6Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsMother.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  ")
                    If ds6Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' />")
                    End If

                    'มะเร็ง
                    Dim ds7Blood As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsMother.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE 'C50%')  ")
                    If ds7Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' />")
                    End If

                    'คนพิการ
                    Dim ds7Dika As New DataSet
                    ds7Dika = Lc_Business.SELECT_TABLE("PID", "m_disability", "WHERE PID = '" & SqlText(dsMother.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8'   ")
                    If ds7Dika.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' />")
                    End If

                    'DISCHARGE
                    If dsMother.Tables(0).Rows(0)("DISCHARGE") = "1" Then
                        oWrite1.WriteLine("<br><font color = 'red'>เสียชีวิต</font>")
                    End If
                Else
                    ' A mother number with no matching person is shown by her fallback name or the
                    ' generic label.
                    If tmpMotherName <> "" Then
                        oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & tmpMotherName & "<br>(ไม่มีข้อมูล)")
                    Else
                        oWrite1.WriteLine("<td width='120' align='left' valign='top'>มารดา<br>(ไม่มีข้อมูล)")
                    End If

                End If
            Else
                ' With no mother number, the woman2.png placeholder and a name cell are still
                ' written, so the parents' box always keeps two people.
                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' />")

                If tmpMotherName <> "" Then
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & tmpMotherName & "<br>(ไม่มีข้อมูล)")
                Else
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>มารดา<br>(ไม่มีข้อมูล)")
                End If
            End If
            ' Closes the parents' box and opens the list that holds the siblings and the person.
            oWrite1.WriteLine("</tr></table></a>")
            oWrite1.WriteLine("<ul>")

            ' Siblings are looked up only when both parent numbers are known: rows with the same
            ' MOTHER and FATHER values, excluding the loaded PID. ORDER BY BIRTH on yyyyMMdd text
            ' sorts oldest first, so "19850301" comes before "19901215". Someone who shares only
            ' one parent does not match.
            If tmpMother <> "" And tmpFather <> "" Then
                Dim dsW As New DataSet
                dsW = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,CID,SEX,DISCHARGE", "m_person", "WHERE MOTHER = '" & SqlText(tmpMother) & "' AND STATUS_AF <> '8' AND FATHER = '" & SqlText(tmpFather) & "' AND PID <> '" & SqlText(Me.txtPID.Text) & "' ORDER BY BIRTH")
                If dsW.Tables(0).Rows.Count > 0 Then
                    ' Enabled only when at least one sibling matches; otherwise it stays disabled
                    ' from ClearData.
                    cboBrother.Enabled = True
                    Dim dt As New DataTable
                    cboBrother.DisplayMember = "Text"
                    cboBrother.ValueMember = "Value"

                    With dt.Columns
                        .Add("Text", GetType(String))
                        .Add("Value", GetType(String))
                    End With
                    ' Each sibling becomes a list entry and a tree box in the same loop, so the
                    ' list and the tree show the same people in the same order.
                    For i As Integer = 0 To dsW.Tables(0).Rows.Count - 1
                        dt.Rows.Add(Lc_Business.SELECT_NAME_PRENAME(dsW.Tables(0).Rows(i)("PRENAME")) & Decode((dsW.Tables(0).Rows(i)("NAME"))) & " " & Decode((dsW.Tables(0).Rows(i)("LNAME"))), dsW.Tables(0).Rows(i)("PID"))

                        'สถานะ
                        oWrite1.WriteLine("<li><a href='#'><table width='200' border='0' cellspacing='0'><tr>")

                        If vImage = "0" Then
                            ' Sibling picture files are named by the decoded CID, while the query
                            ' column holds the stored value, so Decode is applied each time a name
                            ' is needed.
                            If System.IO.File.Exists(PicPer & Decode((dsW.Tables(0).Rows(i)("CID"))) & ".jpg") Then
                                oWrite1.WriteLine("<td width='80'><img src='" + PicPer + Decode((dsW.Tables(0).Rows(i)("CID"))) + ".jpg' width='80' height='80' border='0' /></td>")
                            ElseIf System.IO.File.Exists(PicPer & Decode((dsW.Tables(0).Rows(i)("CID"))) & ".png") Then
                                oWrite1.WriteLine("<td width='80'><img src='" + PicPer + Decode((dsW.Tables(0).Rows(i)("CID"))) + ".png' width='80' height='80' border='0' /></td>")
                            Else
                                ' The placeholder follows the sibling's own SEX: "1" gives
                                ' man2.png, any other value woman2.png.
                                If dsW.Tables(0).Rows(i)("SEX") = "1" Then
                                    oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                                Else
                                    oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                                End If

                            End If
                        Else
                            ' In database mode each sibling's image is exported once by decoded
                            ' CID and then reused from PersonPic.
                            If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & Decode((dsW.Tables(0).Rows(i)("CID"))) & ".jpg") = False Then
                                Exp_DataPicture(Decode((dsW.Tables(0).Rows(i)("CID"))))
                            End If
                            If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & Decode((dsW.Tables(0).Rows(i)("CID"))) & ".jpg") Then
                                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath & "\PersonPic\" & Decode((dsW.Tables(0).Rows(i)("CID"))) & ".jpg' width='80' height='80' border='0' /></td>")
                            Else
                                If dsW.Tables(0).Rows(i)("SEX") = "1" Then
                                    oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                                Else
                                    oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                                End If
                            End If
                        End If


                        'อายุ
                        If Not IsDBNull(dsW.Tables(0).Rows(i)("BIRTH")) And dsW.Tables(0).Rows(i)("BIRTH") <> "" Then
                            Dim strY As String = (CDbl(dsW.Tables(0).Rows(i)("BIRTH").ToString.Substring(0, 4)) + 543) & dsW.Tables(0).Rows(i)("BIRTH").ToString.Substring(4, 4)
                            Dim BDate = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            If CheckDate(BDate.ToString("dd/MM/yyyy")) = True Then
                                Dim dtPSBirth As Date = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                                'Calculate Age
                                Dim Y, M, D As Integer
                                Y = 0
                                M = 0
                                D = 0
                                Dim DS_N As Date = Nothing
                                If dtPSBirth < Date.Now Then
                                    Dim age As TimeSpan = Date.Now - dtPSBirth
                                    DS_N = New DateTime(age.Ticks)

                                    Y = DS_N.Year - 1
                                    M = DS_N.Month - 1
                                    D = DS_N.Day - 1
                                    oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dsW.Tables(0).Rows(i)("PRENAME")) & Decode((dsW.Tables(0).Rows(i)("NAME"))) & " " & Decode((dsW.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dsW.Tables(0).Rows(i)("PID") & "<br>อายุ : " & Y & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsW.Tables(0).Rows(i)("PID")) & "")

                                Else

                                    oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dsW.Tables(0).Rows(i)("PRENAME")) & Decode((dsW.Tables(0).Rows(i)("NAME"))) & " " & Decode((dsW.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dsW.Tables(0).Rows(i)("PID") & "<br>อายุ : " & "วันเดือนปีเกิดไม่ถูกต้อง" & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsW.Tables(0).Rows(i)("PID")) & "")
                                End If
                            Else

                                oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dsW.Tables(0).Rows(i)("PRENAME")) & Decode((dsW.Tables(0).Rows(i)("NAME"))) & " " & Decode((dsW.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dsW.Tables(0).Rows(i)("PID") & "<br>อายุ : " & "วันเดือนปีเกิดไม่ถูกต้อง" & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsW.Tables(0).Rows(i)("PID")) & "")
                            End If
                        Else
                            oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dsW.Tables(0).Rows(i)("PRENAME")) & Decode((dsW.Tables(0).Rows(i)("NAME"))) & " " & Decode((dsW.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dsW.Tables(0).Rows(i)("PID") & "<br>อายุ : " & "วันเดือนปีเกิดไม่ถูกต้อง" & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsW.Tables(0).Rows(i)("PID")) & "")
                        End If

                        'สิทธิ์การรักษา
                        Dim dsInsType As New DataSet
                        ' Card type, badges and status for each sibling use the same queries and
                        ' rules as for the parents.
                        dsInsType = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card", "WHERE PID = '" & SqlText(dsW.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8'")
                        If dsInsType.Tables(0).Rows.Count > 0 Then
                            oWrite1.WriteLine("<br>สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(dsInsType.Tables(0).Rows(0)("INSTYPE_NEW")) & "<br>")
                        Else
                            oWrite1.WriteLine("<br>สิทธิ : ไม่มีข้อมูล<br>")
                        End If

                        'โรค E10-E14
                        Dim ds1DM As New DataSet
                        ds1DM = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsW.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
                        If ds1DM.Tables(0).Rows.Count > 0 Then
                            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png'border='0' />")
                        End If

                        'ความดัน
                        Dim ds6Blood As New DataSet
                        ds6Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsW.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  ")
                        If ds6Blood.Tables(0).Rows.Count > 0 Then
                            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' />")
                        End If

                        'มะเร็ง
                        Dim ds7Blood As New DataSet
                        ds7Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsW.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE 'C50%')  ")
                        If ds7Blood.Tables(0).Rows.Count > 0 Then
                            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' />")
                        End If

                        'คนพิการ
                        Dim ds7Dika As New DataSet
                        ds7Dika = Lc_Business.SELECT_TABLE("PID", "m_disability", "WHERE PID = '" & SqlText(dsW.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8'   ")
                        If ds7Dika.Tables(0).Rows.Count > 0 Then
                            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' />")
                        End If

                        'DISCHARGE
                        If dsW.Tables(0).Rows(i)("DISCHARGE") = "1" Then
                            oWrite1.WriteLine("<br><font color = 'red'>เสียชีวิต</font>")
                        End If

                        oWrite1.WriteLine("</td></tr></table></a>")

                    Next
                    ' Binding after the loop gives the list the complete sibling table.
                    cboBrother.DataSource = dt
                End If
            End If

            Dim dsC As New DataSet
            Dim SP As String = ""
            ' IFNULL turns a null COUPLE into an empty string, so only rows with an actual spouse
            ' number match. That number becomes SP and widens the person's box from 300 to 500 to
            ' fit the spouse cells.
            dsC = Lc_Business.SELECT_TABLE("COUPLE", "m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND IFNULL(COUPLE,'') <> '' ")
            If dsC.Tables(0).Rows.Count > 0 Then
                oWrite1.WriteLine("<li><a href='#'><table width='500' border='0' cellspacing='0'><tr>")
                SP = dsC.Tables(0).Rows(0)("COUPLE")
            Else
                oWrite1.WriteLine("<li><a href='#'><table width='300' border='0' cellspacing='0'><tr>")
            End If

            ' The person's picture is 140 pixels square for a .jpg file and for the placeholders,
            ' and 80 for a .png file. The source follows vImage as it does for relatives, keyed by
            ' the decoded CID in txtCID.
            If vImage = "0" Then
                If System.IO.File.Exists(PicPer & txtCID.Text & ".jpg") Then
                    oWrite1.WriteLine("<td width='140'><img src='" + PicPer + txtCID.Text + ".jpg' width='140' height='140' border='0' /></td>")
                ElseIf System.IO.File.Exists(PicPer & txtCID.Text & ".png") Then
                    oWrite1.WriteLine("<td width='80'><img src='" + PicPer + txtCID.Text + ".png' width='80' height='80' border='0' /></td>")
                Else
                    If tmpSex = "1" Then
                        oWrite1.WriteLine("<td width='140'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='140' height='140' border='0' /></td>")
                    Else
                        oWrite1.WriteLine("<td width='140'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='140' height='140' border='0' /></td>")
                    End If

                End If
            Else
                ' In database mode the person's own image is exported once to PersonPic and reused
                ' on later redraws.
                If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & txtCID.Text & ".jpg") = False Then
                    Exp_DataPicture(txtCID.Text)
                End If
                If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & txtCID.Text & ".jpg") Then
                    oWrite1.WriteLine("<td width='140'><img src='" + Application.StartupPath & "\PersonPic\" & txtCID.Text & ".jpg' width='140' height='140' border='0' /></td>")
                Else
                    If tmpSex = "1" Then
                        oWrite1.WriteLine("<td width='140'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='140' height='140' border='0' /></td>")
                    Else
                        oWrite1.WriteLine("<td width='140'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='140' height='140' border='0' /></td>")
                    End If

                End If
            End If

            ' The person's cell reuses what SearchData put on the form. txtName already includes
            ' the title, and txtAGE holds the full years, months and days text or the invalid-date
            ' text.
            oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & txtName.Text & " " & txtLName.Text & "<br>PID : " & txtPID.Text & "<br>อายุ : " & txtAGE.Text & "<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(txtPID.Text) & "")
            ' The card type and badges are queried only when a PID is loaded, so an empty form
            ' runs no per-PID queries.
            If txtPID.Text <> "" Then

                'สิทธิ์การรักษา
                Dim dsInsType As New DataSet
                dsInsType = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
                If dsInsType.Tables(0).Rows.Count > 0 Then
                    oWrite1.WriteLine("<br>สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(dsInsType.Tables(0).Rows(0)("INSTYPE_NEW")) & "<br>")
                Else
                    oWrite1.WriteLine("<br>สิทธิ : ไม่มีข้อมูล<br>")
                End If

                'โรค E10-E14
                Dim ds1DM As New DataSet
                ds1DM = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
                If ds1DM.Tables(0).Rows.Count > 0 Then
                    oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png'border='0' />")
                End If

                'ความดัน
                Dim ds6Blood As New DataSet
                ds6Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  ")
                If ds6Blood.Tables(0).Rows.Count > 0 Then
                    oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' />")
                End If

                'มะเร็ง
                Dim ds7Blood As New DataSet
                ds7Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE 'C50%')  ")
                If ds7Blood.Tables(0).Rows.Count > 0 Then
                    oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' />")
                End If

                'คนพิการ
                Dim ds7Dika As New DataSet
                ds7Dika = Lc_Business.SELECT_TABLE("PID", "m_disability", "WHERE PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'   ")
                If ds7Dika.Tables(0).Rows.Count > 0 Then
                    oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' />")
                End If
            End If

            'DISCHARGE
            If tmpDischarge = "1" Then
                oWrite1.WriteLine("<br><font color = 'red'>เสียชีวิต</font>")
            End If
            oWrite1.WriteLine("</td>")

            ' Spouse cells are written only when a spouse number exists. The placeholder picture
            ' is the opposite of tmpSex: "1" for the loaded person gives woman2.png, anything else
            ' man2.png.
            If SP <> "" Then
                If vImage = "0" Then
                    If System.IO.File.Exists(PicPer & SP & ".jpg") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + PicPer + SP + ".jpg' width='80' height='80' border='0' /></td>")
                    ElseIf System.IO.File.Exists(PicPer & SP & ".png") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + PicPer + SP + ".png' width='80' height='80' border='0' /></td>")
                    Else
                        If tmpSex = "1" Then
                            oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                        Else
                            oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                        End If

                    End If
                Else
                    ' In database mode the spouse's image is exported once by number and reused,
                    ' as for the parents.
                    If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & SP & ".jpg") = False Then
                        Exp_DataPicture(SP)
                    End If
                    If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & SP & ".jpg") Then
                        oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath & "\PersonPic\" & SP & ".jpg' width='80' height='80' border='0' /></td>")
                    Else
                        If tmpSex = "1" Then
                            oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                        Else
                            oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                        End If

                    End If
                End If
                'ชื่อ 
                Dim dsO As New DataSet
                Dim tmpO As String = "", fname As String = ""
                ' The spouse's row is found through EnCode against the CID column, like the
                ' parents; a match enables cmdCouple and stores tmpCouplePID.
                dsO = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,DISCHARGE", "m_person", "WHERE CID = '" & SqlText(EnCode(SP)) & "' AND STATUS_AF <> '8' ")
                If dsO.Tables(0).Rows.Count > 0 Then
                    fname = Lc_Business.SELECT_NAME_PRENAME(dsO.Tables(0).Rows(0)("PRENAME")) & Decode((dsO.Tables(0).Rows(0)("NAME"))) & " " & Decode((dsO.Tables(0).Rows(0)("LNAME")))
                    cmdCouple.Enabled = True
                    tmpCouplePID = (dsO.Tables(0).Rows(0)("PID"))

                    'อายุ
                    If Not IsDBNull(dsO.Tables(0).Rows(0)("BIRTH")) And dsO.Tables(0).Rows(0)("BIRTH") <> "" Then
                        Dim strY As String = (CDbl(dsO.Tables(0).Rows(0)("BIRTH").ToString.Substring(0, 4)) + 543) & dsO.Tables(0).Rows(0)("BIRTH").ToString.Substring(4, 4)
                        Dim BDate = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(BDate.ToString("dd/MM/yyyy")) = True Then
                            Dim dtPSBirth As Date = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            'Calculate Age
                            Dim Y, M, D As Integer
                            Y = 0
                            M = 0
                            D = 0
                            Dim DS_N As Date = Nothing
                            If dtPSBirth < Date.Now Then
                                Dim age As TimeSpan = Date.Now - dtPSBirth
                                DS_N = New DateTime(age.Ticks)

                                Y = DS_N.Year - 1
                                M = DS_N.Month - 1
                                D = DS_N.Day - 1
                                tmpO = Y & ""

                            Else

                                tmpO = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                        Else
                            tmpO = "วันเดือนปีเกิดไม่ถูกต้อง"

                        End If
                    Else
                        tmpO = "วันเดือนปีเกิดไม่ถูกต้อง"

                    End If

                    ' Same info cell layout as the parents, built from the spouse's row.
                    oWrite1.WriteLine("<td width='120' align='left' valign='top'>" & fname & "<br>PID : " & dsO.Tables(0).Rows(0)("PID") & "<br>อายุ : " & tmpO & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dsO.Tables(0).Rows(0)("PID")) & "")

                    'สิทธิ์การรักษา
                    Dim dsInsType As New DataSet
                    dsInsType = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card", "WHERE PID = '" & SqlText(dsO.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8'")
                    If dsInsType.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<br>สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(dsInsType.Tables(0).Rows(0)("INSTYPE_NEW")) & "<br>")
                    Else
                        oWrite1.WriteLine("<br>สิทธิ : ไม่มีข้อมูล<br>")
                    End If

                    'โรค E10-E14
                    Dim ds1DM As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsO.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
                    If ds1DM.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png'border='0' />")
                    End If

                    'ความดัน
                    Dim ds6Blood As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsO.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  ")
                    If ds6Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' />")
                    End If

                    'คนพิการ
                    Dim ds7Dika As DataSet = Lc_Business.SELECT_TABLE("PID", "m_disability", "WHERE PID = '" & SqlText(dsO.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8'   ")
                    If ds7Dika.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' />")
                    End If

                    'มะเร็ง
                    Dim ds7Blood As DataSet = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dsO.Tables(0).Rows(0)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE 'C50%')  ")
                    If ds7Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' />")
                    End If

                    'DISCHARGE
                    If dsO.Tables(0).Rows(0)("DISCHARGE") = "1" Then
                        oWrite1.WriteLine("<br><font color = 'red'>เสียชีวิต</font>")
                    End If
                End If
                oWrite1.WriteLine("</td>")
            End If
            ' Closes the person's box; any children are nested in a ul inside the person's li.
            oWrite1.WriteLine("</tr></table></a>")
            '---------------------------------------------------------------

            'ลูก
            Dim dslk As New DataSet
            ' Children are found by the loaded person's decoded CID: in FATHER when tmpSex is "1",
            ' otherwise in MOTHER. A person with an empty or unknown SEX is therefore searched as
            ' a mother. The results are ordered by birth.
            If tmpSex = "1" Then
                dslk = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,CID,SEX,DISCHARGE", "m_person", "WHERE FATHER = '" & SqlText(txtCID.Text) & "' AND STATUS_AF <> '8' ORDER BY BIRTH ")
            Else
                dslk = Lc_Business.SELECT_TABLE("PID,PRENAME,NAME,LNAME,BIRTH,CID,SEX,DISCHARGE", "m_person", "WHERE MOTHER = '" & SqlText(txtCID.Text) & "' AND STATUS_AF <> '8' ORDER BY BIRTH ")
            End If


            If dslk.Tables(0).Rows.Count > 0 Then
                oWrite1.WriteLine("<ul>")
                ' Enabled only when at least one child matches; otherwise it stays disabled from
                ' ClearData.
                cboChild.Enabled = True
                Dim dt As New DataTable
                cboChild.DisplayMember = "Text"
                cboChild.ValueMember = "Value"

                With dt.Columns
                    .Add("Text", GetType(String))
                    .Add("Value", GetType(String))
                End With
                ' Children go into cboChild and into the tree in one loop, under the same picture,
                ' age, card-type, badge and status rules as the siblings.
                For i As Integer = 0 To dslk.Tables(0).Rows.Count - 1
                    dt.Rows.Add(Lc_Business.SELECT_NAME_PRENAME(dslk.Tables(0).Rows(i)("PRENAME")) & Decode((dslk.Tables(0).Rows(i)("NAME"))) & " " & Decode((dslk.Tables(0).Rows(i)("LNAME"))), dslk.Tables(0).Rows(i)("PID"))

                    'สถานะ
                    oWrite1.WriteLine("<li><a href='#'><table width='200' border='0' cellspacing='0'><tr>")
                    If vImage = "0" Then
                        If System.IO.File.Exists(PicPer & Decode((dslk.Tables(0).Rows(i)("CID"))) & ".jpg") Then
                            oWrite1.WriteLine("<td width='80'><img src='" + PicPer + Decode((dslk.Tables(0).Rows(i)("CID"))) + ".jpg' width='80' height='80' border='0' /></td>")
                        ElseIf System.IO.File.Exists(PicPer & Decode((dslk.Tables(0).Rows(i)("CID"))) & ".png") Then
                            oWrite1.WriteLine("<td width='80'><img src='" + PicPer + Decode((dslk.Tables(0).Rows(i)("CID"))) + ".png' width='80' height='80' border='0' /></td>")
                        Else
                            If dslk.Tables(0).Rows(i)("SEX") = "1" Then
                                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                            Else
                                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                            End If
                        End If
                    Else
                        ' In database mode each child's image is exported once by decoded CID and
                        ' reused from PersonPic.
                        If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & Decode((dslk.Tables(0).Rows(i)("CID"))) & ".jpg") = False Then
                            Exp_DataPicture(Decode((dslk.Tables(0).Rows(i)("CID"))))
                        End If
                        If System.IO.File.Exists(Application.StartupPath & "\PersonPic\" & Decode((dslk.Tables(0).Rows(i)("CID"))) & ".jpg") Then
                            oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath & "\PersonPic\" & Decode((dslk.Tables(0).Rows(i)("CID"))) & ".jpg' width='80' height='80' border='0' /></td>")
                        Else
                            If dslk.Tables(0).Rows(i)("SEX") = "1" Then
                                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/man2.png' width='80' height='80' border='0' /></td>")
                            Else
                                oWrite1.WriteLine("<td width='80'><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/woman2.png' width='80' height='80' border='0' /></td>")
                            End If
                        End If
                    End If

                    'อายุ
                    If Not IsDBNull(dslk.Tables(0).Rows(i)("BIRTH")) And dslk.Tables(0).Rows(i)("BIRTH") <> "" Then
                        Dim strY As String = (CDbl(dslk.Tables(0).Rows(i)("BIRTH").ToString.Substring(0, 4)) + 543) & dslk.Tables(0).Rows(i)("BIRTH").ToString.Substring(4, 4)
                        Dim BDate = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(BDate.ToString("dd/MM/yyyy")) = True Then
                            Dim dtPSBirth As Date = Date.ParseExact(strY, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            'Calculate Age
                            Dim Y, M, D As Integer
                            Y = 0
                            M = 0
                            D = 0
                            Dim DS_N As Date = Nothing
                            If dtPSBirth < Date.Now Then
                                Dim age As TimeSpan = Date.Now - dtPSBirth
                                DS_N = New DateTime(age.Ticks)

                                Y = DS_N.Year - 1
                                M = DS_N.Month - 1
                                D = DS_N.Day - 1
                                oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dslk.Tables(0).Rows(i)("PRENAME")) & Decode((dslk.Tables(0).Rows(i)("NAME"))) & " " & Decode((dslk.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dslk.Tables(0).Rows(i)("PID") & "<br>อายุ : " & Y & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dslk.Tables(0).Rows(i)("PID")) & "")

                            Else

                                oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dslk.Tables(0).Rows(i)("PRENAME")) & Decode((dslk.Tables(0).Rows(i)("NAME"))) & " " & Decode((dslk.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dslk.Tables(0).Rows(i)("PID") & "<br>อายุ : " & "วันเดือนปีเกิดไม่ถูกต้อง" & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dslk.Tables(0).Rows(i)("PID")) & "")
                            End If
                        Else

                            oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dslk.Tables(0).Rows(i)("PRENAME")) & Decode((dslk.Tables(0).Rows(i)("NAME"))) & " " & Decode((dslk.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dslk.Tables(0).Rows(i)("PID") & "<br>อายุ : " & "วันเดือนปีเกิดไม่ถูกต้อง" & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dslk.Tables(0).Rows(i)("PID")) & "")
                        End If
                    Else
                        oWrite1.WriteLine("<td width='160' align='left' valign='top'>" & Lc_Business.SELECT_NAME_PRENAME(dslk.Tables(0).Rows(i)("PRENAME")) & Decode((dslk.Tables(0).Rows(i)("NAME"))) & " " & Decode((dslk.Tables(0).Rows(i)("LNAME"))) & "<br>PID : " & dslk.Tables(0).Rows(i)("PID") & "<br>อายุ : " & "วันเดือนปีเกิดไม่ถูกต้อง" & " ปี<br>ที่อยู่ : " & Lc_Business.SELECT_NAME_ADDRESS_PID(dslk.Tables(0).Rows(i)("PID")) & "")

                    End If

                    'สิทธิ์การรักษา
                    Dim dsInsType1 As New DataSet
                    dsInsType1 = Lc_Business.SELECT_TABLE("INSTYPE_NEW", "m_card", "WHERE PID = '" & SqlText(dslk.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8'")
                    If dsInsType1.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<br>สิทธิ : " & Lc_Business.SELECT_NAME_INSTYPE_NEW(dsInsType1.Tables(0).Rows(0)("INSTYPE_NEW")) & "<br>")
                    Else
                        oWrite1.WriteLine("<br>สิทธิ : ไม่มีข้อมูล<br>")
                    End If

                    'โรค E10-E14
                    Dim ds1DM As New DataSet
                    ds1DM = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dslk.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%E10%' OR CHRONIC LIKE '%E11%' OR CHRONIC LIKE '%E12%' OR CHRONIC LIKE '%E13%' OR CHRONIC LIKE '%E14%') ")
                    If ds1DM.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png'border='0' />")
                    End If

                    'ความดัน
                    Dim ds6Blood As New DataSet
                    ds6Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dslk.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE '%I1%')  ")
                    If ds6Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' />")
                    End If

                    'มะเร็ง
                    Dim ds7Blood As New DataSet
                    ds7Blood = Lc_Business.SELECT_TABLE("PID", "m_chronic", "WHERE PID = '" & SqlText(dslk.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8' AND (CHRONIC LIKE 'C50%')  ")
                    If ds7Blood.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' />")
                    End If

                    'คนพิการ
                    Dim ds7Dika As New DataSet
                    ds7Dika = Lc_Business.SELECT_TABLE("PID", "m_disability", "WHERE PID = '" & SqlText(dslk.Tables(0).Rows(i)("PID")) & "' AND STATUS_AF <> '8'   ")
                    If ds7Dika.Tables(0).Rows.Count > 0 Then
                        oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' />")
                    End If

                    'DISCHARGE
                    If dslk.Tables(0).Rows(i)("DISCHARGE") = "1" Then
                        oWrite1.WriteLine("<br><font color = 'red'>เสียชีวิต</font>")
                    End If

                    oWrite1.WriteLine("</td></tr></table></a>")
                Next
                ' Binding after the loop; with no children, cboChild stays disabled and unbound
                ' from ClearData.
                cboChild.DataSource = dt
            End If

            ' These closing tags end the person's li, the lists opened for the children and
            ' siblings, and the outermost tree list.
            oWrite1.WriteLine("</li></ul>")

            oWrite1.WriteLine("</li></ul>")
            oWrite1.WriteLine("</ul>")
            oWrite1.WriteLine("</div>")

            ' The legend row repeats each badge image with its caption, so the icons in the tree
            ' can be read without hovering.
            oWrite1.WriteLine("</td></tr><tr><td valign='top'><br><br><img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/sugar.png'border='0' align='absmiddle' /> = เบาหวาน  ")
            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/blood.png'border='0' align='absmiddle' /> = ความดันโลหิตสูง ")
            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/a_ribbon1.png'border='0' align='absmiddle' /> = มะเร็งเต้านม ")
            oWrite1.WriteLine("<img src='" + Application.StartupPath.ToString.Replace("\", "/") + "/GIS/images/disability.png'border='0' align='absmiddle' /> = ผู้พิการ ")
            oWrite1.WriteLine("</td></tr</table>")
            oWrite1.WriteLine("</body>")
            oWrite1.WriteLine("</html>")
        End Using
        ' The copy turns the finished text file into the .html file the browser opens. It runs
        ' only after Using has closed the writer.
        System.IO.File.Copy(Application.StartupPath & "\GIS\family_tree.txt", Application.StartupPath & "\GIS\family_tree.html")
        Try
            Dim currentSource As New System.Text.StringBuilder
            currentSource.Append(Application.StartupPath & "\GIS\family_tree.html")
            ' Navigate receives a local file path, so the page loads from disk, and its images
            ' point to local paths too.
            WebBrowser1.Navigate(currentSource.ToString)
        Catch ex As Exception
            ' Any navigation error is shown with its message instead of being thrown.
            MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
        End Try
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Moves the form to the father. His PID from the last Map run goes into txtPID and is looked
    ''' up under the single-row rule, and SearchData redraws the tree centred on him. cmdMother,
    ''' cmdCouple and the three list handlers follow the same steps with their own PID source.
    ''' </summary>
    Private Sub cmdFather_Click(sender As System.Object, e As System.EventArgs) Handles cmdFather.Click
        txtPID.Text = tmpFatherPID
        ' The lookup by PID is repeated instead of calling SearchData directly, because SearchData
        ' needs the row's stored CID value in tmpCID.
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count = 1 Then
            'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            'เจอข้อมูลมากกว่า 1 รายการ
            MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'ไม่เจอข้อมูล
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearData()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmdFather_Click, using tmpMotherPID.
    ''' </summary>
    Private Sub cmdMother_Click(sender As System.Object, e As System.EventArgs) Handles cmdMother.Click
        txtPID.Text = tmpMotherPID
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count = 1 Then
            'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            'เจอข้อมูลมากกว่า 1 รายการ
            MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'ไม่เจอข้อมูล
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearData()
        End If
    End Sub

    ''' <summary>
    ''' Same steps as cmdFather_Click, using tmpCouplePID. The spouse becomes the centre, and the
    ''' previous person appears as the spouse when the spouse's COUPLE column links back.
    ''' </summary>
    Private Sub cmdCouple_Click(sender As System.Object, e As System.EventArgs) Handles cmdCouple.Click
        txtPID.Text = tmpCouplePID
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count = 1 Then
            'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            'เจอข้อมูลมากกว่า 1 รายการ
            MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'ไม่เจอข้อมูล
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearData()
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's choice, not when Map sets DataSource, so
    ''' rebinding the list does not start a navigation. SelectedValue is the sibling's PID from the
    ''' Value column.
    ''' </summary>
    Private Sub cboBrother_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboBrother.SelectionChangeCommitted
        txtPID.Text = cboBrother.SelectedValue
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count = 1 Then
            'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            'เจอข้อมูลมากกว่า 1 รายการ
            MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'ไม่เจอข้อมูล
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearData()
        End If
    End Sub

    ''' <summary>
    ''' Child navigation, with the same steps as the sibling list.
    ''' </summary>
    Private Sub cboChild_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboChild.SelectionChangeCommitted
        txtPID.Text = cboChild.SelectedValue
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count = 1 Then
            'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            'เจอข้อมูลมากกว่า 1 รายการ
            MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'ไม่เจอข้อมูล
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearData()
        End If
    End Sub


    ''' <summary>
    ''' Prints the family tree. Panel1 is captured to GIS\web.png, a one-row table carries the
    ''' title, the unit name and the image path, and frmReportView shows rptWeb.rdlc with that row.
    ''' </summary>
    Private Sub cmdPrintDrug_Click(sender As System.Object, e As System.EventArgs) Handles cmdPrintDrug.Click

        'Check File 
        If System.IO.File.Exists(Application.StartupPath & "\GIS\web.png") = True Then
            System.IO.File.Delete(Application.StartupPath & "\GIS\web.png")
        End If
        'Generate Image 
        Dim memoryImage As Bitmap
        memoryImage = New Bitmap(Panel1.Width, Panel1.Height)
        ' Renders Panel1 and its child controls into a bitmap the size of the panel.
        Panel1.DrawToBitmap(memoryImage, Panel1.ClientRectangle)
        memoryImage.Save(Application.StartupPath & "\GIS\web.png", Drawing.Imaging.ImageFormat.Png)

        ' create a report data
        Dim dtGis1 As New DataTable
        dtGis1.Clear()

        ' The report reads the column names FIELD1 to FIELD4; FIELD4 is created but left empty.
        Dim FIELD1 As New DataColumn("FIELD1", System.Type.GetType("System.String"))
        Dim FIELD2 As New DataColumn("FIELD2", System.Type.GetType("System.String"))
        Dim FIELD3 As New DataColumn("FIELD3", System.Type.GetType("System.String"))
        Dim FIELD4 As New DataColumn("FIELD4", System.Type.GetType("System.String"))
        dtGis1.Columns.Add(FIELD1)
        dtGis1.Columns.Add(FIELD2)
        dtGis1.Columns.Add(FIELD3)
        dtGis1.Columns.Add(FIELD4)
        ' Clearing first keeps Tables(0) pointing at this print's table when the user prints more
        ' than once.
        dsRpt.Tables.Clear()



        Dim drow As DataRow

        drow = dtGis1.NewRow
        ' The title joins the displayed name, which already includes the title text, with the
        ' surname.
        drow("FIELD1") = "แผนผังเครือญาติ : " & txtName.Text & "  " & txtLName.Text
        ' An abbreviation in vHname is expanded to its long form before printing.
        drow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
        ' FIELD3 carries a file path; the report can show it as an image only because
        ' EnableExternalImages is set below.
        drow("FIELD3") = Application.StartupPath & "\GIS\web.png"
        dtGis1.Rows.Add(drow)

        dsRpt.Tables.Add(dtGis1)

        Dim rptf As New frmReportView
        Dim ReportParameter As New ReportParameter("RateId")
        ' The report definition is read from the Reports folder next to the executable.
        rptf.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptWeb.rdlc"
        rptf.ReportViewer1.LocalReport.DataSources.Clear()
        rptf.ReportViewer1.LocalReport.EnableExternalImages = True
        ' This name must equal the dataset name defined in rptWeb.rdlc, or the report cannot bind
        ' its fields.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        rptf.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1", the report is prepared but not shown.
        If ClsLicense.strForTest = "1" Then
        Else
            rptf.ShowDialog()
        End If


    End Sub

    ''' <summary>
    ''' Household navigation, with the same steps as the relative buttons; SelectedValue is the
    ''' member's PID.
    ''' </summary>
    Private Sub cboHouse_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cboHouse.SelectionChangeCommitted
        txtPID.Text = cboHouse.SelectedValue
        Dim ds As DataSet = Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & SqlText(txtPID.Text) & "'  AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count = 1 Then
            'กรณีเจอข้อมูลเดียว ให้แสดงข้อมูลเลย
            tmpCID = ds.Tables(0).Rows(0)("CID").ToString
            SearchData()
        ElseIf ds.Tables(0).Rows.Count > 1 Then
            'เจอข้อมูลมากกว่า 1 รายการ
            MessageBox.Show(("มีข้อมูลมากกว่า 1 รายการ!!!"), vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'ไม่เจอข้อมูล
            MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ClearData()
        End If
    End Sub

    ''' <summary>
    ''' Exports the IMG bytes stored for a CID in m_image_person to PersonPic\&lt;CID&gt;.jpg,
    ''' replacing any file of that name. With no row nothing is written. Any error, such as a
    ''' missing PersonPic folder, goes to the console, so callers check whether the file exists
    ''' afterwards.
    ''' </summary>
    Private Sub Exp_DataPicture(strCID As String)
        Dim sMessage As String = ""
        Dim ds, ds1 As New DataSet
        Dim dt As New DataTable
        Dim vfield As String = ""

        ClsDataAccess.Lc_DataAcc.getDB_Conn()
        Try
            ' The file is named by the CID exactly as given, the same name Map checks before and
            ' after the call.
            Dim sFilePICTURE As String = Application.StartupPath & "\PersonPic\" & strCID & ".jpg"
            Dim Data As Byte() = Nothing
            ' Only the first matching row is used, even if several images exist for the CID.
            ds1 = Lc_Business.SELECT_TABLE("IMG", "m_image_person", " WHERE CID= '" & SqlText(strCID) & "' ")
            If ds1.Tables(0).Rows.Count > 0 Then
                Data = DirectCast(ds1.Tables(0).Rows(0)("IMG"), Byte())
                ' The bytes are written unchanged under a .jpg name, whatever format was stored;
                ' False makes the write replace the file instead of appending.
                My.Computer.FileSystem.WriteAllBytes(sFilePICTURE, Data, False)
            End If

        Catch ex As System.Exception
            Console.Write("ERROR: " & ex.Message)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Prepares any value for a single-quoted SQL literal by doubling backslashes and then single
    ''' quotes; for example a'b\c becomes a''b\\c. Convert.ToString turns Nothing and DBNull into an
    ''' empty string, so row values can be passed in directly.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("\", "\\").Replace("'", "''")
    End Function

End Class
