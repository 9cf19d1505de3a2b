' Provides in-place editing of the drug list on the service form. A click on the amount column or
' dose column of ListView4 places txtDrugAmountEdit over that cell. For the dose column,
' ListView99 is filled from d_drug_dose and filtered as the user types. Enter validates the value;
' for amounts on a saved record it also reverses and reapplies stock in d_drug_withdraw and
' d_drug_amount before updating m_drug_opd. Form fields cDrugEdit, CurrentSB, bCancelEdit,
' tmpDRowID and tmpUpdate carry state between handlers, so the click must come before any key or
' focus handler. Other handlers exchange vital signs with frmPI through shared variables, open
' related dialogs, set smoking and drinking icons, and price a drug line.
Option Explicit On
Imports System.Data
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Math
Imports CenterCS.WebRef
Imports System.Security.Cryptography
Imports ICSharpCode.SharpZipLib.Zip
Imports FenvaTro.Checker
Imports CenterCS.WebRef2016
Partial Public Class frmService
    Inherits System.Windows.Forms.Form

#Region "Callback for validate..."

    ''' <summary>
    ''' Runs only while the dose column is being edited (cDrugEdit "2"). It keeps active doses of
    ''' drug tmpDIDSTD whose DOSE_PREFIX, with spaces removed, contains the typed text with spaces
    ''' removed; typing "1 x" matches a prefix "1x3". Empty text leaves the popup as it is, and any
    ''' error is ignored.
    ''' </summary>
    Private Sub txtDrugAmountEdit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrugAmountEdit.KeyUp
        If cDrugEdit = "2" Then
            Try
                If txtDrugAmountEdit.Text.Length > 0 Then
                    ' Backslashes and single quotes in the typed text are doubled before it is
                    ' placed inside the SQL string literal.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & tmpDIDSTD & "' AND (REPLACE(DOSE_PREFIX,' ','') LIKE '%" & txtDrugAmountEdit.Text.Replace(" ", "").Replace("\", "\\").Replace("'", "''") & "%') AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                    If ds.Tables(0).Rows.Count > 0 Then
                        ListView99.Visible = True
                        DisplayDataDose2(ds)
                    Else
                        ListView99.Visible = False
                        ListView99.Items.Clear()
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Refills ListView99 with ROWID first, then DOSE_PREFIX, then DRUG_DOSE. Listview99Action
    ''' relies on that order because it reads the ROWID from SubItems(0). A null ROWID is shown as
    ''' "-", and other nulls as empty text.
    ''' </summary>
    Private Sub DisplayDataDose2(ByVal ds As DataSet)
        Dim str() As String = Nothing
        Dim lv As ListViewItem
        Cursor.Current = Cursors.WaitCursor
        Try
            ListView99.Items.Clear()
            Dim dr As DataRow
            ' Redraw is suspended while rows are added and resumed by EndUpdate after the loop.
            ListView99.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                If Not IsDBNull(dr.Item("ROWID")) Then
                    lv = ListView99.Items.Add(dr.Item("ROWID"))
                Else
                    lv = ListView99.Items.Add("-")
                End If
                If Not IsDBNull(dr.Item("DOSE_PREFIX")) Then
                    lv.SubItems.Add(dr.Item("DOSE_PREFIX"))
                Else
                    lv.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DRUG_DOSE")) Then
                    lv.SubItems.Add(dr.Item("DRUG_DOSE"))
                Else
                    lv.SubItems.Add("")
                End If
                ' Shades rows with even indexes (0, 2, 4 and so on) Ivory to give alternating row
                ' colours.
                If lv.Index Mod 2 = 0 Then
                    lv.BackColor = Color.Ivory
                End If
            Next
            ListView99.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only hides the editor; the value is committed in the LostFocus handler.
    ''' </summary>
    Private Sub txtDrugAmountEdit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugAmountEdit.Leave
        txtDrugAmountEdit.Visible = False
    End Sub


    ''' <summary>
    ''' Copies the edited text into the cell, unless bCancelEdit was set by a failed Enter or by
    ''' Escape. In that case the flag is reset so the next edit starts clean.
    ''' </summary>
    Private Sub txtDrugAmountEdit_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugAmountEdit.LostFocus
        'Loses focus on text box event
        If Not bCancelEdit Then
            CurrentSB.Text = txtDrugAmountEdit.Text
        Else
            bCancelEdit = False
        End If
        Dim Sumtxt As Double = 0

        ' The total is the sum over all rows of column 11 times column 2 (the amount column). Two
        ' rows of 12.5 × 4 and 3 × 10 give "80.00".
        For i As Integer = 0 To ListView4.Items.Count - 1
            Sumtxt += ListView4.Items(i).SubItems(11).Text * ListView4.Items(i).SubItems(2).Text
        Next
        txtSunDrugPrice.Text = Sumtxt.ToString("#,##0.00")
        ListView4.Focus()
    End Sub

    ''' <summary>
    ''' For the picked dose, updates row lvItem of ListView4: column 13 gets the dose code name,
    ''' column 14 the dose name, and column 20 the dose ROWID.
    ''' </summary>
    Private Sub Listview99Action()
        Dim item As ListViewItem

        For i As Integer = 0 To ListView99.SelectedItems.Count - 1
            item = ListView99.SelectedItems(i)
            ListView4.Items(lvItem).SubItems(13).Text = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE_CODE(item.SubItems(0).Text)    'แก้ไขชื่อขนาดยา
            ListView4.Items(lvItem).SubItems(14).Text = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE(item.SubItems(0).Text)
            ListView4.Items(lvItem).SubItems(20).Text = item.SubItems(0).Text
        Next

        ' When tmpUpdate is set, writes column 20 of every row, not just the edited one, to
        ' m_drug_opd.DRUG_DOSE, keyed by the ROWID held in column 17.
        For j As Integer = 0 To ListView4.Items.Count - 1
            If tmpUpdate Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " DRUG_DOSE = '" & ListView4.Items(j).SubItems(20).Text.Replace("\", "\\").Replace("'", "''") & "'", "ROWID = '" & ListView4.Items(j).SubItems(17).Text.Replace("\", "\\").Replace("'", "''") & "'")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies the clicked dose, closes the popup and clears tmpDRowID so no later edit reuses the
    ''' previous row id.
    ''' </summary>
    Private Sub ListView99_Click(sender As System.Object, e As System.EventArgs) Handles ListView99.Click
        Listview99Action()
        ListView99.Visible = False
        tmpDRowID = ""
    End Sub

    ''' <summary>
    ''' Copies the vital signs into shared variables that frmPI reads and may change. After the
    ''' modal dialog closes they are copied back, so these steps must stay on either side of
    ''' ShowDialog.
    ''' </summary>
    Private Sub cmdPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPI.Click
        svCC = txtCHIEFCOMP.Text
        piTmp = txtBTEMP.Text
        piSBP = txtSBP.Text
        piDBP = txtDBP.Text
        piSBP2 = txtSBP2.Text
        piDBP2 = txtDBP2.Text
        piRR = txtRR.Text
        piPR = txtPR.Text
        piHt = txtHEIGHT.Text
        piWt = txtWEIGHT.Text
        piHC = txtHEADCIRCUM.Text
        pPID = txtPID.Text
        piWAIST = txtWAIST_CM.Text

        Dim frmpi As New frmPI
        frmpi.ShowDialog()
        ' pPID is cleared once the dialog has used it.
        pPID = ""
        txtCHIEFCOMP.Text = svCC
        ' Moves the caret to the end of the restored complaint text.
        txtCHIEFCOMP.SelectionStart = txtCHIEFCOMP.Text.Length
        txtBTEMP.Text = piTmp
        txtSBP.Text = piSBP
        txtDBP.Text = piDBP
        txtSBP2.Text = piSBP2
        txtDBP2.Text = piDBP2
        txtRR.Text = piRR
        txtPR.Text = piPR
        txtHEIGHT.Text = piHt
        txtWEIGHT.Text = piWt
        txtHEADCIRCUM.Text = piHC
        txtWAIST_CM.Text = piWAIST
        ' A nonempty sDxResult left by the dialog replaces the diagnosis remark; an empty one
        ' keeps the current remark.
        If sDxResult <> "" Then
            txtDx_Remark.Text = sDxResult
        End If
    End Sub

    ''' <summary>
    ''' The fingerprint dialog leaves the matched ID in vfgCID. If one is present it is passed
    ''' through Encode into tmpCID and SearchData runs.
    ''' </summary>
    Private Sub cmdFingerPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFingerPrint.Click
        Dim frmFpID As New frmFingerIdentify
        frmFpID.ShowDialog()
        If vfgCID <> "" Then
            tmpCID = Encode(vfgCID)
            SearchData()
        End If
        ' Reset so a later dialog that finds no match does not reuse this ID.
        vfgCID = ""
    End Sub

    Private Sub cmdObserv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdObserv.Click
        ' Marks the current visit (sSEQ) in m_service as OBSERV, then confirms to the user.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_service ", " TYPE_SERVICE = 'OBSERV' ", " SEQ = '" & CStr(sSEQ).Replace("\", "\\").Replace("'", "''") & "'")
        MessageBox.Show("ส่งเข้าระบบสังเกตุอาการเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cmdChronic_Click(sender As Object, e As EventArgs) Handles cmdChronic.Click
        ' Passes the patient's full name to frmChronicSearch through vName.
        vName = txtName.Text & "  " & txtLName.Text
        Dim cr As New frmChronicSearch
        cr.ShowDialog()
    End Sub

    ''' <summary>
    ''' Finds the latest DATE_SERV for this PID among records whose codes start 1B50, 1B51 or 1B52.
    ''' picSmoke is shown only if a record on that date starts 1B50. If the latest date has only a
    ''' 1B51 record, the icon is hidden even when an earlier 1B50 exists.
    ''' </summary>
    Private Sub CheckSmoke()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("a.PID", " m_specialpp a JOIN (SELECT MAX(DATE_SERV) AS DATE_SERV,PID FROM m_specialpp WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND (PPSPECIAL LIKE '1B50%' OR PPSPECIAL LIKE '1B51%' OR PPSPECIAL LIKE '1B52%')) b ON(a.PID = b.PID AND a.DATE_SERV = b.DATE_SERV)", " WHERE PPSPECIAL LIKE '1B50%'")
        If ds.Tables(0).Rows.Count > 0 Then
            picSmoke.Visible = True
        Else
            picSmoke.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Same latest-date approach for codes starting 1B60. picAlcohol is shown only when that date
    ''' has 1B603 or 1B604.
    ''' </summary>
    Private Sub CheckDrink()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("a.PID", " m_specialpp a JOIN (SELECT MAX(DATE_SERV) AS DATE_SERV,PID FROM m_specialpp WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND (PPSPECIAL LIKE '1B60%')) b ON(a.PID = b.PID AND a.DATE_SERV = b.DATE_SERV)", " WHERE PPSPECIAL IN('1B603','1B604') ")
        If ds.Tables(0).Rows.Count > 0 Then
            picAlcohol.Visible = True
        Else
            picAlcohol.Visible = False
        End If
    End Sub

    Private Sub cmdLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabResult.Click
        ' The lab result dialog opens only when the visit is an existing record (tmpUpdate).
        If tmpUpdate = False Then Exit Sub
        Dim lr As New frmLabResult
        lr.ShowDialog()
    End Sub

    ''' <summary>
    ''' On Enter the quantity is rounded to a whole number with format "0", so 2.6 becomes "3". With
    ''' dDrugStore "1" and no existing row (tmpDRowID empty), a quantity above txtPayAmount is
    ''' rejected and reset to 0. Otherwise txtDrugPAY is quantity × tmpDRUGPRICE, so 3 × 12.5 shows
    ''' "37.50".
    ''' </summary>
    Private Sub txtDrugPayprice_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDrugPayprice.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Try
                    txtDrugPayprice.Text = CDbl(txtDrugPayprice.Text).ToString("0")
                    If dDrugStore = "1" Then
                        If tmpDRowID = "" Then
                            If CInt(txtDrugPayprice.Text) > CInt(txtPayAmount.Text) Then
                                MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                txtDrugPayprice.Text = "0"
                                txtDrugPayprice.SelectAll()
                                Exit Sub
                            Else
                                txtDrugPAY.Text = (CDbl(txtDrugPayprice.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                            End If
                        Else
                            txtDrugPAY.Text = (CDbl(txtDrugPayprice.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                        End If
                        cmdDrugAdd.Focus()
                    Else
                        txtDrugPAY.Text = (CDbl(txtDrugPayprice.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                    End If
                    cmdDrugAdd.Focus()
                Catch ex As Exception
                    MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtDrugPayprice.SelectAll()
                    Exit Sub
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' On leaving, txtPayAmount is normalised to a whole number, then the same stock check and
    ''' price calculation as on Enter run.
    ''' </summary>
    Private Sub txtDrugPayprice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDrugPayprice.Leave
        Try
            txtPayAmount.Text = CDbl(txtPayAmount.Text).ToString("0")
            If dDrugStore = "1" Then
                If tmpDRowID = "" Then
                    If CInt(txtDrugPayprice.Text) > CInt(txtPayAmount.Text) Then
                        MessageBox.Show("จำนวนยาไม่เพียงพอที่จะจ่าย กรุณาตรวจสอบคลังยา!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        txtDrugPayprice.Text = "0"
                        txtPayAmount.SelectAll()
                        Exit Sub
                    Else
                        txtDrugPAY.Text = (CDbl(txtDrugPayprice.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                    End If
                Else
                    txtDrugPAY.Text = (CDbl(txtDrugPayprice.Text) * tmpDRUGPRICE).ToString("#,##0.00")
                End If
                cmdDrugAdd.Focus()
            Else
                txtDrugPAY.Text = (CDbl(txtDrugPayprice.Text) * tmpDRUGPRICE).ToString("#,##0.00")
            End If
        Catch ex As Exception
            MessageBox.Show("บันทึกตัวเลขไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            txtPayAmount.SelectAll()
            Exit Sub
        End Try
        cmdDrugAdd.Focus()
    End Sub
#End Region

    ''' <summary>
    ''' ListView4Action runs first, then a hit-test finds the row and cell under the mouse. A click
    ''' outside any row stops here.
    ''' </summary>
    Private Sub ListView4_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ListView4.MouseClick
        ListView4Action()
        CurrentItem = ListView4.GetItemAt(e.X, e.Y) 'ค้นหา Item ปัจจุบัน
        If CurrentItem Is Nothing Then Exit Sub 'ไม่พบ Item ไม่ต้องทำไร
        CurrentSB = CurrentItem.GetSubItemAt(e.X, e.Y) 'เก็บค่า SubItem ปัจจุบัน
        Dim nColumn, nLeft, nWidth As Integer
        nColumn = CurrentItem.SubItems.IndexOf(CurrentSB)
        Select Case nColumn
            ' Column 2 selects amount editing ("1"). Column 13 selects dose editing ("2") and
            ' shows every active dose of the drug. Any other column exits without showing the
            ' editor.
            Case 2
                cDrugEdit = "1"
            Case 13
                cDrugEdit = "2"
                Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,DRUG_DOSE,DOSE_PREFIX", "d_drug_dose", " WHERE DRUG_ID = '" & SqlText(Me.tmpDIDSTD) & "' AND STATUS_AF = '1' ORDER BY DRUG_DOSE")
                If dsData.Tables(0).Rows.Count > 0 Then
                    ListView99.Visible = True
                    Me.DisplayDataDose2(dsData)
                Else
                    ListView99.Visible = False
                    ListView99.Items.Clear()
                End If
            Case Else
                Exit Sub
        End Select

        ' Subitem bounds are relative to ListView4, so the list's Left and Top are added to place
        ' the editor in form coordinates, shifted 2 pixels right.
        nLeft = CurrentSB.Bounds.Left + 2 'หาตำแหน่งซ้าย
        nWidth = CurrentSB.Bounds.Width 'หาความกว้าง
        txtDrugAmountEdit.Visible = True
        txtDrugAmountEdit.Text = CurrentSB.Text 'เก็บค่าเดิม
        txtDrugAmountEdit.SetBounds(nLeft + ListView4.Left, CurrentSB.Bounds.Top + ListView4.Top, _
                                    nWidth, CurrentSB.Bounds.Height) 'ย้ายตำแหน่ง
        txtDrugAmountEdit.Focus() 'รับโฟกัส
        txtDrugAmountEdit.SelectAll() 'เลือกข้อความ

    End Sub

    ''' <summary>
    ''' Enter commits according to cDrugEdit; Escape cancels.
    ''' </summary>
    Private Sub txtDrugAmountEdit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDrugAmountEdit.KeyPress
        Select Case e.KeyChar
            Case Chr(Keys.Enter) 'บันทึก
                If cDrugEdit = "1" Then
                    Dim ds1 As DataSet
                    Dim tmpL As String
                    Dim tmpA As String
                    Dim tmpWitd As String
                    Dim tmpDid As String
                    Dim sysDate As String
                    Try
                        ' The conversion to Integer sends non-numeric text such as "abc" to the
                        ' Catch block. Text such as "12" is kept as "12".
                        txtDrugAmountEdit.Text = CType(txtDrugAmountEdit.Text, Integer)
                        CurrentSB.Text = txtDrugAmountEdit.Text
                        txtDrugAmountEdit.Hide() 'ซ่อน txt

                        If tmpUpdate Then
                            ' Looks up the edited m_drug_opd row only when it has no lot number
                            ' and a status other than '8'.
                            ds1 = ClsBusiness.Lc_Business.SELECT_TABLE(" LOT_NO,DIDSTD,WITHDRAW_NO,AMOUNT ", " m_drug_opd ", " WHERE ROWID = '" & SqlText(tmpDRowID) & "' AND IFNULL(LOT_NO,'') = '' AND STATUS_AF <> '8' ")
                            If ds1.Tables(0).Rows.Count = 0 Then 'คนไข้ได้รับแล้ว ไม่ให้แก้ไขจำนวน
                                tmpL = CType(ds1.Tables(0).Rows(0).Item("LOT_NO"), String)
                                tmpDid = CType(ds1.Tables(0).Rows(0).Item("DIDSTD"), String)
                                tmpWitd = CType(ds1.Tables(0).Rows(0).Item("WITHDRAW_NO"), String)
                                tmpA = CType(ds1.Tables(0).Rows(0).Item("AMOUNT"), String)
                                ' sysDate takes the first four characters of the server date minus
                                ' 543, followed by the next ten characters, so the date text must
                                ' be at least 14 characters long.
                                sysDate = (CType(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4), Double) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                                ' Returns the old amount to the withdrawal lot (USED and
                                ' REAL_USED) and to d_drug_amount, then deducts the new amount.
                                ' Old 10 and new 6 give a net stock change of +4.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("d_drug_withdraw", "USED = USED - " & CType(tmpA, Integer) & ",REAL_USED = REAL_USED - " & CType(tmpA, Integer) & "", " DRUG_ID = '" & SqlText(tmpDid) & "' AND LOT_NO = '" & _
                                                                SqlText(tmpL) & "' AND WITHDRAW_NO = '" & SqlText(tmpWitd) & "'")
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT + " & CType(tmpA, Integer) & "", " DRUG_ID = '" & SqlText(tmpDid) & "'")
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" d_drug_amount", "AMOUNT = AMOUNT - " & CType(txtDrugAmountEdit.Text, Integer) & "", " DRUG_ID = '" & SqlText(tmpDid) & "'")
                                ' Saves the new amount, clears the lot, withdrawal number and
                                ' FILE_ID, sets STATUS_AF to '2' and records the current user.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " AMOUNT = '" & CType(txtDrugAmountEdit.Text, Integer) & "',D_UPDATE = '" & sysDate & "',LOT_NO = '',WITHDRAW_NO = '',USER_REC = '" & SqlText(CStr(vUSERID)) & "',D_UPDATE = '" & sysDate & "',STATUS_AF = '2',FILE_ID = '' ", " ROWID = '" & SqlText(tmpDRowID) & "' ")
                                ' Reloads every row of this visit and patient except status '8' to
                                ' refresh ListView4.
                                ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" & SqlText(CStr(sSEQ)) & "' AND PID = '" & SqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
                                If ds1.Tables(0).Rows.Count > 0 Then
                                    Me.DisplayDataView4(ds1)
                                    Me.cmdPrintDrug.Enabled = True
                                    Me.tmpDRUG_UPDAE = True
                                    Me.cmdDrugDel.Enabled = False
                                Else
                                    ListView4.Items.Clear()
                                End If
                            Else
                                sysDate = (CType(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4), Double) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                                ' In this branch only AMOUNT and D_UPDATE of the row change; stock
                                ' tables are left as they are.
                                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_drug_opd ", " AMOUNT = '" & CType(txtDrugAmountEdit.Text, Integer) & "',D_UPDATE = '" & sysDate & "'", " ROWID = '" & SqlText(tmpDRowID) & "' ")
                            End If
                            ' Cleared so the next edit must come with a newly selected row id.
                            tmpDRowID = ""
                        End If
                    Catch ex As Exception
                        MessageBox.Show("กรุณาใส่ตัวเลขให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ' Setting bCancelEdit stops the LostFocus handler from copying the invalid
                        ' text into the cell.
                        bCancelEdit = True
                        txtDrugAmountEdit.Select()
                        txtDrugAmountEdit.SelectAll()
                        Exit Sub
                    End Try

                Else
                    Try
                        ' Dose mode checks the typed text against drug tmpS_DIDSTD with
                        ' CheckDRUG_DOSE. If the check fails, the popup closes and the editor
                        ' stays open with bCancelEdit set.
                        If CheckDRUG_DOSE(Me.tmpS_DIDSTD, txtDrugAmountEdit.Text) = False Then
                            MessageBox.Show("บันทึกไม่ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            bCancelEdit = True
                            ListView99.Visible = False
                            Exit Sub
                        Else
                            CurrentSB.Text = txtDrugAmountEdit.Text

                            txtDrugAmountEdit.Hide() 'ซ่อน txt
                        End If

                    Catch ex As Exception
                        MessageBox.Show("กรุณาใส่ข้อมูลให้ถูกต้อง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bCancelEdit = True
                        txtDrugAmountEdit.Select()
                        txtDrugAmountEdit.SelectAll()
                        Exit Sub
                    End Try
                End If
            ' Escape marks the edit as cancelled and consumes the key. Hiding the editor then
            ' leaves the cell unchanged, because LostFocus sees the flag.
            Case Chr(Keys.Escape) 'ยกเลิก
                bCancelEdit = True
                e.Handled = True
                txtDrugAmountEdit.Hide() 'ซ่อน txt
        End Select
    End Sub

End Class
