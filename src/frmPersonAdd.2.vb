' Handles several tasks on the person form: it clears a person's household link, saves parent and
' couple names, runs a drug-name lookup list, opens the health-status dialog, and loads the type-1
' address into the address fields. For the drug lookup, pressing Enter in txtDNAME queries
' l_drugprice, and DisplayDataRx fills ListView8 with the results. Clicking an item, pressing
' Enter on it or changing the selection runs Listview8Action, which copies the chosen item back
' into the text boxes. The shared pPID value is set by cmdHealthStatus_Click and read by
' optADDRESSTYPE1_Click. SQL is built by string concatenation, with most user-entered values
' passed through EscapeSqlValue.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Media
Imports Microsoft.Reporting.WinForms
Imports System.Globalization


Partial Public Class frmPersonAdd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles each backslash and each single quote so the value can sit inside a single-quoted SQL
    ''' literal, e.g. O'Neil\x becomes O''Neil\\x; Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only a person whose TYPEAREA is "4" can have the address link cleared; any other value
        ' just shows a warning and changes nothing.
        If txtTYPEAREA.Text <> "4" Then
            MessageBox.Show("ไม่มามารถยกเลิกได้เนื่องจากเป็นคนในเขตรับผิดชอบ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else

            ' Converts the database system date from a Buddhist-era year to a Gregorian year by
            ' subtracting 543 from the first four characters, e.g. 2567 becomes 2024, then appends
            ' the ten characters starting at index 4 unchanged; the string must be at least 14
            ' characters long or Substring throws.
            Dim hYEAR As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
            ' Blanks HID and stamps the update date and user on the m_person row matching the
            ' current PID.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person", " HID = '', D_UPDATE = '" & hYEAR & "',USER_REC = '" & vUSERID & "' ", "PID = '" & EscapeSqlValue(txtPID.Text) & "'")
            MessageBox.Show("ยกเลิกข้อมูลที่อยู่เรียบร้อยแล้ว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    Private Sub txtOcupationDesc_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtOcupationDesc.MouseClick
        ' Switches the keyboard input language to Thai each time the occupation box is clicked, so
        ' the description is typed in Thai.
        Dim inputLanguage As System.Globalization.CultureInfo = New System.Globalization.CultureInfo("TH-TH")
        System.Windows.Forms.InputLanguage.CurrentInputLanguage = System.Windows.Forms.InputLanguage.FromCulture(inputLanguage)

    End Sub

    Private Sub UpdateFamilyname()
        ' Works as an upsert: if n_parent_name already has a row for this PID it is updated,
        ' otherwise a new row is inserted, so each PID ends up with at most one row written by
        ' this method.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID", "n_parent_name", "WHERE PID = '" & EscapeSqlValue(txtPID.Text) & "'")
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_parent_name", " FATHER_NAME = '" & EscapeSqlValue(lblFATHER.Text) & "', MOTHER_NAME = '" & EscapeSqlValue(lblMOTHER.Text) & "',COUPLE_NAME = '" & EscapeSqlValue(lblCOUPLE.Text) & "',TEL = '" & EscapeSqlValue(txtTel.Text) & "' ", "PID = '" & EscapeSqlValue(txtPID.Text) & "'")
        Else
            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_parent_name(PID,FATHER_NAME,MOTHER_NAME,COUPLE_NAME,TEL)", "'" & EscapeSqlValue(txtPID.Text) & "','" & EscapeSqlValue(lblFATHER.Text) & "','" & EscapeSqlValue(lblMOTHER.Text) & "','" & EscapeSqlValue(lblCOUPLE.Text) & "','" & EscapeSqlValue(txtTel.Text) & "'")
        End If
    End Sub

    Private Sub txtDNAME_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDNAME.KeyDown
        Try
            ' Enter with text in the box runs a search and shows the list; Enter on an empty box
            ' instead moves focus on to txtTYPEDX.
            If e.KeyCode() = Keys.Enter Then

                If txtDNAME.Text.Length > 0 Then
                    ListView8.Visible = True

                    ' Prefix match on the drug name, limited to STATUS '1' and sorted by name; any
                    ' % or _ typed by the user still acts as a LIKE wildcard because
                    ' EscapeSqlValue leaves them alone.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD,DNAME,CHARGEITEM,DRUGPRICE,DRUGCOST,AMOUNT_DEFAULT,UNIT_PACKING,UNIT,STATUS", "l_drugprice", " WHERE DNAME LIKE '" & EscapeSqlValue(txtDNAME.Text) & "%' AND STATUS = '1' ORDER BY DNAME")
                    If ds.Tables(0).Rows.Count > 0 Then
                        DisplayDataRx(ds)
                    Else
                        ' A search with no hits clears the list but leaves it visible.
                        ListView8.Items.Clear()
                    End If
                Else
                    txtTYPEDX.Select()
                End If

            End If

            ' Down arrow moves into the list and selects the first item; on an empty list Items(0)
            ' throws, and the empty Catch below discards the error.
            If e.KeyCode() = Keys.Down Then
                ListView8.Focus()
                ListView8.Items(0).Selected = True
            End If

        Catch ex As Exception


        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds ListView8 with one item per row, in this column order: category label, name,
    ''' packing unit, default amount, price, cost, DIDSTD, CHARGEITEM and UNIT. Listview8Action
    ''' reads columns by index (1 and 6), so the order must not change.
    ''' </summary>
    Private Sub DisplayDataRx(ByVal ds As DataSet)
        Dim itm As String() = Nothing
        Cursor.Current = Cursors.WaitCursor

        Try
            ListView8.Items.Clear()
            ListView8.BeginUpdate()


            For rCount As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dim rw As DataRow = ds.Tables(0).Rows(rCount)

                Dim nType As String = ""

                ' Maps CHARGEITEM codes to Thai category labels; a code outside 03, 04, 05, 08 and
                ' 17 gives an empty label.
                If rw("CHARGEITEM") = "04" Then
                    nType = "ยากลับบ้าน"
                ElseIf rw("CHARGEITEM") = "05" Then
                    nType = "เวชภัณฑ์"
                ElseIf rw("CHARGEITEM") = "08" Then
                    nType = "อุปกรณ์"
                ElseIf rw("CHARGEITEM") = "03" Then
                    nType = "ยาในบัญชี"
                ElseIf rw("CHARGEITEM") = "17" Then
                    nType = "ยานอกบัญชี"
                End If

                Dim col As ListViewItem
                ' A DBNull CHARGEITEM shows "-" in the first column instead of the label.
                If IsDBNull(rw("CHARGEITEM")) = False Then
                    col = Me.ListView8.Items.Add(nType)
                Else
                    col = Me.ListView8.Items.Add("-")
                End If

                If IsDBNull(rw("DNAME")) = False Then
                    col.SubItems.Add(rw("DNAME"))
                Else
                    col.SubItems.Add("-")
                End If

                If IsDBNull(rw("UNIT_PACKING")) = False Then
                    col.SubItems.Add(rw("UNIT_PACKING"))
                Else
                    col.SubItems.Add("-")
                End If

                ' A missing default amount is shown as "0".
                If IsDBNull(rw("AMOUNT_DEFAULT")) = False Then
                    col.SubItems.Add(rw("AMOUNT_DEFAULT"))
                Else
                    col.SubItems.Add("0")
                End If

                ' Both DBNull and an empty string display as "0.00", so the price column is never
                ' blank.
                If IsDBNull(rw("DRUGPRICE")) = False Then
                    If rw("DRUGPRICE") <> "" Then
                        col.SubItems.Add(rw("DRUGPRICE"))
                    Else
                        col.SubItems.Add("0.00")
                    End If
                Else
                    col.SubItems.Add("0.00")
                End If

                ' Cost follows the same rule as price: DBNull or empty becomes "0.00".
                If IsDBNull(rw("DRUGCOST")) = False Then
                    If rw("DRUGCOST") <> "" Then
                        col.SubItems.Add(rw("DRUGCOST"))
                    Else
                        col.SubItems.Add("0.00")
                    End If
                Else
                    col.SubItems.Add("0.00")
                End If

                If IsDBNull(rw("DIDSTD")) = False Then
                    col.SubItems.Add(rw("DIDSTD"))
                Else
                    col.SubItems.Add("")
                End If

                If IsDBNull(rw("CHARGEITEM")) = False Then
                    col.SubItems.Add(rw("CHARGEITEM"))
                Else
                    col.SubItems.Add("")
                End If


                If IsDBNull(rw("UNIT")) = False Then
                    col.SubItems.Add(rw("UNIT"))
                Else
                    col.SubItems.Add("")
                End If

                ' Even-indexed rows get an ivory background for banding; the STATUS check runs
                ' afterwards, so a "0" status colours the row pink even on an even index.
                If col.Index() Mod 2 = 0 Then
                    col.BackColor = Color.Ivory
                End If
                If rw("STATUS") = "0" Then
                    col.BackColor = Color.LightPink
                End If

            Next


            ListView8.EndUpdate()
        Catch ex As Exception
            ' Any error while filling the list is shown in a message box captioned "Error002".
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Listview8Action()
        'Load data from row to Textbox
        Dim storeIndexYi As Integer = 0
        ' Visits every selected item, and each one overwrites the text boxes, so with several
        ' items selected the last one wins. Column 1 (name) goes to txtDNAME and column 6 (DIDSTD)
        ' goes to txtDRUGALLERGY. checkDrug runs even when nothing is selected.
        For schIndex As Integer = storeIndexYi To ListView8.SelectedItems.Count - 1
            Dim itm As ListViewItem = ListView8.SelectedItems.Item(schIndex)

            txtDNAME.Text = itm.SubItems(1).Text
            txtDRUGALLERGY.Text = itm.SubItems(6).Text

        Next
        checkDrug()
    End Sub

    ''' <summary>
    ''' Clicking an item commits the choice: the values are copied, the list is hidden and focus
    ''' moves on to txtTYPEDX.
    ''' </summary>
    Private Sub Listview8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView8.Click
        Listview8Action()
        ListView8.Visible = False
        txtTYPEDX.Select()
    End Sub

    ''' <summary>
    ''' Also fires on deselection and on each arrow-key move, so the text boxes follow the
    ''' highlighted item while the list stays open.
    ''' </summary>
    Private Sub Listview8_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView8.ItemSelectionChanged
        Listview8Action()

    End Sub

    Private Sub Listview8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView8.KeyDown
        Try
            ' Enter commits the highlighted item the same way as a click does.
            If e.KeyCode() = Keys.Enter Then
                Listview8Action()
                ListView8.Visible = False
                txtTYPEDX.Select()
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdHealthStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHealthStatus.Click

        ' The health dialog needs a person, so an empty PID stops here with a warning.
        If txtPID.Text = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' pPID is assigned before the dialog opens, so it holds this person's ID while
        ' frmPersonHealth is shown modally.
        pPID = txtPID.Text
        Dim f2 As New frmPersonHealth
        f2.ShowDialog()

    End Sub

    Private Sub optADDRESSTYPE1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optADDRESSTYPE1.Click
        ' Reads pPID rather than txtPID, so it uses whichever ID was last assigned to pPID. Only
        ' the first matching type-1 address is used, and rows with STATUS_AF '8' are ignored.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_address", "WHERE PID = '" & EscapeSqlValue(pPID) & "' AND STATUS_AF <> '8' AND ADDRESSTYPE = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Each column is copied into its ad* field, and DBNull becomes an empty string so the
            ' text boxes never receive DBNull.
            If IsDBNull(ds.Tables(0).Rows(0)("ADDRESSTYPE")) = False Then
                adADDRESSTYPE = ds.Tables(0).Rows(0)("ADDRESSTYPE").ToString
            Else
                adADDRESSTYPE = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("HOUSETYPE")) = False Then
                ' Spaces and hyphens are removed from HOUSETYPE, e.g. " 1-" becomes "1", so the
                ' codes match the Select Case below.
                adHOUSETYPE = (ds.Tables(0).Rows(0)("HOUSETYPE").ToString).Replace(" ", "").Replace("-", "")
            Else
                adHOUSETYPE = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("HOUSE_ID")) = False Then
                adHOUSE_ID = ds.Tables(0).Rows(0)("HOUSE_ID").ToString
            Else
                adHOUSE_ID = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("HOUSENO")) = False Then
                adHOUSENO = ds.Tables(0).Rows(0)("HOUSENO").ToString
            Else
                adHOUSENO = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("ROOMNO")) = False Then
                adROOMNO = ds.Tables(0).Rows(0)("ROOMNO").ToString
            Else
                adROOMNO = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("CONDO")) = False Then
                adCONDO = ds.Tables(0).Rows(0)("CONDO").ToString
            Else
                adCONDO = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("SOISUB")) = False Then
                adSOISUB = ds.Tables(0).Rows(0)("SOISUB").ToString
            Else
                adSOISUB = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("SOIMAIN")) = False Then
                adSOIMAIN = ds.Tables(0).Rows(0)("SOIMAIN").ToString
            Else
                adSOIMAIN = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("ROAD")) = False Then
                adROAD = ds.Tables(0).Rows(0)("ROAD").ToString
            Else
                adROAD = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("VILLANAME")) = False Then
                adVILLANAME = ds.Tables(0).Rows(0)("VILLANAME").ToString
            Else
                adVILLANAME = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("VILLAGE")) = False Then
                adVILLAGE = ds.Tables(0).Rows(0)("VILLAGE").ToString
            Else
                adVILLAGE = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("TAMBON")) = False Then
                adTAMBON = ds.Tables(0).Rows(0)("TAMBON").ToString
            Else
                adTAMBON = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("AMPUR")) = False Then
                adAMPUR = ds.Tables(0).Rows(0)("AMPUR").ToString
            Else
                adAMPUR = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("CHANGWAT")) = False Then
                adCHANGWAT = ds.Tables(0).Rows(0)("CHANGWAT").ToString
            Else
                adCHANGWAT = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("TELEPHONE")) = False Then
                adTELEPHONE = ds.Tables(0).Rows(0)("TELEPHONE").ToString
            Else
                adTELEPHONE = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("MOBILE")) = False Then
                adMOBILE = ds.Tables(0).Rows(0)("MOBILE").ToString
            Else
                adMOBILE = ""
            End If

            If IsDBNull(ds.Tables(0).Rows(0)("EMAIL")) = False Then
                adEMAIL = ds.Tables(0).Rows(0)("EMAIL").ToString
            Else
                adEMAIL = ""
            End If

            txtADDRESSTYPE.Text = adADDRESSTYPE
            If txtADDRESSTYPE.Text = "1" Then
                optADDRESSTYPE1.Checked = True
            ElseIf txtADDRESSTYPE.Text = "2" Then
                optADDRESSTYPE2.Checked = True
            End If

            txtHOUSETYPE_A.Text = adHOUSETYPE

            ' The combo has no entries for codes 6 and 7, so code 8 maps to index 6 and code 9
            ' maps to index 7; any other value, including empty, selects index 0.
            Select Case adHOUSETYPE
                Case "1" : cboHOUSETYPE_A.SelectedIndex = 1
                Case "2" : cboHOUSETYPE_A.SelectedIndex = 2
                Case "3" : cboHOUSETYPE_A.SelectedIndex = 3
                Case "4" : cboHOUSETYPE_A.SelectedIndex = 4
                Case "5" : cboHOUSETYPE_A.SelectedIndex = 5
                Case "8" : cboHOUSETYPE_A.SelectedIndex = 6
                Case "9" : cboHOUSETYPE_A.SelectedIndex = 7
                Case Else : cboHOUSETYPE_A.SelectedIndex = 0
            End Select

            txtHOUSENO_A.Text = adHOUSENO
            txtCONDO_A.Text = adCONDO
            txtSOISUB_A.Text = adSOISUB
            txtSOIMAIN_A.Text = adSOIMAIN
            txtROAD_A.Text = adROAD
            txtVILLANAME_A.Text = adVILLANAME
            txtVILLAGE_A.Text = adVILLAGE
            txtTAMBON_A.Text = adTAMBON
            txtAMPUR_A.Text = adAMPUR
            txtCHANGWat_A.Text = adCHANGWAT

            ' Looks up the display names for the province, district and subdistrict codes in the
            ' _A fields just filled above.
            lblCHANGWat_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(txtCHANGWat_A.Text)
            lblAMPUR_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(txtCHANGWat_A.Text, txtAMPUR_A.Text)
            lblTAMBON_A.Text = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(txtCHANGWat_A.Text, txtAMPUR_A.Text, txtTAMBON_A.Text)


            txtTELEPHONE.Text = adTELEPHONE
            txtMOBILE.Text = adMOBILE
            txtEMAIL.Text = adEMAIL


            ' Uses the non-_A code boxes, which this method does not fill, so these names reflect
            ' whatever codes those boxes already held.
            lblCHANGWAT.Text = ClsBusiness.Lc_Business.SELECT_NAME_PROVINCE(txtCHANGWAT.Text)
            lblAMPUR.Text = ClsBusiness.Lc_Business.SELECT_NAME_AMPHUR(txtCHANGWAT.Text, txtAMPUR.Text)
            lblTAMBON.Text = ClsBusiness.Lc_Business.SELECT_NAME_TAMBOL(txtCHANGWAT.Text, txtAMPUR.Text, txtTAMBON.Text)

            ' Editing the address is enabled only once an existing address has been loaded.
            cmdEditAddress.Enabled = True
        Else
            ' If the person has no type-1 address, a warning is shown and option 2 is selected
            ' instead.
            MessageBox.Show("ยังไม่มีการกำหนดไว้!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            optADDRESSTYPE2.Checked = True
        End If
    End Sub

End Class
