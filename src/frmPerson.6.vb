' Manages the person entry screen: keyboard and combo handlers that fill fields, run CheckDATA and
' move focus in a fixed order, plus saving one m_person record and refreshing the list shown in
' ListView2. cmdSave_Click checks the input and then calls AddData. AddData inserts or updates
' depending on tmpAdd, keyed by pPID and hHID. It then reloads either the STATUS_AF '0' list or
' the current household's list, depending on tmpTmpError, which cmdDataError_Click sets. The
' detail handlers open frmPersonAdd modally with SearchForm set to "1" and refresh the list after
' it closes. The remaining routines lay out picture boxes and labels in a grid inside Panel5.
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports System.Net.Mail
Imports System.Data.DataTableExtensions
Imports ICSharpCode.SharpZipLib.Zip
Imports ZipForge
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports WebCam_Capture
Imports DPUruNet
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient


Partial Public Class frmPerson
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Enter runs CheckDATA and then moves focus to the next field. Focus order is NATION,
    ''' RELIGION, EDUCATION, TYPEAREA, then the save button. Errors raised here are swallowed.
    ''' </summary>
    Private Sub txtNATION_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                txtRELIGION.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Also validating on Leave covers Tab and mouse moves. When Enter moves focus, CheckDATA runs
    ''' twice: once in KeyDown and once here.
    ''' </summary>
    Private Sub txtNATION_Leave(sender As Object, e As EventArgs) Handles txtNATION.Leave
        CheckDATA()
    End Sub

    Private Sub txtRELIGION_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRELIGION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                txtEDUCATION.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtRELIGION_Leave(sender As Object, e As EventArgs) Handles txtRELIGION.Leave
        CheckDATA()
    End Sub

    Private Sub txtEDUCATION_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEDUCATION.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                txtTYPEAREA.Select()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEDUCATION_Leave(sender As Object, e As EventArgs) Handles txtEDUCATION.Leave
        CheckDATA()
    End Sub

    ''' <summary>
    ''' The last text field in the chain hands focus to cmdSave instead of another field.
    ''' </summary>
    Private Sub txtTYPEAREA_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTYPEAREA.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                CheckDATA()
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtTYPEAREA_Leave(sender As Object, e As EventArgs) Handles txtTYPEAREA.Leave
        CheckDATA()
    End Sub


    ''' <summary>
    ''' Each combo handler copies the committed choice into its paired text box, which is the value
    ''' AddData saves. It then revalidates and moves focus forward.
    ''' </summary>
    Private Sub cboPrename_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboPrename.SelectionChangeCommitted
        txtPrename.Text = cboPrename.SelectedValue
        CheckDATA()
        txtName.Select()
    End Sub

    ''' <summary>
    ''' The stored sex code is the 1-based position in the list, so the first item gives "1" and the
    ''' second gives "2".
    ''' </summary>
    Private Sub cboSEX_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboSEX.SelectionChangeCommitted
        txtSex.Text = cboSEX.SelectedIndex + 1
        CheckDATA()
        txtBirth.Select()
    End Sub

    ''' <summary>
    ''' From occupation, focus jumps to race, and race then goes to nation. The combo focus order is
    ''' therefore not the same as the text-box Enter order.
    ''' </summary>
    Private Sub cboOCCUPATION_NEW_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboOCCUPATION_NEW.SelectionChangeCommitted
        txtOCCUPATION_NEW.Text = cboOCCUPATION_NEW.SelectedValue
        CheckDATA()

        txtRACE.Select()
    End Sub

    Private Sub cboRACE_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboRACE.SelectionChangeCommitted
        txtRACE.Text = cboRACE.SelectedValue
        CheckDATA()

        txtNATION.Select()
    End Sub

    Private Sub cboNATION_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboNATION.SelectionChangeCommitted
        txtNATION.Text = cboNATION.SelectedValue
        CheckDATA()

        txtRELIGION.Select()
    End Sub

    Private Sub cboRELIGION_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboRELIGION.SelectionChangeCommitted
        txtRELIGION.Text = cboRELIGION.SelectedValue
        CheckDATA()

        txtEDUCATION.Select()
    End Sub

    Private Sub cboEDUCATION_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboEDUCATION.SelectionChangeCommitted
        txtEDUCATION.Text = cboEDUCATION.SelectedValue
        CheckDATA()

        txtTYPEAREA.Select()
    End Sub

    Private Sub cboTYPEAREA_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTYPEAREA.SelectionChangeCommitted
        txtTYPEAREA.Text = cboTYPEAREA.SelectedValue
        CheckDATA()

        cmdSave.Focus()
    End Sub

    ''' <summary>
    ''' The raw index is written first as a fallback. The Select Case then overwrites it for indices
    ''' 0 to 6.
    ''' </summary>
    Private Sub cboMSTATUS_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboMSTATUS.SelectionChangeCommitted
        txtMSTATUS.Text = cboMSTATUS.SelectedIndex
        ' Positions 0 to 5 map to codes "1" to "6". Position 6 maps to "9", so the seventh item is
        ' saved as 9, not 7.
        Select Case cboMSTATUS.SelectedIndex
            Case 0
                txtMSTATUS.Text = "1"
            Case 1
                txtMSTATUS.Text = "2"
            Case 2
                txtMSTATUS.Text = "3"
            Case 3
                txtMSTATUS.Text = "4"
            Case 4
                txtMSTATUS.Text = "5"
            Case 5
                txtMSTATUS.Text = "6"
            Case 6
                txtMSTATUS.Text = "9"
        End Select

        CheckDATA()

        txtOCCUPATION_NEW.Select()
    End Sub


    ''' <summary>
    ''' Checks run in order: duplicate CID, CID present, first name, last name, then the
    ''' completeness prompt. The first failure shows a message and returns before anything is
    ''' written.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim Ds As DataSet

        If tmpAdd = True Then
            ' The CID gets the same cleanup as in AddData before the lookup: mask underscores and
            ' spaces removed, then Encode, then escaping. This makes it match the stored value.
            ' Rows with STATUS_AF '8' do not count as duplicates.
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If Ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        ElseIf txtCID.Text.Replace("_", "").Replace(" ", "") <> tmpCID Then
            ' When editing, the duplicate lookup runs only if the typed CID differs from tmpCID.
            ' An unchanged record is therefore not blocked by its own row.
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", ""))) & "' AND STATUS_AF <> '8' ")
            If Ds.Tables(0).Rows.Count > 0 Then
                MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจากมีข้อมูลประชากรรายนี้แล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
        End If

        ' A blank CID is allowed only when chkNoCID is ticked. In that case AddData generates a
        ' CID.
        If chkNoCID.Checked = False Then
            If Trim(txtCID.Text.Replace("_", "")).Replace(" ", "") = "" Then
                MessageBox.Show("กรุณาใส่เลขประจำตัวประชาชนก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
        End If


        If txtName.Text.Trim = "" Then
            MessageBox.Show("กรุณาใส่ชื่อก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If txtLName.Text.Trim = "" Then
            MessageBox.Show("กรุณาใส่นามสกุลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' If CheckDATA left ChkData False, the user may still save after confirming with OK.
        ' AddData then stores STATUS_AF '0' for that record.
        If ChkData = False Then
            If MessageBox.Show("การบันทึกข้อมูลยังไม่สมบูรณ์ คุณต้องการบันทึกหรือไม่" & vbCrLf & "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
        End If


        AddData()
    End Sub


    ''' <summary>
    ''' Builds each column value from the form, escaping every piece that is concatenated into SQL
    ''' text. It then inserts or updates one m_person row and refreshes the list and the
    ''' last-updated label.
    ''' </summary>
    Private Sub AddData()
        Dim D_Update As String
        Dim CID As String
        Dim date1 As Date
        Dim date2 As Date
        Dim Birth As String
        Dim nPid As String = ""
        Dim HN As String
        Dim Prename As String
        Dim Name As String
        Dim Lname As String
        Dim Sex As String
        Dim MSTATUS As String
        Dim OCCUPATION_NEW As String
        Dim OCCUPATION_OLD As String
        Dim NATION As String
        Dim RACE As String
        Dim RELIGION As String
        Dim EDUCATION As String
        Dim TYPEAREA As String
        Dim Ds As DataSet
        Dim statusAF As String

        ' Adding "+0" makes MySQL compare PID numerically, so "10" ranks above "9". An empty table
        ' returns NULL, which gives PID "1". Otherwise, for example, 41 gives "42".
        Ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(PID+0) AS PID", " m_person", "")
        If IsDBNull(Ds.Tables(0).Rows(0)("PID")) = True Then
            nPid = "1"
        Else
            nPid = CInt(Ds.Tables(0).Rows(0)("PID") + 1)
        End If


        CID = ""
        If chkNoCID.Checked = True Then
            ' For a person without a CID, the next PID is zero-padded to 13 digits as a
            ' placeholder ID. For example, 42 becomes "0000000000042".
            Dim nextPid As Integer = CInt(Ds.Tables(0).Rows(0)("PID") + 1)
            CID = nextPid.ToString("0000000000000")
        Else
            CID = Trim(txtCID.Text.Replace("_", ""))
        End If

        ' The CID is stored encoded, so every lookup must encode the same way. cmdSave_Click does
        ' so.
        CID = MySqlHelper.EscapeString(ModEnCrypt.Encode(Trim(CID.Replace(" ", ""))))


        HN = ""
        If chkHN.Checked = True Then
            ' The HN is allocated the same way as PID: numeric maximum plus one, or "1" when none
            ' exists. When chkHN is clear, HN is saved empty.
            Ds = ClsBusiness.Lc_Business.SELECT_TABLE("MAX(HN+0) AS HN", " m_person", "")
            If IsDBNull(Ds.Tables(0).Rows(0)("HN")) = True Then
                HN = "1"
            Else
                HN = CInt(Ds.Tables(0).Rows(0)("HN") + 1)
            End If

        Else
            HN = ""
        End If


        Prename = MySqlHelper.EscapeString(txtPrename.Text)
        ' Names are stored encoded, like CID. The prename is stored as plain text.
        Name = MySqlHelper.EscapeString(ModEnCrypt.Encode(txtName.Text))
        Lname = MySqlHelper.EscapeString(ModEnCrypt.Encode(txtLName.Text))
        Sex = MySqlHelper.EscapeString(Trim(txtSex.Text.Replace("_", "")))
        Birth = ""
        ' A birth box that holds only mask characters and slashes is saved as an empty string, not
        ' as a date.
        If Trim(txtBirth.Text.Replace("_", "")).Replace("/", "") = "" Then
            Birth = ""
        Else
            date1 = CDate(txtBirth.Text)
            ' The typed date is parsed with CDate in the current culture and shifted back 543
            ' years. It is then stored as yyyyMMdd, so 15/06/2566 becomes 20230615.
            date2 = date1.AddYears(-543)
            Birth = date2.ToString("yyyyMMdd")
        End If
        OCCUPATION_NEW = MySqlHelper.EscapeString(txtOCCUPATION_NEW.Text)
        ' Only the insert branch writes this value, into the OCCUPATION column. The update leaves
        ' that column unchanged.
        OCCUPATION_OLD = MySqlHelper.EscapeString(cboOCCUPATION_NEW.SelectedText)
        NATION = MySqlHelper.EscapeString(txtNATION.Text)
        RACE = MySqlHelper.EscapeString(txtRACE.Text)
        MSTATUS = MySqlHelper.EscapeString(txtMSTATUS.Text)
        RELIGION = MySqlHelper.EscapeString(txtRELIGION.Text)
        EDUCATION = MySqlHelper.EscapeString(txtEDUCATION.Text)
        TYPEAREA = MySqlHelper.EscapeString(txtTYPEAREA.Text)


        statusAF = ""
        ' STATUS_AF records whether CheckDATA passed: '1' when it did, '0' when the user chose to
        ' save incomplete data. The error list reads '0' rows.
        If ChkData = False Then
            statusAF = "0"
        Else
            statusAF = "1"
        End If

        ' MySQL_Sysdate is read as yyyyMMddHHmmss. The four-digit year has 543 subtracted and the
        ' other ten characters are appended, so 25660615103000 becomes 20230615103000.
        D_Update = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        If tmpAdd = True Then

            ' A new row gets the hospital code, the current household hHID, the new PID, and a
            ' fixed DISCHARGE of '9'.
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_person (" & "HOSPCODE,HID,PID,CID,HN,PRENAME,NAME,LNAME,SEX,BIRTH,MSTATUS,OCCUPATION_NEW,OCCUPATION,NATION,RACE,RELIGION,EDUCATION,TYPEAREA,D_UPDATE,USER_REC,DISCHARGE,STATUS_AF" & ")", "'" & MySqlHelper.EscapeString(vHcode) & "','" & MySqlHelper.EscapeString(hHID) & "','" & MySqlHelper.EscapeString(nPid) & "','" & CID & "','" & MySqlHelper.EscapeString(HN) & "','" & Prename & "','" & Name & "','" & Lname & "','" & Sex & "','" & Birth & "','" & MSTATUS & "','" & OCCUPATION_NEW & "','" & OCCUPATION_OLD & "','" & NATION & "','" & RACE & "','" & RELIGION & "','" & EDUCATION & "','" & TYPEAREA & "','" & MySqlHelper.EscapeString(D_Update) & "','" & MySqlHelper.EscapeString(vUSERID) & "','9','" & statusAF & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Flipping the mode flags means a second save on the same form updates the row instead
            ' of inserting another one.
            tmpAdd = False
            tmpUpdate = True

        Else

            ' The update is keyed by pPID. PID, HOSPCODE, HID and DISCHARGE are not in the SET
            ' list and keep their stored values.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", "CID = '" & CID & "',HN = '" & MySqlHelper.EscapeString(HN) & "', " & "PRENAME = '" & Prename & "'," &
                                            "NAME = '" & Name & "'," &
                                            "LNAME = '" & Lname & "'," &
                                            "SEX = '" & Sex & "'," &
                                            "BIRTH = '" & Birth & "'," &
                                            "MSTATUS = '" & MSTATUS & "'," &
                                            "OCCUPATION_NEW = '" & OCCUPATION_NEW & "'," &
                                            "NATION = '" & NATION & "'," &
                                            "RACE = '" & RACE & "'," &
                                            "RELIGION = '" & RELIGION & "'," &
                                            "EDUCATION = '" & EDUCATION & "'," &
                                            "TYPEAREA = '" & TYPEAREA & "'," &
                                            "USER_REC = '" & MySqlHelper.EscapeString(vUSERID) & "'," &
                                            "D_UPDATE = '" & MySqlHelper.EscapeString(D_Update) & "'," &
                                            "STATUS_AF = '" & statusAF & "'", "PID = '" & MySqlHelper.EscapeString(pPID) & "'")
            MessageBox.Show("บันทึกข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' In error-review mode, the list is reloaded with all STATUS_AF '0' rows and the edit area
        ' is cleared. This mirrors cmdDataError_Click, so a fixed record drops out of the list.
        If tmpTmpError Then
            Cursor.Current = Cursors.WaitCursor
            Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE  A.STATUS_AF = '0' ORDER BY A.PID ")
            If Ds.Tables(0).Rows.Count > 0 Then
                DisplayData2(Ds)
                cmdAddPerson.Enabled = True
            Else
                ListView1.Enabled = True
                cmdAddPerson.Enabled = False
            End If
            cmdAddPerson2.Enabled = True
            cmdSave.Enabled = False
            GroupBox1.Enabled = True
            cmdDetail.Enabled = False
            ClearData()
            Cursor.Current = Cursors.Default

        Else
            ' Otherwise, the current household's members are reloaded, youngest first. If hHID is
            ' empty, the list is left unchanged.
            If hHID <> "" Then

                Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE HID = '" & MySqlHelper.EscapeString(hHID) & "' ORDER BY BIRTH DESC ")
                If Ds.Tables(0).Rows.Count > 0 Then
                    DisplayData2(Ds)
                Else
                    ListView1.Enabled = True
                    ListView2.Items.Clear()
                End If

            End If

        End If

        ' Once a record has been saved, the no-CID option is locked so its generated CID is not
        ' regenerated.
        chkNoCID.Enabled = False


        ' The server time string is parsed as yyyyMMddHHmmss and shown with the current culture's
        ' month name. The name of the saving user is appended.
        lblUpdate.Text = "ปรับปรุงข้อมูลเมื่อ " & Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & " โดย " & ClsBusiness.Lc_Business.SELECT_NAME_USERID(vUSERID)

    End Sub


    ''' <summary>
    ''' Opens the detail dialog for the person in pPID. Nothing happens when no person is selected.
    ''' </summary>
    Private Sub cmdDetail_Click(sender As Object, e As EventArgs) Handles cmdDetail.Click

        Dim frm As frmPersonAdd
        Dim Ds As DataSet
        ' SearchForm is "1" only while frmPersonAdd is open. It is reset at the end.
        SearchForm = "1"

        If pPID <> "" Then
            frm = New frmPersonAdd
            ' ShowDialog blocks, so SearchPerson and the household reload run only after the
            ' dialog closes. They pick up any changes it made.
            frm.ShowDialog()
            SearchPerson()
            Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE HID = '" & MySqlHelper.EscapeString(hHID) & "' ORDER BY BIRTH DESC ")
            If Ds.Tables(0).Rows.Count > 0 Then
                DisplayData2(Ds)
            Else
                ListView1.Enabled = True
            End If

        End If


        SearchForm = ""


    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        Dim frm As frmPersonAdd
        Dim Ds As DataSet
        SearchForm = "1"

        ' With several rows selected, the last one wins. With none selected, pPID keeps its
        ' previous value.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView2.SelectedItems(i)
            pPID = item.SubItems(1).Text
        Next

        If pPID <> "" Then
            frm = New frmPersonAdd
            frm.ShowDialog()
            SearchPerson()
            ' After the dialog, the list is refreshed the same way AddData does: the error list
            ' when tmpTmpError is set, otherwise the household list.
            If tmpTmpError Then
                Cursor.Current = Cursors.WaitCursor
                Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE  A.STATUS_AF = '0' ORDER BY A.PID ")
                If Ds.Tables(0).Rows.Count > 0 Then
                    DisplayData2(Ds)
                    cmdAddPerson.Enabled = True
                Else
                    ListView1.Enabled = True
                    cmdAddPerson.Enabled = False
                End If
                cmdAddPerson2.Enabled = True
                cmdSave.Enabled = False
                GroupBox1.Enabled = True
                cmdDetail.Enabled = False
                ClearData()
                Cursor.Current = Cursors.Default
            Else
                If hHID <> "" Then

                    Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE HID = '" & MySqlHelper.EscapeString(hHID) & "' ORDER BY BIRTH DESC ")
                    If Ds.Tables(0).Rows.Count > 0 Then
                        DisplayData2(Ds)
                    Else
                        ListView1.Enabled = True
                        ListView2.Items.Clear()
                    End If

                End If
            End If

        End If

        SearchForm = ""

    End Sub

    ''' <summary>
    ''' Opens frmPersonAdd unconditionally, then reloads the household identified by tmpHID rather
    ''' than hHID.
    ''' </summary>
    Private Sub cmdAddPerson_Click(sender As Object, e As EventArgs) Handles cmdAddPerson.Click
        Dim Ds As DataSet
        Dim frm As New frmPersonAdd
        SearchForm = "1"
        frm.ShowDialog()


        SearchPerson()


        ' Unlike the other household reloads, this query hides rows with STATUS_AF '8'.
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE HID = '" & MySqlHelper.EscapeString(tmpHID) & "' AND A.STATUS_AF <> '8'  ORDER BY BIRTH DESC ")
        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(Ds)
        Else
            ListView1.Enabled = True
        End If


        SearchForm = ""

    End Sub

    ''' <summary>
    ''' Switches the screen into error-review mode. It lists every person whose record was saved
    ''' incomplete, disables save and detail, and clears the edit fields.
    ''' </summary>
    Private Sub cmdDataError_Click(sender As Object, e As EventArgs) Handles cmdDataError.Click
        Dim Ds As DataSet
        Cursor.Current = Cursors.WaitCursor
        Ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person A LEFT JOIN n_person_health B ON(A.PID = B.PID)", "WHERE  A.STATUS_AF = '0' ORDER BY A.PID ")
        If Ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(Ds)
            cmdAddPerson.Enabled = True
        Else
            ListView1.Enabled = True
            cmdAddPerson.Enabled = False
        End If
        cmdAddPerson2.Enabled = True
        cmdSave.Enabled = False
        GroupBox1.Enabled = True
        cmdDetail.Enabled = False
        ClearData()
        Cursor.Current = Cursors.Default
        ' The flag is set last and stays True. Later saves and detail edits keep refreshing the
        ' error list instead of the household list.
        tmpTmpError = True
    End Sub

    ''' <summary>
    ''' Turns a comma-separated list of error codes into their l_configcheck descriptions. The
    ''' descriptions are joined with commas and shown as the lblErrorCode tooltip; for example,
    ''' "E1,E2" gives "descA,descB".
    ''' </summary>
    Private Sub LoadValidateResult(ByVal strVal As String)
        Dim tmpErrorDesc As String = ""
        tmpErrorDesc2 = ""
        Try
            ' Empty input returns before the tooltip is set, so the tooltip keeps whatever it
            ' showed before.
            If strVal = "" Then Exit Sub
            Dim arr() As String
            arr = strVal.Split(",")
            Dim Ds As DataSet
            For Each str As String In arr
                Ds = ClsBusiness.Lc_Business.SELECT_TABLE("ERROR_DESC", "l_configcheck", " WHERE ERROR_CODE = '" & MySqlHelper.EscapeString(str) & "'")
                If Ds.Tables(0).Rows.Count > 0 Then
                    ' When a code has no row, tmpErrorDesc still holds the previous code's
                    ' description, and that text is appended again.
                    tmpErrorDesc = Ds.Tables(0).Rows(0).Item("ERROR_DESC").ToString
                End If
                If tmpErrorDesc2 = "" Then
                    tmpErrorDesc2 = tmpErrorDesc
                Else
                    tmpErrorDesc2 = tmpErrorDesc2 & "," & tmpErrorDesc
                End If
            Next

        Catch ex As Exception

        End Try

        ' If a lookup throws, the loop stops. The tooltip then shows only the descriptions
        ' gathered up to that point.
        ToolTip1.SetToolTip(lblErrorCode, tmpErrorDesc2.ToString)

    End Sub

    ''' <summary>
    ''' The two radio buttons hide and show Panel5, the panel where the picture gallery is laid out.
    ''' </summary>
    Private Sub RadioButton1_Click(sender As Object, e As EventArgs) Handles RadioButton1.Click
        Panel5.Visible = False
    End Sub

    Private Sub RadioButton2_Click(sender As Object, e As EventArgs) Handles RadioButton2.Click
        Panel5.Visible = True
    End Sub

    ''' <summary>
    ''' Resets the label counter x and collects the image files from one fixed folder. GetFiles
    ''' throws if that folder does not exist.
    ''' </summary>
    Private Sub CreateGallery()
        x = 0

        Dim YourDir As String = "D:\PersonPic2\"

        Dim TheInfo As New System.IO.DirectoryInfo(YourDir)
        Dim FilesInfos() As FileInfo
        Dim FilesInfo As FileInfo

        'Get all jpg,bmp,png,gif files in that directory.
        FilesInfos = TheInfo.GetFiles("*.jpg").Concat(TheInfo.GetFiles("*.bmp")).Concat(TheInfo.GetFiles("*.png")).Concat(TheInfo.GetFiles("*.gif")).ToArray

        'Loop throuh all files in that directory, so userdoesn't have to know file names.
        For Each FilesInfo In FilesInfos
        Next


    End Sub

    ''' <summary>
    ''' Places one image and its caption at the shared XLocation/YLocation cursor, then advances the
    ''' cursor. Successive calls therefore fill Panel5 row by row.
    ''' </summary>
    Private Sub DrawPictureBox(ByVal _filename As String, ByVal _displayname As String, ByVal person_name As String)
        Dim TheImage As New PictureBox
        Dim TheLabel As New Label
        'Set location of image in gallery form.
        TheImage.Location = New System.Drawing.Point(XLocation, YLocation)
        ' The caption sits 120 pixels below the top of its image.
        TheLabel.Location = New System.Drawing.Point(XLocation, YLocation + 120)


        'Setting  next image location, if you want more that 3 images side by
        'side then modify mouse value withwidth of pictureboxes.
        XLocation = XLocation + PicWidth + 30
        ' Wrapping is decided for the next slot. With PicWidth 100 and a 400-wide panel, X goes
        ' 25, 155, 285. The next value, 415, gives 415+100 ≥ 400, so X resets to 25 and Y moves
        ' down one row.
        If XLocation + PicWidth >= Panel5.Width Then

            'Reset XLocation back to the left of gallery form.
            XLocation = 25

            'Add more surface between images vertically.
            'Adding more surface between images horizontally would interfere with
            'gallery width property.
            YLocation = YLocation + PicHeight + 30
        End If

        'Set picturbox name.
        TheImage.Name = _displayname

        ' Because + binds tighter than &, this builds "Label100", "Label101" and so on as x grows.
        TheLabel.Name = "Label" & x + 100
        x = x + 1

        'Set size of each image in gallery
        TheImage.Size = New System.Drawing.Size(PicWidth, PicHeight)
        TheLabel.Size = New System.Drawing.Size(130, 30)

        'Set tab location.
        TheImage.TabIndex = 0
        TheImage.TabStop = False
        TheImage.BorderStyle = BorderStyle.Fixed3D

        'Set picturebox tool tips.
        ToolTip1.SetToolTip(TheImage, person_name)

        ' The image file is loaded with Image.FromFile, which keeps the file open while the image
        ' is in use.
        Panel5.Controls.Add(TheImage)
        Panel5.Controls.Add(TheLabel)
        'Load bitmap / image at location string, _filename.
        TheImage.Image = System.Drawing.Image.FromFile(_filename)
        TheLabel.Text = person_name
        'Set image sizing to stretch image to pictureboxes.
        TheImage.SizeMode = PictureBoxSizeMode.StretchImage

        ' Each new box and label is wired to the shared Pic1_ and La1_ handlers. Those handlers
        ' find the clicked control through sender.
        AddHandler TheImage.MouseEnter, AddressOf Pic1_MouseEnter
        AddHandler TheImage.MouseLeave, AddressOf Pic1_MouseLeave

        AddHandler TheLabel.MouseClick, AddressOf La1_MouseClick
        'Add OnClick Handler to create node handler for each pictureboxes.

        AddHandler TheImage.MouseClick, AddressOf Pic1_MouseClick

    End Sub


    ''' <summary>
    ''' Same layout as DrawPictureBox, but the caller passes an already-loaded Image instead of a
    ''' file path.
    ''' </summary>
    Private Sub DrawPictureBox2(ByVal _filename As Image, ByVal _displayname As String, ByVal person_name As String)
        Dim TheImage As New PictureBox
        Dim TheLabel As New Label
        'Set location of image in gallery form.
        TheImage.Location = New System.Drawing.Point(XLocation, YLocation)
        TheLabel.Location = New System.Drawing.Point(XLocation, YLocation + 120)


        'Setting  next image location, if you want more that 3 images side by
        'side then modify mouse value withwidth of pictureboxes.
        XLocation = XLocation + PicWidth + 30
        If XLocation + PicWidth >= Panel5.Width Then

            'Reset XLocation back to the left of gallery form.
            XLocation = 25

            'Add more surface between images vertically.
            'Adding more surface between images horizontally would interfere with
            'gallery width property.
            YLocation = YLocation + PicHeight + 30
        End If

        'Set picturbox name.
        TheImage.Name = _displayname

        TheLabel.Name = "Label" & x + 100
        x = x + 1

        'Set size of each image in gallery
        TheImage.Size = New System.Drawing.Size(PicWidth, PicHeight)
        TheLabel.Size = New System.Drawing.Size(130, 30)

        'Set tab location.
        TheImage.TabIndex = 0
        TheImage.TabStop = False
        TheImage.BorderStyle = BorderStyle.Fixed3D

        'Set picturebox tool tips.
        ToolTip1.SetToolTip(TheImage, person_name)

        Panel5.Controls.Add(TheImage)
        Panel5.Controls.Add(TheLabel)
        TheImage.Image = _filename
        TheLabel.Text = person_name
        'Set image sizing to stretch image to pictureboxes.
        TheImage.SizeMode = PictureBoxSizeMode.StretchImage

        AddHandler TheImage.MouseEnter, AddressOf Pic1_MouseEnter
        AddHandler TheImage.MouseLeave, AddressOf Pic1_MouseLeave

        AddHandler TheLabel.MouseClick, AddressOf La1_MouseClick
        'Add OnClick Handler to create node handler for each pictureboxes.

        AddHandler TheImage.MouseClick, AddressOf Pic1_MouseClick

    End Sub

    ''' <summary>
    ''' Repeats the scan until none of the form's direct controls is a PictureBox. Controls inside
    ''' Panel5 are not part of Me.Controls.
    ''' </summary>
    Private Sub RemoveControls()
        ' Get Rid of the Picture Boxes
        Do
            For Each myControl As Control In Me.Controls
                If TypeOf myControl Is PictureBox Then
                    Me.Controls.Remove(myControl)
                End If
            Next
        Loop While Me.Controls.OfType(Of PictureBox)().Any()
    End Sub



    ''' <summary>
    ''' Hovering over a picture shows its Name in TextBox1. For DrawPictureBox images, that Name is
    ''' the display name passed in.
    ''' </summary>
    Private Sub Pic1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim picc As PictureBox = sender
        ' Pictures are created with Fixed3D borders, so switching to FixedSingle marks the hovered
        ' one.
        picc.BorderStyle = BorderStyle.FixedSingle

        TextBox1.Text = picc.Name

    End Sub


End Class
