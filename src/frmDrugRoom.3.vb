' Fills a drug list view from a dataset, computing per-row cost and price totals, and sums the
' price totals into a grand-total box. It also saves a dispensing record for the visit held in
' tmpSEQ and resets the patient and drug-entry fields. On save, the SEQ is escaped and written to
' n_drug_room, m_service.ACTUALPAY is updated from TextBox1, and DrugRemark runs. The screen is
' then cleared and refilled through ShowData, tmpSEQ is emptied, DrugRemark runs again, and
' SelectNextSEQ is called.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Web
Imports Microsoft.Reporting.WinForms
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the grand total that DisplayDataView4 writes from list column 13, formatted
    ''' "#,##0.00"; ClearData resets it to "0.00".
    ''' </summary>
    Friend WithEvents txtSunDrugPrice As System.Windows.Forms.TextBox
    Friend WithEvents cboDrugDose As System.Windows.Forms.ComboBox
    Friend WithEvents txtDrugPAY As System.Windows.Forms.TextBox
    Friend WithEvents lblDrugPrice As System.Windows.Forms.Label
    Friend WithEvents txtDrugAMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents txtDNAME As System.Windows.Forms.TextBox
    Friend WithEvents lblLot_NO As System.Windows.Forms.Label
    Friend WithEvents lblWithdraw_No As System.Windows.Forms.Label

    ''' <summary>
    ''' Builds one row per record in the dataset's first table. Column order matters: 0 DIDSTD, 4
    ''' PAYPRICE, 5 DRUGCOST×AMOUNT, 9 UNIT code, 10 DRUGPRICE, 11 DRUGCOST, 12 LOT_NO, 13
    ''' DRUGPRICE×AMOUNT, 14 DRUG_DOSE, 16 WITHDRAW_NO, 17 ROWID and 18 DATE_SERV. The other columns
    ''' hold names and codes. Other code reading SubItems by index depends on this order.
    ''' </summary>
    Private Sub DisplayDataView4(ByVal ds As DataSet)
        Dim s() As String = Nothing

        Dim dr As DataRow
        Dim i As Integer

        Dim itmX As ListViewItem
        Cursor.Current = Cursors.WaitCursor
        '----------------------------
        Try

            ListView2.Items.Clear()     'clear listview items
            'ปิดการแสดงผลระหว่างเพิ่มรายการ
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                Dim tmpListStr As String = ""

                If Not IsDBNull(dr.Item("DIDSTD")) Then
                    itmX = ListView2.Items.Add(dr.Item("DIDSTD"))
                Else
                    itmX = ListView2.Items.Add("-")
                End If


                If Not IsDBNull(dr.Item("DNAME")) Then
                    itmX.SubItems.Add(dr.Item("DNAME"))
                Else
                    itmX.SubItems.Add("")
                End If

                If Not IsDBNull(dr.Item("AMOUNT")) Then
                    itmX.SubItems.Add(dr.Item("AMOUNT"))
                Else
                    itmX.SubItems.Add("0")
                End If

                If Not IsDBNull(dr.Item("UNIT")) Then
                    ' Column 3 shows the unit name from Lc_Business.SELECT_NAME_UNIT; the raw UNIT
                    ' code is added again later as column 9.
                    itmX.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(dr.Item("UNIT")))
                Else
                    itmX.SubItems.Add("0")
                End If


                If Not IsDBNull(dr.Item("PAYPRICE")) Then
                    ' A blank PAYPRICE string is shown as "0.00", the same as DBNull, so every row
                    ' gets a numeric-looking value here.
                    If dr.Item("PAYPRICE") <> "" Then
                        itmX.SubItems.Add(dr.Item("PAYPRICE"))
                    Else
                        itmX.SubItems.Add("0.00")
                    End If

                Else
                    itmX.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr.Item("DRUGCOST")) Then
                    If dr.Item("DRUGCOST") <> "" Then
                        ' Line cost is unit cost times quantity; for example, DRUGCOST "3.5" and
                        ' AMOUNT 4 give "14.00".
                        itmX.SubItems.Add(CDbl(dr.Item("DRUGCOST") * dr.Item("AMOUNT")).ToString("#,##0.00"))
                    Else
                        itmX.SubItems.Add("0.00")
                    End If

                Else
                    itmX.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr.Item("PROVIDER")) Then
                    itmX.SubItems.Add(dr.Item("PROVIDER"))
                    itmX.SubItems.Add(Lc_Business.SELECT_NAME_PROVIDER(dr.Item("PROVIDER")))
                Else
                    itmX.SubItems.Add("")
                    itmX.SubItems.Add("")
                End If
                '//CHARGEITEM
                If Not IsDBNull(dr.Item("CHARGEITEM")) Then
                    itmX.SubItems.Add(dr.Item("CHARGEITEM"))
                Else
                    ' A missing CHARGEITEM defaults to "04" rather than an empty string.
                    itmX.SubItems.Add("04")
                End If
                'UINT
                If Not IsDBNull(dr.Item("UNIT")) Then
                    itmX.SubItems.Add(dr.Item("UNIT"))
                Else
                    itmX.SubItems.Add("")
                End If

                'DRUGPRICE 
                If Not IsDBNull(dr.Item("DRUGPRICE")) Then
                    If dr.Item("DRUGPRICE") <> "" Then
                        itmX.SubItems.Add(dr.Item("DRUGPRICE"))
                    Else
                        itmX.SubItems.Add("0.00")
                    End If

                Else
                    itmX.SubItems.Add("0.00")
                End If
                '//DRUGCOST

                If Not IsDBNull(dr.Item("DRUGCOST")) Then
                    If dr.Item("DRUGCOST") <> "" Then
                        itmX.SubItems.Add(dr.Item("DRUGCOST"))
                    Else
                        itmX.SubItems.Add("0.00")
                    End If

                Else
                    itmX.SubItems.Add("0.00")
                End If

                If Not IsDBNull(dr.Item("LOT_NO")) Then
                    itmX.SubItems.Add(dr.Item("LOT_NO"))
                Else
                    itmX.SubItems.Add("")
                End If
                '//PAY1
                If Not IsDBNull(dr.Item("DRUGPRICE")) Then
                    If dr.Item("DRUGPRICE") <> "" Then
                        ' Column 13 is the price line total, DRUGPRICE "12.5" × AMOUNT 4 =
                        ' "50.00", and the grand total below sums only this column.
                        itmX.SubItems.Add(CDbl(dr.Item("DRUGPRICE") * dr.Item("AMOUNT")).ToString("#,##0.00"))
                    Else
                        itmX.SubItems.Add("0.00")
                    End If

                Else
                    itmX.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("DRUG_DOSE")) Then
                    itmX.SubItems.Add(dr.Item("DRUG_DOSE"))
                    itmX.SubItems.Add(Lc_Business.SELECT_NAME_DRUG_DOSE(dr.Item("DRUG_DOSE")))
                Else
                    itmX.SubItems.Add("")
                    itmX.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("WITHDRAW_NO")) Then
                    itmX.SubItems.Add(dr.Item("WITHDRAW_NO"))
                Else
                    itmX.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("ROWID")) Then
                    itmX.SubItems.Add(dr.Item("ROWID"))
                Else
                    itmX.SubItems.Add("")
                End If
                If Not IsDBNull(dr.Item("DATE_SERV")) Then
                    itmX.SubItems.Add(dr.Item("DATE_SERV"))
                Else
                    itmX.SubItems.Add("")
                End If
                ' Even-indexed rows get an Ivory background to stripe the list.
                If itmX.Index Mod 2 = 0 Then
                    itmX.BackColor = Color.Ivory
                End If

                If Not IsDBNull(dr.Item("LOT_NO")) Then
                    ' Only an empty-string LOT_NO turns the row Orange, overriding the stripe; a
                    ' DBNull lot leaves the row colour unchanged.
                    If dr.Item("LOT_NO") = "" Then
                        itmX.BackColor = Color.Orange
                    End If
                End If
            Next i
            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On any error the message is shown and the method returns before the total is
            ' recalculated, so txtSunDrugPrice keeps its previous value.
            Exit Sub
        End Try

        Dim x As Double = 0.00

        ' Adds up column 13 of every row; for example, rows of "50.00" and "20.00" give 70 and
        ' display "70.00". An empty list leaves the total at "0.00".
        For j As Integer = 0 To ListView2.Items.Count - 1
            x = x + ListView2.Items(j).SubItems.Item(13).Text
        Next

        txtSunDrugPrice.Text = x.ToString("#,##0.00")


        Cursor.Current = Cursors.Default

    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Doubles backslashes and single quotes so the SEQ can sit inside the quoted SQL literals
        ' below; for example, O'K becomes O''K.
        Dim sqlSEQ As String = Replace(Replace(tmpSEQ, "\", "\\"), "'", "''")
        Lc_BusinessEntity.Insertm_table("n_drug_room (SEQ)", "'" & sqlSEQ & "'")
        ' CDbl throws if TextBox1 does not hold a number; the amount is stored as text with two
        ' decimals, such as 150 becoming '150.00'.
        Lc_BusinessEntity.Updatem_table("m_service", " ACTUALPAY = '" & CDbl(TextBox1.Text).ToString("0.00") & "' ", " SEQ = '" & sqlSEQ & "'")
        ' This call runs while tmpSEQ still holds the saved visit; the second call after tmpSEQ is
        ' emptied sees no current visit.
        Call DrugRemark()
        MessageBox.Show("บันทึกการจ่ายยาเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ListView2.Items.Clear()
        ClearData()
        ShowData()
        ' tmpSEQ is cleared before SelectNextSEQ so that the next visit starts from an empty
        ' sequence.
        tmpSEQ = ""
        Call DrugRemark()
        SelectNextSEQ()
    End Sub
    ''' <summary>
    ''' Puts the patient header and money fields back to their defaults after a save.
    ''' </summary>
    Private Sub ClearData()

        txtPID.Text = ""
        txtHN.Text = ""
        txtCID.Text = ""
        txtName.Text = ""
        txtLName.Text = ""
        txtBIRTH.Text = ""
        txtAGE.Text = ""
        txtSex.Text = ""
        txtWEIGHT.Text = "0.00"
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtSunDrugPrice.Text = "0.00"
        TextBox1.Text = "0.00"
        txtDrugRemark.Text = "0.00"
        ' Image.FromFile throws if the man.png file is not in the PicPer folder.
        PictureBox1.Image = Image.FromFile(PicPer & "man.png")
        lblINTYPE_NEW.Text = ""
        lblMAIN.Text = ""

    End Sub

    ''' <summary>
    ''' Resets only the single-drug entry fields and leaves the patient fields and list untouched.
    ''' </summary>
    Private Sub ClearDataDrug()

        txtDNAME.Text = ""
        lblLot_NO.Text = ""
        lblWithdraw_No.Text = ""
        ' Setting DataSource to Nothing unbinds the dose combo, so its dose choices are cleared
        ' until it is bound again.
        cboDrugDose.DataSource = Nothing
        txtDrugAMOUNT.Text = "0"
        lblDrugPrice.Text = "0.00"
        txtDrugPAY.Text = "0.00"

    End Sub

End Class
