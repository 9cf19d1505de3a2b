' Lists the drug allergy records of the person in the shared pPID and keeps one free-text remark
' for that person. On load the form builds the grid columns and calls DrugAllergySearch.
' DrugAllergySearch queries the person's allergy rows, passes them to DisplayData for rendering,
' then loads the stored remark. Button4 saves the remark back. Every query is built as SQL text
' from escaped values keyed on pPID.
Imports MySql.Data.MySqlClient

Public Class frmDrugAllergyService
    Private Sub frmDrugAllergyService_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            ' ROWID and PID have zero width, so they stay hidden but still hold values.
            ' DisplayData adds subitems in exactly this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 200, HorizontalAlignment.Left)
            .Columns.Add("ความรุนแรง", 200, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึก", 100, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        Call DrugAllergySearch()
    End Sub

    Private Sub DrugAllergySearch()
        ' A null pPID is treated as an empty string. Rows with STATUS_AF '8' are excluded, and the
        ' newest ROWID comes first.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_drugallergy", "WHERE PID = '" & MySqlHelper.EscapeString(If(pPID, "")) & "' AND STATUS_AF <> '8' ORDER BY ROWID DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ' Clearing here stops a previously shown person's rows from lingering when the new
            ' person has none.
            ListView1.Items.Clear()
        End If

        Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_drugallergy_remark", " WHERE PID = '" & MySqlHelper.EscapeString(If(pPID, "")) & "'")
        If dss.Tables(0).Rows.Count > 0 Then
            ' Only the first remark row is used. With no row the textbox keeps its current text.
            txtRx_Remark.Text = dss.Tables(0).Rows(0).Item("RX_REMARK")
        End If
    End Sub

    Private Sub DisplayData(ByVal ds As DataSet)
        Dim qRow As DataRow
        Dim qArr() As String = Nothing
        Dim qDate, qDateRecord As DateTime
        Dim DETAILS_LabItems As ListViewItem
        Dim i As Integer
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                qRow = ds.Tables(0).Rows(i)
                ' ROWID becomes the item text. Blank fields add an empty subitem so later values
                ' stay under the right column.
                DETAILS_LabItems = ListView1.Items.Add(qRow.Item("ROWID"))
                If qRow.Item("PID") <> "" Then
                    DETAILS_LabItems.SubItems.Add(qRow.Item("PID"))
                Else
                    DETAILS_LabItems.SubItems.Add("")
                End If
                If qRow.Item("DNAME") <> "" Then
                    DETAILS_LabItems.SubItems.Add(qRow.Item("DNAME"))
                Else
                    DETAILS_LabItems.SubItems.Add("")
                End If
                If qRow.Item("TYPEDX") <> "" Then
                    ' The stored TYPEDX and ALEVEL codes are turned into display names by
                    ' business-layer lookups.
                    DETAILS_LabItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_TYPEDX(qRow.Item("TYPEDX")))
                Else
                    DETAILS_LabItems.SubItems.Add("")
                End If
                If qRow.Item("ALEVEL") <> "" Then
                    DETAILS_LabItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ALEVEL(qRow.Item("ALEVEL")))
                Else
                    DETAILS_LabItems.SubItems.Add("")
                End If
                If qRow.Item("DATERECORD") <> "" Then
                    ' DATERECORD is read as yyyyMMdd text with 543 added to the year. For example,
                    ' "20240115" becomes "25670115" and is parsed under the current culture's
                    ' calendar.
                    qDate = DateTime.ParseExact(((CDbl(qRow.Item("DATERECORD").ToString.Substring(0, 4)) + 543) & qRow.Item("DATERECORD").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    ' If CheckDate rejects the dd/MM/yyyy text, a fixed message is shown in the
                    ' date column instead of a date.
                    If CheckDate(qDate.ToString("dd/MM/yyyy")) = True Then
                        qDateRecord = DateTime.ParseExact(((CDbl(qRow.Item("DATERECORD").ToString.Substring(0, 4)) + 543) & qRow.Item("DATERECORD").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        DETAILS_LabItems.SubItems.Add(qDateRecord.ToString("d MMM yyyy"))
                    Else
                        DETAILS_LabItems.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If
                Else
                    DETAILS_LabItems.SubItems.Add("")
                End If

                ' Even-indexed rows get a light stripe.
                If DETAILS_LabItems.Index Mod 2 = 0 Then
                    DETAILS_LabItems.BackColor = Color.MintCream
                End If

                ' This runs after the striping, so orange for STATUS_AF "0" overrides the stripe.
                If qRow.Item("STATUS_AF").ToString = "0" Then
                    DETAILS_LabItems.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' In VB string comparison Nothing equals "", so an unset pPID also blocks saving.
        If pPID = "" Then
            MessageBox.Show("เลือกบุคคลที่ต้องการบันทึกก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim dss As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "n_drugallergy_remark", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "'")
            ' Updating an existing row or inserting one when none exists keeps a single remark row
            ' per PID.
            If dss.Tables(0).Rows.Count > 0 Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("n_drugallergy_remark ", "RX_REMARK = '" & MySqlHelper.EscapeString(txtRx_Remark.Text) & "'", "PID = '" & MySqlHelper.EscapeString(pPID) & "'")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("n_drugallergy_remark (PID,RX_REMARK)", "'" & MySqlHelper.EscapeString(pPID) & "','" & MySqlHelper.EscapeString(txtRx_Remark.Text) & "'")
            End If
        End If
    End Sub
End Class
