' Adds the lab tests listed in vDTX1 to the current visit when the DTX button is clicked. The
' codes are comma-separated and are read from the l_labprice price table. When tmpUpdate is False,
' each test becomes a new row in ListView9 and the price total is recalculated, with nothing
' written to the database. When tmpUpdate is True, the tests and any profile member tests go
' straight into m_lab under new LAB_ORDER numbers. ListView9 is then rebuilt from m_lab through
' DisplayDataView9. The EscapeSqlValue helper prepares every value that is concatenated into the
' SQL text.
Imports System.Data

Imports System.Xml.XPath

Imports System.Data.OleDb
Imports System.Data.SqlClient


Partial Public Class frmService
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the text placed between single quotes in the hand-built SQL strings. Backslashes are
    ''' doubled first and single quotes second, so O'Neil becomes O''Neil. Nothing and DBNull both
    ''' give an empty string.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Return value.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

#Region "Diagnosis DTX Illness"

#Region "กดปุ่ม DTX Diagnosis เพื่อเลือกเพิ่มการวินิจฉัยของคนไข้เป็น DTX"

    ''' <summary>
    ''' Copies vDTX1 into gICD2 and splits it on commas. tmpUpdate chooses the path: False stages
    ''' rows in the grid only, and True inserts rows into m_lab at once.
    ''' </summary>
    Private Sub cmdDtx_Click(sender As System.Object, e As System.EventArgs) Handles cmdDtx.Click
        gICD2 = vDTX1
        If tmpUpdate = False Then
            If Not gICD2 = "" Then
                Dim Slabcode() As String = gICD2.Split(",")
                For Each labcode As String In Slabcode
                    ' Only price rows with STATUS '1' are looked up. If no row matches, the form
                    ' controls keep their earlier values, and the grid row below is still added
                    ' from them.
                    Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & EscapeSqlValue(labcode) & "' AND STATUS = '1' ")
                    If dt.Tables(0).Rows.Count > 0 Then
                        ' The description shows the CSMBS value in parentheses only when that
                        ' value is neither DBNull nor empty. Otherwise it shows LAB_DESC alone.
                        If IsDBNull(dt.Tables(0).Rows(0).Item("LAB_DESC")) = False Then
                            If IsDBNull(dt.Tables(0).Rows(0).Item("CSMBS")) = False Then
                                If dt.Tables(0).Rows(0).Item("CSMBS") <> "" Then
                                    txtLAB.Text = dt.Tables(0).Rows(0).Item("LAB_DESC") & " (" & dt.Tables(0).Rows(0).Item("CSMBS") & ")"
                                Else
                                    txtLAB.Text = dt.Tables(0).Rows(0).Item("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = dt.Tables(0).Rows(0).Item("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If
                        lblLabPrice.Text = dt.Tables(0).Rows(0).Item("LABPRICE").ToString
                        lblLABUNIT.Text = dt.Tables(0).Rows(0).Item("UNIT").ToString
                        tmpLABCOST = dt.Tables(0).Rows(0).Item("LABCOST").ToString
                        tmpResultType = dt.Tables(0).Rows(0).Item("RESULT_TYPE").ToString
                        tmpLABFU = dt.Tables(0).Rows(0).Item("LABFU_CODE").ToString
                        tmpLAB_TYPE = dt.Tables(0).Rows(0).Item("LABTYPE").ToString
                        ' Profile tests have LABTYPE "2". For these, the code is kept as the row's
                        ' profile column, and every other type leaves that column blank.
                        If tmpLAB_TYPE = "2" Then
                            tmpPROFILE = labcode
                        Else
                            tmpPROFILE = ""
                        End If
                        ' RESULT_TYPE "1" fills the result combo through LabResult() and shows it.
                        ' "2" clears the free-text result. Any other value hides the combo.
                        If tmpResultType = "1" Then
                            cboLabResult.Visible = True
                            LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then
                                txtLABRESULT.Text = ""
                            End If
                        End If
                    End If

                    Dim Item As New ListViewItem
                    ' This must be False so the per-cell BackColor settings below take effect,
                    ' instead of the item's own style applying to every cell.
                    Item.UseItemStyleForSubItems = False
                    Item.Text = labcode
                    Item.SubItems.Add(txtLAB.Text)
                    Item.SubItems.Add(lblLabPrice.Text)
                    Item.SubItems.Add("0.00")
                    Item.SubItems.Add(tmpLABCOST.ToString("0.00"))
                    ' Result type "0" puts the text box value into both the result code column and
                    ' the result name column. Other types put the selected combo value in the
                    ' first and its looked-up name in the second. If nothing is selected, both are
                    ' blank.
                    If tmpResultType = "0" Then
                        Item.SubItems.Add(txtLABRESULT.Text)
                        Item.SubItems.Add(txtLABRESULT.Text)
                    Else
                        If cboLabResult.SelectedValue <> "" Then
                            Item.SubItems.Add(cboLabResult.SelectedValue.ToString)
                            Item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(labcode, cboLabResult.SelectedValue.ToString))
                        Else
                            Item.SubItems.Add("")
                            Item.SubItems.Add("")
                        End If
                    End If
                    Item.SubItems.Add(lblLABUNIT.Text)
                    ' Charge item "07" and the "0.00" pay price above match the CHARGEITEM and
                    ' PAYPRICE values written to m_lab in the update path.
                    Item.SubItems.Add("07")
                    Item.SubItems.Add("")

                    ' The count is read before the Add, so it equals the new item's index. With 3
                    ' rows already present, the new row stores "3".
                    Item.SubItems.Add(CStr(ListView9.Items.Count))
                    Item.SubItems.Add(tmpLAB_TYPE)
                    Item.SubItems.Add(tmpPROFILE)
                    Item.SubItems.Add(tmpLABFU)

                    ListView9.Items.Add(Item)

                    Dim IALongBlood As Integer = 0

                    ' The loop runs once per row, but each pass only restyles the new item. Rows
                    ' at even index (0, 2, 4…) get Honeydew on all 14 cells, which produces the
                    ' alternate-row shading.
                    For IALongBlood = 0 To ListView9.Items.Count - 1
                        If Item.Index Mod 2 = 0 Then
                            Item.BackColor = Color.Honeydew
                            Item.SubItems(0).BackColor = Color.Honeydew
                            Item.SubItems(1).BackColor = Color.Honeydew
                            Item.SubItems(2).BackColor = Color.Honeydew
                            Item.SubItems(3).BackColor = Color.Honeydew
                            Item.SubItems(4).BackColor = Color.Honeydew
                            Item.SubItems(5).BackColor = Color.Honeydew
                            Item.SubItems(6).BackColor = Color.Honeydew
                            Item.SubItems(7).BackColor = Color.Honeydew
                            Item.SubItems(8).BackColor = Color.Honeydew
                            Item.SubItems(9).BackColor = Color.Honeydew
                            Item.SubItems(10).BackColor = Color.Honeydew
                            Item.SubItems(11).BackColor = Color.Honeydew
                            Item.SubItems(12).BackColor = Color.Honeydew
                            Item.SubItems(13).BackColor = Color.Honeydew
                        End If
                    Next

                    Dim SumLabPrice As Double = 0
                    Dim ijSumLabPrice As Integer
                    ' The total is rebuilt from column 2 of every row. Each cell must convert with
                    ' CDbl; prices of 50 and 120.5 give "170.50".
                    For ijSumLabPrice = 0 To ListView9.Items.Count - 1
                        SumLabPrice = SumLabPrice + CDbl(ListView9.Items.Item(ijSumLabPrice).SubItems.Item(2).Text)
                    Next
                    txtSumLabPrice.Text = CStr(SumLabPrice.ToString("#,##0.00"))

                    ' Resets the entry controls so the next code starts from defaults and focus
                    ' returns to the code box.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()
                Next
            End If
        Else
            If Not gICD2 = "" Then
                Dim nLabCode() As String = gICD2.Split(",")
                For Each dLabCode As String In nLabCode
                    Dim CHECK_SEQ_LAB As String = ""
                    Dim dDATE As String = ""
                    Dim dLABS As DataSet
                    ' The year is the first four characters of MySQL_Sysdate less 543, followed by
                    ' the next ten characters. This value is stored as D_UPDATE.
                    dDATE = CStr(CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
                    ' Finds the highest LAB_ORDER whose first four characters equal the first four
                    ' of sDATE_SERV. The new order is one more; 1234000041 gives 1234000042. If
                    ' none exists, the numbering starts at that prefix followed by "000001".
                    dLABS = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & EscapeSqlValue(sDATE_SERV.Substring(0, 4)) & "' " & _
                                                     " ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If dLABS.Tables(0).Rows.Count > 0 Then
                        CHECK_SEQ_LAB = CInt(dLABS.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                    Else
                        CHECK_SEQ_LAB = sDATE_SERV.Substring(0, 4) & "000001"
                    End If
                    Dim sLABCOST As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & EscapeSqlValue(dLabCode) & "'")

                    ' The parent row takes LAB_TYPE, PRICE and COST from the first l_labprice row.
                    ' It gets an empty result, pay price 0.00, charge item 07 and STATUS_AF 2.
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                                    "'" & EscapeSqlValue(vHcode) & "','" & EscapeSqlValue(txtPID.Text) & "','" & EscapeSqlValue(sSEQ) & "','" & EscapeSqlValue(sDATE_SERV) & "','" & EscapeSqlValue(sLABCOST.Tables(0).Rows(0).Item("LABTYPE")) & "','','" & EscapeSqlValue(dDATE) & "','" & EscapeSqlValue(vUSERID) & "','" & EscapeSqlValue(dLabCode) & "','" & EscapeSqlValue(sLABCOST.Tables(0).Rows(0).Item("LABPRICE")) & "','" & _
                                                    EscapeSqlValue(sLABCOST.Tables(0).Rows(0).Item("LABCOST")) & "','0.00','07','2','" & EscapeSqlValue(CHECK_SEQ_LAB) & "','','" & EscapeSqlValue(txtProviderLab.Text) & "'") 'INSERT DATA M_LAB TABLE
                    If sLABCOST.Tables(0).Rows(0).Item("LABTYPE") = "2" Then
                        Dim csl As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & EscapeSqlValue(dLabCode) & "'")

                        ' For a profile, each member code listed in l_lab_profile under this
                        ' profile gets its own m_lab row.
                        Dim lp As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & EscapeSqlValue(dLabCode) & "' ")
                        If lp.Tables(0).Rows.Count > 0 Then
                            For iLabProfile = 0 To lp.Tables(0).Rows.Count - 1
                                Dim CHECK_SEQ_LAB_PF As String = ""
                                Dim dLAB As DataSet
                                ' The highest order is read again for every member, so the row
                                ' just inserted is included. The parent and its members therefore
                                ' get consecutive LAB_ORDER values.
                                dLAB = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & EscapeSqlValue(sDATE_SERV.Substring(0, 4)) & "' " & _
                                                                             " ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If dLAB.Tables(0).Rows.Count > 0 Then
                                    CHECK_SEQ_LAB_PF = CInt(dLAB.Tables(0).Rows(0).Item("LAB_ORDER") + 1)
                                Else
                                    CHECK_SEQ_LAB_PF = sDATE_SERV.Substring(0, 4) & "000001"
                                End If

                                ' Member rows use LAB_TYPE '0', zero price, zero cost and zero
                                ' pay, and record the parent code in LAB_PROFILE.
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                                                "'" & EscapeSqlValue(vHcode) & "','" & EscapeSqlValue(txtPID.Text) & "','" & EscapeSqlValue(sSEQ) & "','" & EscapeSqlValue(sDATE_SERV) & "','0','','" & EscapeSqlValue(dDATE) & "','" & EscapeSqlValue(vUSERID) & "','" & EscapeSqlValue(lp.Tables(0).Rows(iLabProfile).Item("LAB_CODE")) & "','0.00','0.00','0.00','07','2','" & EscapeSqlValue(CHECK_SEQ_LAB_PF) & "','" & EscapeSqlValue(dLabCode) & "','" & EscapeSqlValue(txtProviderLab.Text) & "'") 'INSERT DATA M_LAB TABLE

                            Next
                        End If
                    End If
                Next
                ' The warning is shown once after all codes are inserted. It tells the user that
                ' the charges have changed and the service must be summarised and saved again.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            ' Reloads this visit's lab rows in insertion order. Cancelled rows (STATUS_AF '8') are
            ' left out, and the LAB_TYPE filter keeps only types 1 and 2, so profile members (type
            ' 0) are not listed.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_lab ", " WHERE SEQ = '" & EscapeSqlValue(sSEQ) & "' AND PID = '" & EscapeSqlValue(txtPID.Text) & "' AND STATUS_AF <> '8' AND LAB_TYPE IN('1','2') ORDER BY ROWID")

            If ds.Tables(0).Rows.Count > 0 Then
                ' The label button is enabled only when at least one lab row exists. An empty
                ' result clears the grid instead.
                Call DisplayDataView9(ds)
                cmdLableLab.Enabled = True
            Else
                ListView9.Items.Clear()
                cmdLableLab.Enabled = False
            End If
        End If
        ' Clears gICD2 after either path has used the codes.
        gICD2 = ""

    End Sub

#End Region

#End Region

End Class
