' Fills ListView3 with one row per record in the first table of the given DataSet, showing the
' procedure code and its looked-up name, three price columns, the provider code and its looked-up
' name, and the charge item. Blank or null prices are shown as "0.00", so the closing loop can
' total the pay-price column into txtSumPrice.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports MySql.Data.MySqlClient

Partial Public Class frmServiceDoctor2
    Inherits System.Windows.Forms.Form

    Private Sub DisplayDataView3(ByVal ds As DataSet)
        Dim parameter() As String = Nothing
        Cursor.Current = Cursors.WaitCursor
        Dim dr As DataRow
        Dim item As ListViewItem
        Try
            Me.ListView3.Items.Clear()
            Me.ListView3.BeginUpdate()
            Dim ICD10 As String
            Dim i As Integer
            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ICD10 = ""
                If Not IsDBNull(dr.Item("PROCEDCODE")) Then
                    ' Both branches add the code column plus one sub-item, so each later column
                    ' keeps the same sub-item index.
                    item = ListView3.Items.Add(dr.Item("PROCEDCODE"))
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ICD9(dr.Item("PROCEDCODE"), ModVariable.vICD9TH))
                Else
                    item = Me.ListView3.Items.Add("-")
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dr.Item("SERVICEPRICE")) Then
                    ' Null and empty prices both become "0.00", which the summing loop below can
                    ' convert to a number.
                    If dr.Item("SERVICEPRICE") = "" Then
                        item.SubItems.Add("0.00")
                    Else
                        item.SubItems.Add(dr.Item("SERVICEPRICE"))
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("PAYPRICE")) Then
                    If dr.Item("PAYPRICE") <> "" Then
                        item.SubItems.Add(dr.Item("PAYPRICE"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("COST")) Then
                    If dr.Item("COST") <> "" Then
                        item.SubItems.Add(dr.Item("COST"))
                    Else
                        item.SubItems.Add("0.00")
                    End If
                Else
                    item.SubItems.Add("0.00")
                End If
                If Not IsDBNull(dr.Item("PROVIDER")) Then
                    item.SubItems.Add(dr.Item("PROVIDER"))
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr.Item("PROVIDER")))
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If
                ' A null charge item is shown as "11".
                If Not IsDBNull(dr.Item("CHARGEITEM")) Then
                    item.SubItems.Add(dr.Item("CHARGEITEM"))
                Else
                    item.SubItems.Add("11")
                End If

                ' Rows with an even index (0, 2, 4 and so on) get an Ivory background, which gives
                ' alternating row colours.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.Ivory
                End If
            Next i
            Me.ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try
        Dim j As Double
        Dim k As Integer
        j = 0
        ' Sub-item 3 holds PAYPRICE: index 0 is the code, 1 the name, 2 the service price. For pay
        ' prices "100.00", "" and null, the total is 100 + 0 + 0 = 100, shown as "100.00". A total
        ' of 1234.5 is shown as "1,234.50".
        For k = 0 To ListView3.Items.Count - 1
            j += Me.ListView3.Items(k).SubItems(3).Text
        Next

        Me.txtSumPrice.Text = j.ToString("#,##0.00")

        Cursor.Current = Cursors.Default
    End Sub
End Class
