' Takes a comma-separated list of lab codes and either shows them as rows in a pending lab grid
' with a running price total, or, when the form is in update mode, writes them straight into the
' m_lab table. Each code is looked up in l_labprice. In display mode the lookup fills the lab
' entry controls, and a grid row is then built from those controls. In update mode each code gets
' a new sequential LAB_ORDER before insert. Profile codes (LABTYPE "2") are marked as profiles in
' the grid; in update mode they also insert each member lab from l_lab_profile. The shared list
' gICD2 is cleared at the end in both modes.
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads its input from vDTX1 through gICD2, and tmpUpdate selects the mode; nothing happens
    ''' for an empty list.
    ''' </summary>
    Private Sub cmdDtx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDtx.Click
        gICD2 = vDTX1
        Dim sicd As String()
        Dim i As String
        If Not tmpUpdate Then
            '----------------------------------------------------------------------------------------------------------------------
            If gICD2 <> "" Then
                ' Codes are split on commas only, so "A01,B02" gives "A01" and "B02", and any
                ' spaces stay part of the code.
                sicd = gICD2.Split(",") 'แยกค่า
                For Each i In sicd
                    ' Only active price rows (STATUS = '1') are used here; the update branch below
                    ' does not filter on STATUS.
                    Dim ds As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice", " WHERE LAB_CODE = '" & EscapeSqlLiteral(i) & "' AND STATUS = '1' ")
                    If ds.Tables(0).Rows.Count > 0 Then
                        If Not IsDBNull(ds.Tables(0).Rows(0)("LAB_DESC")) Then
                            '-- start string ข้อสุดท้ายคือ ) ถ้าว่าง เอาออก
                            If Not IsDBNull(ds.Tables(0).Rows(0)("CSMBS")) Then
                                ' The CSMBS value is appended in brackets only when it is
                                ' non-empty, e.g. "CBC (12345)", so no empty "()" is shown.
                                If ds.Tables(0).Rows(0)("CSMBS") <> "" Then
                                    txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC") & " (" & ds.Tables(0).Rows(0)("CSMBS") & ")"
                                Else
                                    txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC")
                                End If
                            Else
                                txtLAB.Text = ds.Tables(0).Rows(0)("LAB_DESC")
                            End If
                        Else
                            txtLAB.Text = ""
                        End If
                        ' Price, unit, cost, result type, LABFU and lab type are held in fields
                        ' and labels, and the grid row below is built from them.
                        lblLabPrice.Text = ds.Tables(0).Rows(0)("LABPRICE").ToString
                        lblLABUNIT.Text = ds.Tables(0).Rows(0)("UNIT").ToString 'แสดงหน่วย
                        tmpLABCOST = ds.Tables(0).Rows(0)("LABCOST").ToString
                        tmpResultType = ds.Tables(0).Rows(0)("RESULT_TYPE").ToString
                        tmpLABFU = ds.Tables(0).Rows(0)("LABFU_CODE").ToString
                        tmpLAB_TYPE = ds.Tables(0).Rows(0)("LABTYPE").ToString

                        ' A lab type of "2" is a profile, and its own code is kept in the profile
                        ' column so member rows can be tied to it.
                        If tmpLAB_TYPE = "2" Then '2010-08-06
                            tmpProfile = i
                        Else
                            tmpProfile = ""
                        End If

                        ' Result type "1" uses a pick list filled by LabResult(), and "2" clears
                        ' the free-text result. Any other type keeps the text box value.
                        If tmpResultType = "1" Then
                            cboLabResult.Visible = True
                            LabResult()
                        Else
                            cboLabResult.Visible = False
                            If tmpResultType = "2" Then
                                txtLABRESULT.Text = "" '-9
                            End If
                        End If
                    End If

                    ' If no price row was found, the row is still built from whatever the controls
                    ' hold at this point.
                    Dim objListItemD As New ListViewItem
                    objListItemD.UseItemStyleForSubItems = False
                    objListItemD.Text = i
                    'เพิ่มคอลัมน์ 1-6
                    objListItemD.SubItems.Add(txtLAB.Text)
                    objListItemD.SubItems.Add(lblLabPrice.Text)
                    ' The grid has 14 columns in this order: code, description, price, "0.00",
                    ' cost, result, result name, unit, "07", blank, order position, lab type,
                    ' profile code and LABFU code.
                    objListItemD.SubItems.Add("0.00")

                    '-----------------------------------------------
                    objListItemD.SubItems.Add(tmpLABCOST.ToString("0.00")) 'สะสมสถิติ cost
                    '-----------------------------------------------

                    If tmpResultType = "0" Then
                        objListItemD.SubItems.Add(txtLABRESULT.Text)
                        objListItemD.SubItems.Add(txtLABRESULT.Text)
                    Else
                        ' For pick-list results the stored value and its looked-up name go in
                        ' columns 5 and 6; with no selection both are left blank.
                        If cboLabResult.SelectedValue <> "" Then
                            objListItemD.SubItems.Add(cboLabResult.SelectedValue.ToString)
                            objListItemD.SubItems.Add(Lc_Business.SELECT_NAME_LABRESULT(i, cboLabResult.SelectedValue.ToString))
                        Else
                            objListItemD.SubItems.Add("")
                            objListItemD.SubItems.Add("") '-3
                        End If
                    End If


                    objListItemD.SubItems.Add(lblLABUNIT.Text) 'เพิ่ม Unit ค่าแล็ป 2010-08-06
                    objListItemD.SubItems.Add("07") 'สถานะ

                    objListItemD.SubItems.Add("") 'สถานะ -1
                    ' The order id is the item count before the add, so the first row gets 0, the
                    ' second 1, and so on.
                    objListItemD.SubItems.Add(ListView9.Items.Count) 'รหัส order_id -2
                    objListItemD.SubItems.Add(tmpLAB_TYPE)
                    objListItemD.SubItems.Add(tmpProfile) '2=LAB_CODE
                    objListItemD.SubItems.Add(tmpLABFU)
                    ListView9.Items.Add(objListItemD)

                    Dim lItem2 As Integer
                    ' Only the newly added row is shaded, and only when its index is even, which
                    ' gives the grid alternating Honeydew bands.
                    For lItem2 = 0 To ListView9.Items.Count - 1
                        If objListItemD.Index Mod 2 = 0 Then
                            objListItemD.BackColor = Color.Honeydew
                            objListItemD.SubItems(0).BackColor = Color.Honeydew : objListItemD.SubItems(1).BackColor = Color.Honeydew : objListItemD.SubItems(2).BackColor = Color.Honeydew
                            objListItemD.SubItems(3).BackColor = Color.Honeydew : objListItemD.SubItems(4).BackColor = Color.Honeydew : objListItemD.SubItems(5).BackColor = Color.Honeydew
                            objListItemD.SubItems(6).BackColor = Color.Honeydew : objListItemD.SubItems(7).BackColor = Color.Honeydew : objListItemD.SubItems(8).BackColor = Color.Honeydew
                            objListItemD.SubItems(9).BackColor = Color.Honeydew : objListItemD.SubItems(10).BackColor = Color.Honeydew : objListItemD.SubItems(11).BackColor = Color.Honeydew
                            objListItemD.SubItems(12).BackColor = Color.Honeydew : objListItemD.SubItems(13).BackColor = Color.Honeydew

                        End If
                    Next

                    'เพิ่ม Sum Price-----------------------
                    Dim price As Double = 0
                    Dim n As Integer
                    ' The total is summed again over every row's price column, not added to, so it
                    ' always matches the grid's contents.
                    For n = 0 To ListView9.Items.Count - 1
                        price += CDbl(ListView9.Items(n).SubItems(2).Text)
                    Next

                    ' Format "#,##0.00" turns 150 plus 1200.5 into "1,350.50".
                    txtSumLabPrice.Text = price.ToString("#,##0.00")
                    '-----------------------------------
                    txtLABCODE.Text = ""
                    ' The entry controls are reset after each code so the next code starts from
                    ' blank values.
                    txtLAB.Text = "" '-9
                    lblLabPrice.Text = "0.00"
                    txtLABRESULT.Text = "0.00"


                    txtLABCODE.Select()

                Next

            End If
        Else
            '----------------------------------------------------------------------------------------------------------------------
            If gICD2 <> "" Then
                Dim b As String()
                b = gICD2.Split(",")
                Dim v As String
                For Each v In b
                    Dim dsL As DataSet
                    ' Subtracts 543 from the four-digit year at the start of the server timestamp
                    ' and keeps the next ten characters, so a prefix of 2567 becomes 2024.
                    Dim sDate_update As String = CDbl(Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543 & (Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
                    Dim tmp_LAB_ORDER As String = ""
                    ' The next order number is the highest LAB_ORDER whose first four characters
                    ' match the service year, plus one. With none, it starts at the year followed
                    ' by 000001, e.g. 2024000001.
                    dsL = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                    If dsL.Tables(0).Rows.Count > 0 Then
                        ' The string is converted to a number, incremented and converted back, so
                        ' 2024000005 becomes 2024000006.
                        tmp_LAB_ORDER = CInt(dsL.Tables(0).Rows(0)("LAB_ORDER") + 1)
                    Else
                        'รหัส ครั้งเเรกของปี
                        tmp_LAB_ORDER = sDATE_SERV.Substring(0, 4) & "000001"
                    End If


                    ' This lookup has no STATUS filter and reads row 0 without checking the row
                    ' count.
                    Dim ds1 As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & EscapeSqlLiteral(v) & "'")
                    ' สำหรับค่าแลป
                    Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                 "'" & vHcode & "','" & EscapeSqlLiteral(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','" & EscapeSqlLiteral(ds1.Tables(0).Rows(0)("LABTYPE").ToString) & "','','" & sDATE_update & "','" & vUSERID & "','" & EscapeSqlLiteral(v) _
                                 & "','" & ds1.Tables(0).Rows(0)("LABPRICE") & "','" & ds1.Tables(0).Rows(0)("LABCOST") & "','0.00','07','2','" & tmp_LAB_ORDER & "','','" & vPROVIDER_ID & "'")
                    ' Profile codes also insert one zero-priced m_lab row per member lab, with
                    ' LAB_PROFILE set to the profile code.
                    If ds1.Tables(0).Rows(0)("LABTYPE") = "2" Then '2010-08-06
                        Dim df1 As DataSet = Lc_Business.SELECT_TABLE("*", "l_labprice ", " WHERE LAB_CODE = '" & EscapeSqlLiteral(v) & "'")
                        Dim df As DataSet = Lc_Business.SELECT_TABLE(" LAB_CODE ", " l_lab_profile ", " WHERE PROFILE = '" & EscapeSqlLiteral(v) & "' ")
                        If df.Tables(0).Rows.Count > 0 Then
                            For m = 0 To df.Tables(0).Rows.Count - 1
                                '--- สำหรับ profile
                                Dim LAB_ORDER As String = ""
                                ' The maximum is read again before each member insert because the
                                ' previous insert has just taken the last number, so members get
                                ' consecutive order numbers.
                                Dim ds As DataSet = Lc_Business.SELECT_TABLE(" LAB_ORDER ", " m_lab ", " WHERE SUBSTR(LAB_ORDER,1,4) = '" & sDATE_SERV.Substring(0, 4) & "'  ORDER BY LAB_ORDER DESC LIMIT 1 ")
                                If ds.Tables(0).Rows.Count > 0 Then
                                    LAB_ORDER = CInt(ds.Tables(0).Rows(0)("LAB_ORDER") + 1)
                                Else
                                    'รหัส ครั้งเเรกของปี
                                    LAB_ORDER = sDATE_SERV.Substring(0, 4) & "000001"
                                End If
                                '-----
                                Lc_BusinessEntity.Insertm_table("m_lab (HOSPCODE,PID,SEQ,DATE_SERV,LAB_TYPE,LABRESULT,D_UPDATE,USER_REC,LAB_CODE,PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,LAB_ORDER,LAB_PROFILE,PROVIDER)", _
                                            "'" & vHcode & "','" & EscapeSqlLiteral(txtPID.Text) & "','" & sSEQ & "','" & sDATE_SERV & "','0','','" & sDATE_update & "','" & vUSERID & "','" & EscapeSqlLiteral(df.Tables(0).Rows(m)("LAB_CODE").ToString) _
                                            & "','0.00','0.00','0.00','07','2','" & LAB_ORDER & "','" & EscapeSqlLiteral(v) & "','" & vPROVIDER_ID & "'")
                            Next
                        End If
                    End If
                Next
                ' The warning tells the user that adding these labs changes the service charges
                ' and that the service must be summarised and saved again.
                MessageBox.Show("การเพิ่มรายการตรวจนี้จะทำให้รายการค่าใช้จ่ายเปลี่ยนแปลง อย่าลืมสรุปและบันทึกบริการนี้อีกครั้ง!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        ' Clearing gICD2 stops a later click from adding the same codes again.
        gICD2 = ""

    End Sub

    ''' <summary>
    ''' Quotes and escapes a value for use inside a single-quoted MySQL literal. Nothing becomes an
    ''' empty string, so the query still forms '' rather than failing.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySql.Data.MySqlClient.MySqlHelper.EscapeString(value)
    End Function


End Class
