' Adds one or more lab codes from a comma-separated list to the current service visit, and opens
' the lab-result form. The list is copied from vDTX2 into gICD2 and always cleared at the end of
' the add handler. When tmpUpdate is False, each code's price row is looked up and staged as a row
' in ListView9, and the running total is refreshed. When tmpUpdate is True, rows go straight into
' m_lab with a new per-year LAB_ORDER number, and profile codes are expanded into their member
' tests.
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

#Region "add / update / cancel"

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        gICD2 = vDTX2
        ' False only stages rows in the list view; True writes them to m_lab at once, with no
        ' list-view row added.
        If tmpUpdate = False Then
            If gICD2 <> "" Then
                Dim gicds() As String = gICD2.Split(","c)
                For Each gicd As String In gicds
                    ' Only price rows with STATUS '1' count. If no row matches, the list item
                    ' below is still built from whatever the label and text controls hold at that
                    ' point.
                    Dim rs2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" + MySqlHelper.EscapeString(gicd) + "' AND STATUS = '1' ")
                    If rs2.Tables(0).Rows.Count > 0 Then
                        ' The description gets the CSMBS value in parentheses only when that value
                        ' is neither null nor empty, e.g. "CBC" with "31001" gives "CBC (31001)".
                        If IsDBNull(rs2.Tables(0).Rows(0)("LAB_DESC")) = False Then
                            If IsDBNull(rs2.Tables(0).Rows(0)("CSMBS")) = False Then
                                If rs2.Tables(0).Rows(0)("CSMBS") <> "" Then
                                    txtLAB.Text = rs2.Tables(0).Rows(0)("LAB_DESC") & " (" & rs2.Tables(0).Rows(0)("CSMBS") & ")"
                                Else
                                    txtLAB.Text = rs2.Tables(0).Rows(0)("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = rs2.Tables(0).Rows(0)("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If

                        lblLabPrice.Text = rs2.Tables(0).Rows(0)("LABPRICE").ToString()
                        lblLABUNIT.Text = rs2.Tables(0).Rows(0)("UNIT").ToString()
                        tmpLABCOST = rs2.Tables(0).Rows(0)("LABCOST").ToString()
                        tmpResultType = rs2.Tables(0).Rows(0)("RESULT_TYPE").ToString()
                        tmpLABFU = rs2.Tables(0).Rows(0)("LABFU_CODE").ToString()
                        tmpLAB_TYPE = rs2.Tables(0).Rows(0)("LABTYPE").ToString()
                        ' LABTYPE "2" marks a profile, so the item records its own code as the
                        ' profile code.
                        If tmpLAB_TYPE = "2" Then
                            tmpProfile = gicd
                        Else
                            tmpProfile = ""
                        End If
                        ' Result type "1" shows the combo, which LabResult fills. Type "2" clears
                        ' the text result.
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
                    ' Subitem order: code, description, price, "0.00", cost, result value, result
                    ' display, unit, "07", blank, position, lab type, profile, LABFU code. That
                    ' makes 14 columns, indexed 0 to 13, which the colouring below relies on.
                    Dim lvw As New ListViewItem()
                    ' Needed so the per-subitem BackColor settings below take effect.
                    lvw.UseItemStyleForSubItems = False
                    lvw.Text = gicd
                    lvw.SubItems.Add(txtLAB.Text)
                    lvw.SubItems.Add(lblLabPrice.Text)
                    lvw.SubItems.Add("0.00")
                    lvw.SubItems.Add(tmpLABCOST.ToString("0.00"))
                    ' Type "0" puts the typed result in both result columns. Otherwise the combo
                    ' value and its name from SELECT_NAME_LABRESULT are used, or two blanks if
                    ' nothing is selected.
                    If tmpResultType = "0" Then
                        lvw.SubItems.Add(txtLABRESULT.Text)
                        lvw.SubItems.Add(txtLABRESULT.Text)
                    Else
                        If cboLabResult.SelectedValue <> "" Then
                            lvw.SubItems.Add(cboLabResult.SelectedValue.ToString())
                            lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABRESULT(gicd, cboLabResult.SelectedValue.ToString()))
                        Else
                            lvw.SubItems.Add("")
                            lvw.SubItems.Add("")
                        End If
                    End If
                    lvw.SubItems.Add(lblLABUNIT.Text)
                    lvw.SubItems.Add("07")
                    lvw.SubItems.Add("")
                    ' Counted before the Add, so this is the new item's zero-based index.
                    lvw.SubItems.Add(CStr(ListView9.Items.Count))
                    lvw.SubItems.Add(tmpLAB_TYPE)
                    lvw.SubItems.Add(tmpProfile)
                    lvw.SubItems.Add(tmpLABFU)
                    ListView9.Items.Add(lvw)

                    ' Only the newly added item is coloured, and only when its index is even,
                    ' which gives alternating row shading.
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        If (lvw.Index Mod 2 = 0) Then
                            lvw.BackColor = Color.Honeydew
                            lvw.SubItems(0).BackColor = Color.Honeydew
                            lvw.SubItems(1).BackColor = Color.Honeydew
                            lvw.SubItems(2).BackColor = Color.Honeydew
                            lvw.SubItems(3).BackColor = Color.Honeydew
                            lvw.SubItems(4).BackColor = Color.Honeydew
                            lvw.SubItems(5).BackColor = Color.Honeydew
                            lvw.SubItems(6).BackColor = Color.Honeydew
                            lvw.SubItems(7).BackColor = Color.Honeydew
                            lvw.SubItems(8).BackColor = Color.Honeydew
                            lvw.SubItems(9).BackColor = Color.Honeydew
                            lvw.SubItems(10).BackColor = Color.Honeydew
                            lvw.SubItems(11).BackColor = Color.Honeydew
                            lvw.SubItems(12).BackColor = Color.Honeydew
                            lvw.SubItems(13).BackColor = Color.Honeydew
                        End If
                    Next

                    ' The total is recomputed over every row from column 2, so each price cell
                    ' must be numeric text, e.g. 150 + 80.5 shows "230.50".
                    Dim xsum As Double = 0
                    For i As Integer = 0 To ListView9.Items.Count - 1
                        xsum = xsum + CDbl(ListView9.Items(i).SubItems(2).Text)
                    Next
                    txtSumLabPrice.Text = xsum.ToString("#,##0.00")

                    ' Resets the input controls for the next code.
                    txtLABCODE.Text = ""
                    txtLAB.Text = ""
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"
                    txtLABCODE.Select()
                Next
            End If
        Else
            'ส่งค่าอย่างเดียว
            If gICD2 <> "" Then
                Dim gicds() As String = gICD2.Split(","c)
                For Each gicd As String In gicds

                    Dim rsLabOrder As DataSet
                    ' Takes the first four characters of the database time, subtracts 543 and
                    ' appends the next ten characters, e.g. a year of 2567 becomes 2024.
                    Dim vDate As String = CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(0, 4)) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString().Substring(4, 10)
                    Dim stumLabOrder As String = ""
                    ' The next order number is the highest LAB_ORDER starting with the visit's
                    ' four-character year prefix, plus one, e.g. 2024000041 gives 2024000042. With
                    ' no rows it starts at prefix & "000001".
                    rsLabOrder = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" + sDATE_SERV.Substring(0, 4) + "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If rsLabOrder.Tables(0).Rows.Count > 0 Then
                        stumLabOrder = CInt(rsLabOrder.Tables(0).Rows(0)("LAB_ORDER") + 1)
                    Else
                        stumLabOrder = sDATE_SERV.Substring(0, 4) & "000001"
                    End If

                    Dim rs_lab As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" + MySqlHelper.EscapeString(gicd) + "'")
                    ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" + vHcode + "','" + MySqlHelper.EscapeString(txtPID.Text) + "','" + sSEQ + "','" + sDATE_SERV + "','" & rs_lab.Tables(0).Rows(0)("LABTYPE") & "','','" & vDate & "','" & vUSERID & "','" & MySqlHelper.EscapeString(gicd) & "','" & rs_lab.Tables(0).Rows(0)("LABPRICE") & "','" & rs_lab.Tables(0).Rows(0)("LABCOST") & "','0.00','07','2','" & stumLabOrder & "','','" & vPROVIDER_ID & "'")

                    ' For a profile, each member test from l_lab_profile gets its own m_lab row
                    ' with zero price and cost, and LAB_PROFILE set to the profile code.
                    If rs_lab.Tables(0).Rows(0)("LABTYPE") = "2" Then
                        Dim rs_lab2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" + MySqlHelper.EscapeString(gicd) + "'")
                        Dim rs_lab_profile As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" + MySqlHelper.EscapeString(gicd) + "' ")
                        If rs_lab_profile.Tables(0).Rows.Count > 0 Then
                            For i As Integer = 0 To rs_lab_profile.Tables(0).Rows.Count - 1
                                Dim stumLabOrder2 As String = ""
                                ' The number is re-read before each insert, so member rows get
                                ' consecutive numbers after the profile's own row.
                                Dim rsLabOrder2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" + sDATE_SERV.Substring(0, 4) + "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If rsLabOrder2.Tables(0).Rows.Count > 0 Then
                                    stumLabOrder2 = CInt(rsLabOrder2.Tables(0).Rows(0)("LAB_ORDER") + 1)
                                Else
                                    stumLabOrder2 = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", "'" + vHcode + "','" + MySqlHelper.EscapeString(txtPID.Text) + "','" + sSEQ + "','" + sDATE_SERV + "','0','','" + vDate + "','" + vUSERID + "','" & MySqlHelper.EscapeString(rs_lab_profile.Tables(0).Rows(i)("LAB_CODE").ToString()) & "','0.00','0.00','0.00','07','2','" & stumLabOrder2 & "','" & MySqlHelper.EscapeString(gicd) & "','" & vPROVIDER_ID & "'")
                            Next
                        End If
                    End If

                Next
                ' Shown once, after all codes have been inserted.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End If
        ' Cleared so that a later click does not re-add the same codes.
        gICD2 = ""
    End Sub

#End Region

#Region "LabResult"

    Private Sub cmdLabResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabResult.Click
        ' The result form opens only in update mode.
        If tmpUpdate = False Then
            Exit Sub
        End If
        Dim fs As New frmLabResult
        fs.ShowDialog()
    End Sub

#End Region

End Class
