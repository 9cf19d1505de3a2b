''' <summary>
''' Maps drug names that have no standard drug code to a code, for either the outpatient
''' (m_drug_opd) or inpatient (m_drug_ipd) table, as chosen by optOPD/optIPD. ShowData fills
''' ListView1 with the unmapped names. Clicking a name stores it in Label2 and runs SearchData,
''' which fills ListView2 with l_drugs matches. Clicking a match copies its code into txtDIDSTD, and
''' cmdSave writes that code onto every row with the stored name and then reloads the list.
''' cmdDelDrug instead sets STATUS_AF to '8' on the stored name's uncoded rows, which drops them
''' from the list. Label2 is the state that links the two lists, the save and the delete.
''' </summary>
Public Class frmDrugNoSTD


    Private Sub frmDrugNoSTD_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' ListView1 has a single name column because ShowData selects only DNAME.
        With ListView1
            .Columns.Add("ชื่อยา", 500, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        ' ListView2 shows the standard code first, and ListView2_Click reads that first column
        ' back.
        With ListView2
            .Columns.Add("รหัสยา", 180, HorizontalAlignment.Left)
            .Columns.Add("ชื่อยา", 500, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        ' Label2 starts empty so cmdDelDrug does nothing and the search has no name until a row in
        ' ListView1 is clicked.
        Label2.Text = ""
        Label5.Text = ""
    End Sub

    ''' <summary>
    ''' Doubles each backslash first and then doubles each apostrophe, so a value such as O'Neil
    ''' becomes O''Neil inside the quoted SQL literals built below. A Nothing value is returned
    ''' unchanged.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Lists the names that still lack a code in the table chosen by the option buttons. Rows with
    ''' STATUS_AF '8' are left out, which is how cmdDelDrug hides names. GROUP BY DNAME shows each
    ''' name once even when many rows share it.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim DS As DataSet

        If optOPD.Checked = True Then
            DS = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME", " m_drug_opd ", " WHERE IFNULL(DIDSTD,'') = '' AND STATUS_AF <> '8' AND IFNULL(DNAME,'') <> '' GROUP BY DNAME ")
        Else
            DS = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME", " m_drug_ipd ", " WHERE IFNULL(DIDSTD,'') = '' AND STATUS_AF <> '8' AND IFNULL(DNAME,'') <> '' GROUP BY DNAME ")
        End If

        If DS.Tables(0).Rows.Count > 0 Then
            Call Me.DisplayData(DS)
            ' The count uses a thousands separator, so 1234 rows shows as 1,234.
            Label30.Text = "จำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ' With no rows, DisplayData is skipped, so the list is cleared here to avoid showing
            ' the previous option's names.
            ListView1.Items.Clear()
            Label30.Text = "จำนวน 0 รายการ"
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from the DNAME column, one item per row. BeginUpdate and EndUpdate
    ''' suspend redrawing while the items are added.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim rowData As DataRow
        Dim ls_data() As String
        Dim LI_ADDLIST As ListViewItem
        Try
            ' Clear ListView
            ListView1.Items.Clear()

            ' Start Updating ListView
            ListView1.BeginUpdate()

            For intRec As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowData = ds.Tables(0).Rows(intRec)

                LI_ADDLIST = ListView1.Items.Add(rowData("DNAME"))

            Next

            ' จบการรวมบรรทัด
            ListView1.EndUpdate()

        Catch exp As Exception
            MessageBox.Show(exp.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Each option button reloads the list for its own table, because the load handler fills
    ''' nothing.
    ''' </summary>
    Private Sub optIPD_Click(sender As System.Object, e As System.EventArgs) Handles optIPD.Click
        ShowData()
    End Sub

    Private Sub optOPD_Click(sender As System.Object, e As System.EventArgs) Handles optOPD.Click
        ShowData()
    End Sub

    ''' <summary>
    ''' When several items are selected, the last one wins. Focus then moves to the code box, so a
    ''' code can be typed or picked from the search results.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Dim intIndex As Integer

        For intIndex = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems(intIndex)
                Label2.Text = .SubItems(0).Text
            End With
        Next intIndex

        txtDIDSTD.Select()
        Call SearchData()
    End Sub

    ''' <summary>
    ''' Searches l_drugs using only the first five characters of the selected name, trimmed, against
    ''' both DRUGNAME and TRADENAME. For example, "Paracetamol 500" becomes the pattern %Parac%.
    ''' </summary>
    Private Sub SearchData()
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        Dim DS As DataSet

        DS = ClsBusiness.Lc_Business.SELECT_DATA("l_drugs", "WHERE DRUGNAME LIKE '%" & SqlText(Trim(Strings.Left(Label2.Text, 5))) & "%' OR TRADENAME LIKE '%" & SqlText(Trim(Strings.Left(Label2.Text, 5))) & "%'")

        If DS.Tables(0).Rows.Count > 0 Then
            Call Me.DisplayData2(DS)
            Label5.Text = "ผลการค้นหาจำนวน " & DS.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView2.Items.Clear()
            ' No matches clears both the list and its count label.
            Label5.Text = ""
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Fills ListView2 with STD_CODE and TRADENAME. A database null becomes an empty string, so
    ''' every row keeps both columns.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim rowData As DataRow
        Dim ls_data() As String
        Dim LI_ADDLIST As ListViewItem
        Try
            ' Clear ListView
            ListView2.Items.Clear()

            ' Start Updating ListView
            ListView2.BeginUpdate()

            For intRec As Integer = 0 To ds.Tables(0).Rows.Count - 1
                rowData = ds.Tables(0).Rows(intRec)

                'STD
                If IsDBNull(rowData("STD_CODE")) = False Then
                    LI_ADDLIST = ListView2.Items.Add(rowData("STD_CODE"))
                Else
                    LI_ADDLIST = ListView2.Items.Add("")
                End If
                'TRADNE NAME
                If IsDBNull(rowData("TRADENAME")) = False Then
                    LI_ADDLIST.SubItems.Add(rowData("TRADENAME"))
                Else
                    LI_ADDLIST.SubItems.Add("")
                End If

                ' Items at index 0, 2, 4 and so on get an ivory background to give striped rows.
                If (LI_ADDLIST.Index Mod 2 = 0) Then
                    LI_ADDLIST.BackColor = System.Drawing.Color.Ivory
                End If

            Next

            ' จบการรวมบรรทัด
            ListView2.EndUpdate()

        Catch exp As Exception
            MessageBox.Show(exp.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Assigns the code in txtDIDSTD to the name held in Label2. Updatem_table takes the table,
    ''' then the SET text, then the WHERE text, so every row of that name receives the code.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim ds, ds2 As DataSet
        Dim wFull_Date, nDATE As String

        ' A blank code stops the save before any lookup or update.
        If txtDIDSTD.Text.Trim = "" Then
            MessageBox.Show("ใส่รหัสยา 24 หลักก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ds = ClsBusiness.Lc_Business.SELECT_DATA("l_drugs", "WHERE STD_CODE = '" & SqlText(txtDIDSTD.Text) & "'")

        ' A code that is not in l_drugs's STD_CODE is saved only if the user answers Yes.
        If ds.Tables(0).Rows.Count = 0 Then
            If MessageBox.Show("รหัสยาไม่มีในตารางมาตราฐาน!!! หากต้องการบันทึกกด Yes หากไม่ต้องการบันทึกกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = DialogResult.Yes Then
                'update ชื่อยา m_drug
                If optOPD.Checked = True Then
                    ' Uses the outpatient table while optOPD is checked and the inpatient table
                    ' otherwise.
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'", " DNAME = '" & SqlText(Label2.Text) & "' ")

                    'เอาข้อมูลจาก STD
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", "m_drug_opd", " WHERE DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'  GROUP BY DIDSTD ")

                    If ds2.Tables(0).Rows.Count > 0 Then
                        ' Subtracts 543 from the first four characters of the server date, so a
                        ' year of 2567 becomes 2024. The 10 characters after the year are then
                        ' appended unchanged.
                        wFull_Date = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10) ' แปลง พ.ศ. ->> ค.ศ.

                        For i = 0 To ds2.Tables(0).Rows.Count - 1
                            Dim LICENSENO As String = ds2.Tables(0).Rows(i)("DIDSTD")
                            ' Apostrophes in the name, unit and packing are turned into spaces,
                            ' because these values are quoted without SqlText.
                            Dim PRODUCTNAME As String = ds2.Tables(0).Rows(i)("DNAME").ToString.Replace("'", " ") 'ชื่อยา
                            Dim MUNITNAME As String = ds2.Tables(0).Rows(i)("UNIT").ToString.Replace("'", " ")
                            Dim UNITPACKING As String = ds2.Tables(0).Rows(i)("UNIT_PACKING").ToString.Replace("'", " ")
                            Dim Dprice As String = ds2.Tables(0).Rows(i)("DRUGPRICE")
                            Dim DCost As String = ds2.Tables(0).Rows(i)("DRUGCOST")

                            ' Adds a l_drugprice row with fixed values '04' and '000000' for the
                            ' first two columns, zero for both amounts and STATUS '1', recording
                            ' the current user and the converted date.
                            Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD, DNAME,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,USER_REC,D_UPDATE,STATUS)", "'04','000000','" & SqlText(LICENSENO) & "', '" & PRODUCTNAME & "','" & MUNITNAME & "', '" & UNITPACKING & "','" & Dprice & "','" & DCost & "','0','0','" & vUSERID & "','" & wFull_Date & "','1'")
                        Next
                    End If
                Else
                    Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_ipd", "DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'", " DNAME = '" & SqlText(Label2.Text) & "' ")

                    'เอาข้อมูลจาก STD
                    ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", "m_drug_ipd", " WHERE DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'  GROUP BY DIDSTD ")

                    If ds2.Tables(0).Rows.Count > 0 Then
                        wFull_Date = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10) ' แปลง พ.ศ. ->> ค.ศ.

                        For i = 0 To ds2.Tables(0).Rows.Count - 1
                            Dim LICENSENO As String = ds2.Tables(0).Rows(i)("DIDSTD")
                            Dim PRODUCTNAME As String = ds2.Tables(0).Rows(i)("DNAME").ToString.Replace("'", " ") 'ชื่อยา
                            Dim MUNITNAME As String = ds2.Tables(0).Rows(i)("UNIT").ToString.Replace("'", " ")
                            Dim UNITPACKING As String = ds2.Tables(0).Rows(i)("UNIT_PACKING").ToString.Replace("'", " ")
                            Dim Dprice As String = ds2.Tables(0).Rows(i)("DRUGPRICE")
                            Dim DCost As String = ds2.Tables(0).Rows(i)("DRUGCOST")

                            Call ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("l_drugprice (CHARGEITEM,CHARGELIST,DIDSTD, DNAME,UNIT,UNIT_PACKING,DRUGPRICE,DRUGCOST,AMOUNT,AMOUNT_DEFAULT,USER_REC,D_UPDATE,STATUS)", "'04','000000','" & SqlText(LICENSENO) & "', '" & PRODUCTNAME & "','" & MUNITNAME & "', '" & UNITPACKING & "','" & Dprice & "','" & DCost & "','0','0','" & vUSERID & "','" & wFull_Date & "','1'")
                        Next
                    End If
                End If
            Else
                ' Answering No leaves the form as it is, with the code, the selection and the
                ' search results kept.
                Exit Sub 'No
            End If
        Else
            ' When the code exists in l_drugs, the name's rows are updated without a confirmation
            ' prompt.
            If optOPD.Checked = True Then
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", "DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'", " DNAME = '" & SqlText(Label2.Text) & "' ")

                'เอาข้อมูลจาก STD
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", "m_drug_opd", " WHERE DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'  GROUP BY DIDSTD ")

                If ds2.Tables(0).Rows.Count > 0 Then
                    nDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10) ' แปลง พ.ศ. ->> ค.ศ.

                    For i = 0 To ds2.Tables(0).Rows.Count - 1
                        Dim LICENSENO As String = ds2.Tables(0).Rows(i)("DIDSTD")
                        Dim PRODUCTNAME As String = ds2.Tables(0).Rows(i)("DNAME").ToString.Replace("'", " ") 'ชื่อยา
                        Dim MUNITNAME As String = ds2.Tables(0).Rows(i)("UNIT").ToString.Replace("'", " ")
                        Dim UNITPACKING As String = ds2.Tables(0).Rows(i)("UNIT_PACKING").ToString.Replace("'", " ")
                        Dim Dprice As String = ds2.Tables(0).Rows(i)("DRUGPRICE")
                        Dim DCost As String = ds2.Tables(0).Rows(i)("DRUGCOST")
                    Next
                End If
            Else
                Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_ipd", "DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'", " DNAME = '" & SqlText(Label2.Text) & "' ")

                'เอาข้อมูลจาก STD
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DIDSTD, DNAME,UNIT,UNIT_PACKING,IFNULL(DRUGPRICE,0.00) AS DRUGPRICE,IFNULL(DRUGCOST,0.00) AS DRUGCOST", "m_drug_ipd", " WHERE DIDSTD = '" & SqlText(txtDIDSTD.Text) & "'  GROUP BY DIDSTD ")

                If ds2.Tables(0).Rows.Count > 0 Then
                    nDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10) ' แปลง พ.ศ. ->> ค.ศ.

                    For i = 0 To ds2.Tables(0).Rows.Count - 1
                        Dim LICENSENO As String = ds2.Tables(0).Rows(i)("DIDSTD")
                        Dim PRODUCTNAME As String = ds2.Tables(0).Rows(i)("DNAME").ToString.Replace("'", " ") 'ชื่อยา
                        Dim MUNITNAME As String = ds2.Tables(0).Rows(i)("UNIT").ToString.Replace("'", " ")
                        Dim UNITPACKING As String = ds2.Tables(0).Rows(i)("UNIT_PACKING").ToString.Replace("'", " ")
                        Dim Dprice As String = ds2.Tables(0).Rows(i)("DRUGPRICE")
                        Dim DCost As String = ds2.Tables(0).Rows(i)("DRUGCOST")
                    Next
                End If
            End If
        End If

        ' Clears the selection and reloads the list. The saved name now has a code, so it no
        ' longer appears.
        txtDIDSTD.Text = ""
        Label2.Text = ""
        ListView2.Items.Clear()
        ShowData()
    End Sub

    ''' <summary>
    ''' Copies the standard code from the first column of the clicked result into the code box for
    ''' cmdSave.
    ''' </summary>
    Private Sub ListView2_Click(sender As System.Object, e As System.EventArgs) Handles ListView2.Click
        Dim intIndex As Integer

        For intIndex = 0 To ListView2.SelectedItems.Count - 1
            With ListView2.SelectedItems(intIndex)
                txtDIDSTD.Text = .SubItems(0).Text
            End With
        Next intIndex
    End Sub

    ''' <summary>
    ''' Hides rather than deletes rows. STATUS_AF '8' excludes them from ShowData, and the user and
    ''' the converted date are recorded on each row.
    ''' </summary>
    Private Sub cmdDelDrug_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelDrug.Click
        Dim nDATE As String

        If Label2.Text <> "" Then
            If MessageBox.Show("ยืนยันการลบข้อมูล? กด Yes หากต้องการลบ กด No หากไม่ต้องการลบ ", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Exit Sub
            End If

            nDATE = (ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10) ' แปลง พ.ศ. ->> ค.ศ.

            ' Both updates use m_drug_opd whichever option is selected. The first update marks
            ' rows with neither a name nor a code, and the second marks the selected name's rows
            ' that still have no code.
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8', D_UPDATE = '" & nDATE & "',USER_REC = '" & vUSERID & "' ", "IFNULL(DNAME,'') = '' AND IFNULL(DIDSTD,'') = '' ")
            Call ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_drug_opd", " STATUS_AF = '8', D_UPDATE = '" & nDATE & "',USER_REC = '" & vUSERID & "' ", "DNAME = '" & SqlText(Label2.Text) & "' AND IFNULL(DIDSTD,'') = '' ")
        End If

        ' Reloads the list even when no name was selected.
        ShowData()
    End Sub
End Class
