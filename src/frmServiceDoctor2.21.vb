' Handles the Save button on the doctor service form. It checks that the entered person exists,
' and when the medical-service box is ticked it adds one configured charge row to ListView10 and
' updates the other-price total. It then moves to the payment tab, rebuilds the charge list
' through SumChargeItem, and calls SaveData last.
Imports System.Windows.Forms
Imports ThaiIDCard
Imports DPUruNet
Imports System.Data.OleDb
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip


Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Exits before any list, total or save changes when the person ID is not found.
        If CheckPERSON(txtPID.Text) = False Then
            MessageBox.Show("ไม่สามารถบันทึกได้เนื่องจาก ไม่มีบุคคลดังกล่าว!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'เช็คยาเสพติด
        If chkMedService.Checked = True Then
            ' LIMIT 1 means at most one configured charge row is added on each save, and nothing
            ' is added if no row matches.
            Dim dsA As DataSet = Lc_Business.SELECT_TABLE("CHARGEITEM,CHARGELIST,OTHERPRICE,OTHERCOST,OTHER_CODE ", _
                                                           "l_otherprice A JOIN l_confighcode B ON(OTHER_CODE = MEDSERVICE)", _
                                                           "  LIMIT 1 ")
            If dsA.Tables(0).Rows.Count > 0 Then
                Dim lst As New ListViewItem
                lst.UseItemStyleForSubItems = False
                ' Sub-items go in this order: code, blank, price, "0.00", cost, charge item; the
                ' price at sub-item index 2 is the column summed below.
                lst.Text = dsA.Tables(0).Rows(0).Item("OTHER_CODE")
                lst.SubItems.Add("")
                lst.SubItems.Add(dsA.Tables(0).Rows(0).Item("OTHERPRICE"))
                lst.SubItems.Add("0.00")
                lst.SubItems.Add(dsA.Tables(0).Rows(0).Item("OTHERCOST"))
                lst.SubItems.Add(dsA.Tables(0).Rows(0).Item("CHARGEITEM"))
                ListView10.Items.Add(lst)
                For i As Integer = 0 To ListView10.Items.Count - 1
                    ' Because UseItemStyleForSubItems is False, each sub-item must be coloured on
                    ' its own for the Honeydew stripe on even rows.
                    If lst.Index Mod 2 = 0 Then
                        lst.BackColor = Color.Honeydew
                        lst.SubItems(0).BackColor = Color.Honeydew
                        lst.SubItems(1).BackColor = Color.Honeydew
                        lst.SubItems(2).BackColor = Color.Honeydew
                        lst.SubItems(3).BackColor = Color.Honeydew
                        lst.SubItems(4).BackColor = Color.Honeydew
                    End If
                Next

                Dim sumOther As Double = 0
                ' Adds up the price column of every row, so prices of 50 and 30 show as "80.00".
                For i As Integer = 0 To ListView10.Items.Count - 1
                    sumOther += ListView10.Items.Item(i).SubItems(2).Text
                Next
                txtSumOtherPrice.Text = sumOther.ToString("#,##0.00")
            End If
        End If

        'จบ

        TabControl1.SelectedIndex = 5
        txtACTUALPAY.Select()
        ' An empty sSEQ resets the actual payment to "0.00". Otherwise the typed value is kept.
        If sSEQ = "" Then
            ListView13.Items.Clear()

            txtACTUALPAY.Text = "0.00"
            Call SumChargeItem()
        Else
            ListView13.Items.Clear()
            SumChargeItem()
        End If
        ' Runs only after the totals have been recomputed.
        SaveData()
    End Sub
End Class
