' Shows a nutrition survey summary for the selected age group and measure type on a form.
' DisplayData takes one row per area from the first table of a DataSet and fills three outputs:
' ListView1 rows with counts and percentages, Chart2 points from the column totals, and a
' fifteen-column text table in dsRpt2 for the printed report. The three optType radio buttons
' choose the measure. Their Click handlers reload the data and rebuild the cboShow filter list.
' rNlevel, vHname, Label4 and Label5 must be set before DisplayData runs, because each output row
' copies them.
Imports System.Data
Imports Microsoft.Reporting.WinForms

Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    Dim ds As DataSet
    ''' <summary>
    ''' Created once with the form and shared across calls, so each DisplayData run has to swap its
    ''' table rather than build a new DataSet.
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Fills the village list, a totals row and the chart from ds.Tables(0), and builds one
    ''' FIELD1..FIELD15 row per village for the printed report. The parameter ds hides the form
    ''' field of the same name. dsRpt2 is made with the form; this method only clears and
    ''' refills its tables.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ary() As String

        Dim col1 As DataColumn
        Dim col2 As DataColumn
        Dim col3 As DataColumn
        Dim col4 As DataColumn
        Dim col5 As DataColumn
        Dim col6 As DataColumn
        Dim col7 As DataColumn
        Dim col8 As DataColumn
        Dim col9 As DataColumn
        Dim col10 As DataColumn
        Dim col11 As DataColumn
        Dim col12 As DataColumn
        Dim col13 As DataColumn
        Dim col14 As DataColumn
        Dim col15 As DataColumn
        ' The totals are shifted against the source columns: sumN1A, sumN1B, sumN2, sumN3 and
        ' sumN4 take NLEVEL1 to NLEVEL5, and sumN5, sumN6 and sumN7 take NLEVEL6 to NLEVEL8. Chart
        ' and total code below must keep this mapping.
        Dim sumT1 As Integer = 0
        Dim sumN7 As Integer
        Dim sumN1 As Integer = 0
        Dim sumN1A As Integer = 0
        Dim sumN1B As Integer = 0
        Dim sumN2 As Integer = 0
        Dim sumN3 As Integer = 0
        Dim sumN4 As Integer = 0
        Dim sumN5 As Integer = 0
        Dim sumN6 As Integer = 0
        sumN7 = 0

        Dim strVillage As String = ""

        Dim dtb As DataTable
        dtb = New DataTable
        dtb.Clear()

        ' Every column is typed String, so the numeric counts copied into FIELD5 to FIELD14 are
        ' stored as text.
        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        col15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        dtb.Columns.Add(col1)
        dtb.Columns.Add(col2)
        dtb.Columns.Add(col3)
        dtb.Columns.Add(col4)
        dtb.Columns.Add(col5)
        dtb.Columns.Add(col6)
        dtb.Columns.Add(col7)
        dtb.Columns.Add(col8)
        dtb.Columns.Add(col9)
        dtb.Columns.Add(col10)
        dtb.Columns.Add(col11)
        dtb.Columns.Add(col12)
        dtb.Columns.Add(col13)
        dtb.Columns.Add(col14)
        dtb.Columns.Add(col15)

        ' The whole fill runs in one Try block. A bad value in any row, such as a null that CInt
        ' cannot convert, stops the loop at that row. The list stays partly filled, no totals row
        ' is added, and dsRpt2 does not get the new table.
        Try
            ListView1.Items.Clear()
            ' The chart must already have a series named Series1. Clearing it here keeps points
            ' from earlier runs from adding to the new totals.
            Chart2.Series("Series1").Points.Clear()

            Dim itmx As ListViewItem

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim r As DataRow = ds.Tables(0).Rows(i)
                ' This clear runs once per source row, not once per call. With at least one row,
                ' the table from the previous run is gone before dtb is added after the loop.
                dsRpt2.Tables.Clear()


                Dim dr As DataRow
                dr = dtb.NewRow()

                itmx = ListView1.Items.Add(r("TAMBON"))
                itmx.SubItems.Add(r("VILLAGE"))

                ' TAMBON 000000 rows get a fixed label instead of a looked-up name. Other rows get
                ' the name returned by SELECT_NAME_ADDRESS_TAMBON. VILLAGE 00 appends VILLANAME;
                ' any other village appends its number.
                If r("TAMBON") <> "000000" Then
                    If r("VILLAGE") = "00" Then
                        strVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(r("TAMBON")) & " " & r("VILLANAME")
                        itmx.SubItems.Add(strVillage)
                    Else
                        ' CInt drops leading zeros before formatting, so a VILLAGE of "05" becomes
                        ' 5 and is shown as "5".
                        strVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(r("TAMBON")) & " หมู่ " & CInt(r("VILLAGE")).ToString("0")
                        itmx.SubItems.Add(strVillage)
                    End If
                Else
                    strVillage = "นอกเขตฯ"
                    itmx.SubItems.Add(strVillage)
                End If


                itmx.SubItems.Add(CInt(r("TAGET1")).ToString("#,##0"))
                itmx.SubItems.Add(CInt(r("NUTRI1")).ToString("#,##0"))
                ' The coverage percent is NUTRI1 over TAGET1. For example, NUTRI1 = 45 and TAGET1
                ' = 60 give 4500 / 60 = 75, shown as "75.00".
                itmx.SubItems.Add(CDbl(r("NUTRI1") * 100 / r("TAGET1")).ToString("#0.00"))


                ' Each level cell shows its share of NUTRI1 followed by its raw count. For
                ' example, NLEVEL1 = 9 with NUTRI1 = 45 gives 900 / 45 = 20, shown as "20.00 (9)".
                ' The "#,##0" format adds thousands separators, so 1234 prints as "1,234".
                itmx.SubItems.Add(CDbl((r("NLEVEL1") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL1")).ToString("#,##0") & ")")
                itmx.SubItems.Add(CDbl((r("NLEVEL2") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL2")).ToString("#,##0") & ")")
                itmx.SubItems.Add(CDbl((r("NLEVEL3") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL3")).ToString("#,##0") & ")")
                itmx.SubItems.Add(CDbl((r("NLEVEL4") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL4")).ToString("#,##0") & ")")
                itmx.SubItems.Add(CDbl((r("NLEVEL5") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL5")).ToString("#,##0") & ")")


                ' Only the combined measure has eight levels. Data rows therefore have 11 subitems
                ' for optType1 and optType2, and 14 for optType3.
                If optType3.Checked = True Then
                    itmx.SubItems.Add(CDbl((r("NLEVEL6") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL6")).ToString("#,##0") & ")")
                    itmx.SubItems.Add(CDbl((r("NLEVEL7") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL7")).ToString("#,##0") & ")")
                    itmx.SubItems.Add(CDbl((r("NLEVEL8") * 100) / r("NUTRI1")).ToString("#0.00") & " (" & CInt(r("NLEVEL8")).ToString("#,##0") & ")")
                End If


                If itmx.Index Mod 2 = 0 Then
                End If

                ' Rows at even indexes (0, 2, 4 and so on) get a MintCream background. The totals
                ' row added after the loop is never shaded.
                If (itmx.Index Mod 2) = 0 Then
                    itmx.BackColor = Color.MintCream
                End If


                sumT1 = sumT1 + CInt(r("TAGET1"))
                sumN1 = sumN1 + CInt(r("NUTRI1"))

                sumN1A = sumN1A + CInt(r("NLEVEL1"))
                sumN1B = sumN1B + CInt(r("NLEVEL2"))
                sumN2 = sumN2 + CInt(r("NLEVEL3"))
                sumN3 = sumN3 + CInt(r("NLEVEL4"))
                sumN4 = sumN4 + CInt(r("NLEVEL5"))

                ' NLEVEL6 to NLEVEL8 are read only for optType3. For the other types sumN5, sumN6
                ' and sumN7 stay at zero.
                If optType3.Checked = True Then
                    sumN5 = sumN5 + CInt(r("NLEVEL6"))
                    sumN6 = sumN6 + CInt(r("NLEVEL7"))
                    sumN7 = sumN7 + CInt(r("NLEVEL8"))
                End If

                ' FIELD1 and FIELD2 hold the same header text on every row: the unit name with its
                ' abbreviation expanded, and the date range from Label4 and Label5.
                dr("FIELD1") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                dr("FIELD3") = strVillage

                ' FIELD4 is chosen by pairing rNlevel ("1" to "5", each with its own age range in
                ' the text) with the checked option. If rNlevel is outside "1" to "5", or no
                ' option is checked, FIELD4 is left null.
                If rNlevel = "1" Then
                    If optType1.Checked = True Then
                        dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 0 - 2 ปี ตามเกณฑ์น้ำหนัก"
                    Else
                        If optType2.Checked = True Then
                            dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 0 - 2 ปี ตามเกณฑ์ส่วนสูง"
                        Else
                            If optType3.Checked = True Then
                                dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 0 - 2 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                            End If
                        End If
                    End If
                Else
                    If rNlevel = "2" Then
                        If optType1.Checked = True Then
                            dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 3 - 5 ปี ตามเกณฑ์น้ำหนัก"
                        Else
                            If optType2.Checked = True Then
                                dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 3 - 5 ปี ตามเกณฑ์ส่วนสูง"
                            Else
                                If optType3.Checked = True Then
                                    dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 3 - 5 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                                End If
                            End If
                        End If
                    Else
                        If rNlevel = "3" Then
                            If optType1.Checked = True Then
                                dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 0 - 5 ปี ตามเกณฑ์น้ำหนัก"
                            Else
                                If optType2.Checked = True Then
                                    dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 0 - 5 ปี ตามเกณฑ์ส่วนสูง"
                                Else
                                    If optType3.Checked = True Then
                                        dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 0 - 5 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                                    End If
                                End If
                            End If
                        Else
                            If rNlevel = "4" Then
                                If optType1.Checked = True Then
                                    dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 6 - 12 ปี ตามเกณฑ์น้ำหนัก"
                                Else
                                    If optType2.Checked = True Then
                                        dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 6 - 12 ปี ตามเกณฑ์ส่วนสูง"
                                    Else
                                        If optType3.Checked = True Then
                                            dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 6 - 12 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                                        End If
                                    End If
                                End If
                            Else
                                If rNlevel = "5" Then
                                    If optType1.Checked = True Then
                                        dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 6 - 14 ปี ตามเกณฑ์น้ำหนัก"
                                    Else
                                        If optType2.Checked = True Then
                                            dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 6 - 14 ปี ตามเกณฑ์ส่วนสูง"
                                        Else
                                            If optType3.Checked = True Then
                                                dr("FIELD4") = "แสดงการเฝ้าระวังภาวะโภชนาการของเด็กอายุ 6 - 14 ปี ตามเกณฑ์น้ำหนักและส่วนสูง"
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


                ' Raw counts are copied as they are, not as percentages. FIELD12 to FIELD14 stay
                ' null unless optType3 is checked, and no line here sets FIELD15.
                dr("FIELD5") = r("TAGET1")
                dr("FIELD6") = r("NUTRI1")
                dr("FIELD7") = r("NLEVEL1")
                dr("FIELD8") = r("NLEVEL2")
                dr("FIELD9") = r("NLEVEL3")
                dr("FIELD10") = r("NLEVEL4")
                dr("FIELD11") = r("NLEVEL5")
                If optType3.Checked = True Then
                    dr("FIELD12") = r("NLEVEL6")
                    dr("FIELD13") = r("NLEVEL7")
                    dr("FIELD14") = r("NLEVEL8")
                End If
                dtb.Rows.Add(dr)
            Next

            ' dtb is attached only after every row has been added. An empty source therefore still
            ' attaches an empty table with the fifteen columns.
            dsRpt2.Tables.Add(dtb)

            ' The totals row leaves the first two columns blank and puts a fixed label in the name
            ' column. Its percentages come from the summed counts, not from an average of the row
            ' percentages.
            itmx = ListView1.Items.Add("")
            itmx.SubItems.Add("")
            itmx.SubItems.Add("รวม")
            itmx.SubItems.Add(sumT1.ToString("#,##0"))
            itmx.SubItems.Add(sumN1.ToString("#,##0"))
            ' For example, sumN1 = 90 and sumT1 = 120 give 9000 / 120 = 75, shown as "75.00". The
            ' Integer operands divide with "/", so the result is a Double and is not truncated.
            itmx.SubItems.Add((sumN1 * 100 / sumT1).ToString("#0.00"))

            itmx.SubItems.Add(((sumN1A * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN1A).ToString("#,##0") & ")")
            itmx.SubItems.Add(((sumN1B * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN1B).ToString("#,##0") & ")")
            itmx.SubItems.Add(((sumN2 * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN2).ToString("#,##0") & ")")
            itmx.SubItems.Add(((sumN3 * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN3).ToString("#,##0") & ")")
            itmx.SubItems.Add(((sumN4 * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN4).ToString("#,##0") & ")")

            ' These three cells are added for every type. When optType3 is unchecked their sums
            ' are zero, so with a nonzero sumN1 they show "0.00 (0)", and the totals row has more
            ' subitems than the data rows.
            itmx.SubItems.Add(((sumN5 * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN5).ToString("#,##0") & ")")
            itmx.SubItems.Add(((sumN6 * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN6).ToString("#,##0") & ")")
            itmx.SubItems.Add(((sumN7 * 100) / sumN1).ToString("#0.00") & " (" & CInt(sumN7).ToString("#,##0") & ")")

            ' The chart is filled from the totals, not from individual rows. optType1 and optType2
            ' each plot five points from sumN1A to sumN4.
            If optType1.Checked = True Then
                Chart2.Series("Series1").Points.AddXY("มากกว่าเกณฑ์", sumN1A)
                Chart2.Series("Series1").Points.AddXY("ค่อนข้างมาก", sumN1B)
                Chart2.Series("Series1").Points.AddXY("ตามเกณฑ์", sumN2)
                Chart2.Series("Series1").Points.AddXY("ค่อนข้างน้อย", sumN3)
                Chart2.Series("Series1").Points.AddXY("น้อยกว่าเกณฑ์", sumN4)
            Else
                If optType2.Checked = True Then
                    Chart2.Series("Series1").Points.AddXY("สูง", sumN1A)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างสูง", sumN1B)
                    Chart2.Series("Series1").Points.AddXY("สูงตามเกณฑ์", sumN2)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างเตี้ย", sumN3)
                    Chart2.Series("Series1").Points.AddXY("เตี้ย", sumN4)
                Else
                    ' The combined-measure branch runs whenever optType1 and optType2 are both
                    ' unchecked. It adds points from sumN6 down to sumN1A, the reverse of the
                    ' order used by the other two branches.
                    Chart2.Series("Series1").Points.AddXY("อ้วนอันตราย", sumN6)
                    Chart2.Series("Series1").Points.AddXY("อ้วน", sumN5)
                    Chart2.Series("Series1").Points.AddXY("เริ่มอ้วน", sumN4)
                    Chart2.Series("Series1").Points.AddXY("ท้วม", sumN3)
                    Chart2.Series("Series1").Points.AddXY("สมส่วน", sumN2)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างผอม", sumN1B)
                    Chart2.Series("Series1").Points.AddXY("ผอม", sumN1A)
                End If
            End If
        Catch ex As Exception
            ' Any failure while filling the list, chart or report table ends up here, and the
            ' message is shown with the fixed caption Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub optType1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optType1.Click
        ' The data is reloaded before the filter list is rebuilt. Setting SelectedIndex to 0 then
        ' selects the first entry, which covers all processed records.
        ShowData()
        cboShow.Items.Clear()
        With cboShow
            .Items.Add("ดำเนินการทั้งหมด")
            ' The five level entries are listed in the reverse of the order their labels are added
            ' to the chart.
            .Items.Add("น้อยกว่าเกณฑ์")
            .Items.Add("ค่อนข้างน้อย")
            .Items.Add("ตามเกณฑ์")
            .Items.Add("ค่อนข้างมาก")
            .Items.Add("มากกว่าเกณฑ์")
            .Items.Add("ยังไม่ดำเนินการ")
        End With
        cboShow.SelectedIndex = 0
    End Sub

    Private Sub optType2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optType2.Click
        ShowData_2()
        cboShow.Items.Clear()
        With cboShow
            .Items.Add("ดำเนินการทั้งหมด")
            ' As with optType1, the five level labels appear here in the reverse of the chart's
            ' point order.
            .Items.Add("เตี้ย")
            .Items.Add("ค่อนข้างเตี้ย")
            .Items.Add("สูงตามเกณฑ์")
            .Items.Add("ค่อนข้างสูง")
            .Items.Add("สูง")
            .Items.Add("ยังไม่ดำเนินการ")
        End With
        cboShow.SelectedIndex = 0
    End Sub

    Private Sub optType3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optType3.Click
        ShowData_3()
        cboShow.Items.Clear()
        With cboShow
            .Items.Add("ดำเนินการทั้งหมด")
            ' These seven level labels match the chart labels for the combined measure in the same
            ' order. The entry just before the last one has no matching chart point.
            .Items.Add("ผอม")
            .Items.Add("ค่อนข้างผอม")
            .Items.Add("สมส่วน")
            .Items.Add("ท้วม")
            .Items.Add("เริ่มอ้วน")
            .Items.Add("อ้วน")
            .Items.Add("อ้วนอันตราย")
            .Items.Add("สูง/สมส่วน")
            .Items.Add("ยังไม่ดำเนินการ")
        End With
        cboShow.SelectedIndex = 0
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ' Runs the name listing through ShowDataName with whatever measure and filter are
        ' currently selected.
        ShowDataName()
    End Sub

End Class
