' Builds the school nutrition screen's result views from query data and keeps the filter controls
' in step with the chosen mode. DisplayData walks a per-school DataSet and fills three outputs
' from it: ListView1 rows with coverage and per-level percentages plus a totals row, a Chart2
' series of level totals, and a text table in dsRpt2 for printing. The optType1/2/3 buttons pick
' one of three classification modes and decide which columns, chart points and filter items
' appear. RadioButton1/2 switch between a service-unit scope and a single-school scope. Picking a
' school re-runs the mode's ShowData routine and loads that school's classes into cboClass.
Imports MySql.Data.MySqlClient

Partial Public Class frmSchoolNutrition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form-level DataSet. DisplayData's parameter and the class-loading handler's local both
    ''' declare their own ds, so neither of them reads or writes this field.
    ''' </summary>
    Dim ds As DataSet
    ''' <summary>
    ''' Report dataset. DisplayData replaces its contents with one 15-column text table built from
    ''' the same rows shown in ListView1.
    ''' </summary>
    Dim dsRpt2 As New DataSet

    ''' <summary>
    ''' Renders ds.Tables(0), one row per school, into ListView1, Chart2 and dsRpt2. Each row must
    ''' carry SCHOOL_NAME, TAGET1, NUTRI1 and NLEVEL1 to NLEVEL5. In optType3 mode it also needs
    ''' NLEVEL6 to NLEVEL8. Any exception, such as a missing column or a value CInt cannot convert,
    ''' stops the loop and is shown in an "Error002" message box. Rows already added stay in place.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim myDataTable As DataTable
        Dim listitem1 As ListViewItem = Nothing
        Dim col1 As DataColumn

        Dim myrpt As DataRow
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
        Dim col16 As DataColumn
        Dim col17 As DataColumn


        Dim i As Integer
        ' sum1 is the target total and sum2 the total actually screened. sum3 to sum7 hold NLEVEL1
        ' to NLEVEL5, and sum8, sum9 and sumclass hold NLEVEL6 to NLEVEL8. Integer locals start at
        ' zero in VB, so the later sums need no explicit reset.
        Dim sum1, sum2, sum3, sum4, sum5, sum6, sum7, sum8, sum9 As Integer
        sum1 = 0
        Dim sumclass As Integer
        sumclass = 0

        Dim sum_Head As String
        sum_Head = ""

        ' Report table whose 15 text columns are named FIELD1 to FIELD15 in the order they are
        ' added. That order, not the colN variable numbers, fixes the column positions.
        myDataTable = New DataTable
        myDataTable.Clear()

        col1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        col8 = New DataColumn("FIELD2", Type.GetType("System.String"))
        col9 = New DataColumn("FIELD3", Type.GetType("System.String"))
        col10 = New DataColumn("FIELD4", Type.GetType("System.String"))
        col11 = New DataColumn("FIELD5", Type.GetType("System.String"))
        col12 = New DataColumn("FIELD6", Type.GetType("System.String"))
        col13 = New DataColumn("FIELD7", Type.GetType("System.String"))
        col14 = New DataColumn("FIELD8", Type.GetType("System.String"))
        col15 = New DataColumn("FIELD9", Type.GetType("System.String"))
        col4 = New DataColumn("FIELD10", Type.GetType("System.String"))
        col5 = New DataColumn("FIELD11", Type.GetType("System.String"))
        col6 = New DataColumn("FIELD12", Type.GetType("System.String"))
        col7 = New DataColumn("FIELD13", Type.GetType("System.String"))
        col16 = New DataColumn("FIELD14", Type.GetType("System.String"))
        col17 = New DataColumn("FIELD15", Type.GetType("System.String"))

        myDataTable.Columns.Add(col1)
        myDataTable.Columns.Add(col8)
        myDataTable.Columns.Add(col9)
        myDataTable.Columns.Add(col10)
        myDataTable.Columns.Add(col11)
        myDataTable.Columns.Add(col12)
        myDataTable.Columns.Add(col13)
        myDataTable.Columns.Add(col14)
        myDataTable.Columns.Add(col15)
        myDataTable.Columns.Add(col4)
        myDataTable.Columns.Add(col5)
        myDataTable.Columns.Add(col6)
        myDataTable.Columns.Add(col7)
        myDataTable.Columns.Add(col16)
        myDataTable.Columns.Add(col17)

        Try
            ' Clearing the list and the chart points first means repeated calls replace the
            ' earlier results instead of appending to them.
            ListView1.Items.Clear()
            Chart2.Series("Series1").Points.Clear()
            With ds.Tables(0)
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    With ds.Tables(0).Rows(i)

                        ' Empties dsRpt2 before the new table is attached after the loop, so the
                        ' report dataset only ever holds this call's table.
                        dsRpt2.Tables.Clear()

                        myrpt = myDataTable.NewRow()

                        ' The school name starts the visible row and is also kept in sum_Head for
                        ' FIELD3 of the report row.
                        listitem1 = ListView1.Items.Add(ds.Tables(0).Rows(i).Item("SCHOOL_NAME"))
                        sum_Head = ds.Tables(0).Rows(i).Item("SCHOOL_NAME")

                        ' "#,##0" adds thousands separators with no decimals, e.g. 1234 becomes
                        ' "1,234".
                        listitem1.SubItems.Add((CInt(ds.Tables(0).Rows(i).Item("TAGET1"))).ToString("#,##0"))
                        listitem1.SubItems.Add((CInt(ds.Tables(0).Rows(i).Item("NUTRI1"))).ToString("#,##0"))


                        ' Coverage is NUTRI1 as a percentage of TAGET1. For example, 150 screened
                        ' out of a target of 200 gives 150*100/200 = 75.00.
                        listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NUTRI1") * 100) / ds.Tables(0).Rows(i).Item("TAGET1")).ToString("#0.00"))

                        ' Each level cell shows the percentage of screened pupils followed by the
                        ' raw count. For example, NLEVEL1 = 30 with NUTRI1 = 150 gives "20.00
                        ' (30)".
                        listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL1") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL1"))).ToString("#,##0") & ")")
                        listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL2") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL2"))).ToString("#,##0") & ")")
                        listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL3") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL3"))).ToString("#,##0") & ")")
                        listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL4") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL4"))).ToString("#,##0") & ")")
                        listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL5") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL5"))).ToString("#,##0") & ")")
                        ' Only optType3 has eight levels, so the three extra cells are added in
                        ' that mode alone.
                        If optType3.Checked = True Then
                            listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL6") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL6"))).ToString("#,##0") & ")")
                            listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL7") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL7"))).ToString("#,##0") & ")")
                            listitem1.SubItems.Add(CDbl((ds.Tables(0).Rows(i).Item("NLEVEL8") * 100) / ds.Tables(0).Rows(i).Item("NUTRI1")).ToString("#0.00") & " (" & (CInt(ds.Tables(0).Rows(i).Item("NLEVEL8"))).ToString("#,##0") & ")")

                        End If
                        ' Even-indexed rows (0, 2, 4, …) get a MintCream background to band the
                        ' list.
                        If (listitem1.Index Mod 2 = 0) Then
                            listitem1.BackColor = Color.MintCream
                        End If

                        ' Running totals for the closing row and the chart. Outside optType3 mode,
                        ' sum8, sum9 and sumclass are never added to and stay zero.
                        sum1 = sum1 + CInt(ds.Tables(0).Rows(i).Item("TAGET1"))
                        sum2 = sum2 + CInt(ds.Tables(0).Rows(i).Item("NUTRI1"))
                        sum3 = sum3 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL1"))
                        sum4 = sum4 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL2"))
                        sum5 = sum5 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL3"))
                        sum6 = sum6 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL4"))
                        sum7 = sum7 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL5"))
                        If optType3.Checked = True Then
                            sum8 = sum8 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL6"))
                            sum9 = sum9 + CInt(ds.Tables(0).Rows(i).Item("NLEVEL7"))
                            sumclass = sumclass + CInt(ds.Tables(0).Rows(i).Item("NLEVEL8"))
                        End If

                        ' FIELD1 is a scope header. RadioButton1 uses ModVariable.vHname with its
                        ' abbreviated prefix replaced by the full wording, and otherwise the
                        ' selected school's text is used. The header repeats on every report row.
                        If RadioButton1.Checked = True Then
                            myrpt.Item("FIELD1") = "หน่วยบริการ : " & ModVariable.vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                        Else
                            myrpt.Item("FIELD1") = "สถานศึกษา : " & cboSchool.Text
                        End If
                        ' The date range is taken from the text of Label4 and Label5, as shown on
                        ' screen.
                        myrpt.Item("FIELD2") = "แสดงข้อมูลประมวลผล ระหว่างวันที่ " & Label4.Text & " ถึงวันที่ " & Label5.Text
                        myrpt.Item("FIELD3") = sum_Head

                        ' FIELD4 holds the report title for the active mode. If none of the three
                        ' options is checked, it is left empty.
                        If optType1.Checked = True Then
                            myrpt.Item("FIELD4") = "แสดงการติดตามภาวะโภชนาการในนักเรียน ตามเกณฑ์น้ำหนัก"
                        ElseIf optType2.Checked = True Then
                            myrpt.Item("FIELD4") = "แสดงการติดตามภาวะโภชนาการในนักเรียน ตามเกณฑ์ส่วนสูง"
                        ElseIf optType3.Checked = True Then
                            myrpt.Item("FIELD4") = "แสดงการติดตามภาวะโภชนาการในนักเรียน ตามเกณฑ์น้ำหนักและส่วนสูง"
                        End If

                        ' The raw counts are copied unformatted into the report row. FIELD12 to
                        ' FIELD14 are only filled in optType3 mode.
                        myrpt.Item("FIELD5") = ds.Tables(0).Rows(i).Item("TAGET1")
                        myrpt.Item("FIELD6") = ds.Tables(0).Rows(i).Item("NUTRI1")
                        myrpt.Item("FIELD7") = ds.Tables(0).Rows(i).Item("NLEVEL1")
                        myrpt.Item("FIELD8") = ds.Tables(0).Rows(i).Item("NLEVEL2")
                        myrpt.Item("FIELD9") = ds.Tables(0).Rows(i).Item("NLEVEL3")
                        myrpt.Item("FIELD10") = ds.Tables(0).Rows(i).Item("NLEVEL4")
                        myrpt.Item("FIELD11") = ds.Tables(0).Rows(i).Item("NLEVEL5")
                        If optType3.Checked = True Then
                            myrpt.Item("FIELD12") = ds.Tables(0).Rows(i).Item("NLEVEL6")
                            myrpt.Item("FIELD13") = ds.Tables(0).Rows(i).Item("NLEVEL7")
                            myrpt.Item("FIELD14") = ds.Tables(0).Rows(i).Item("NLEVEL8")
                        End If

                        ' One report row is added per source row, in the same order as the
                        ' ListView rows.
                        myDataTable.Rows.Add(myrpt)

                    End With
                Next
                ' The report table is attached only after every row has been processed. If an
                ' exception occurs mid-loop, dsRpt2 is left empty.
                dsRpt2.Tables.Add(myDataTable)
                ' Totals row labelled "รวม". Its percentages are computed from the sums the same
                ' way as a single school's row: coverage is sum2 over sum1, and each level is its
                ' sum over sum2.
                listitem1 = ListView1.Items.Add("รวม")
                listitem1.SubItems.Add(sum1.ToString("#,##0"))
                listitem1.SubItems.Add(sum2.ToString("#,##0"))

                listitem1.SubItems.Add((((sum2 * 100) / sum1)).ToString("#0.00"))
                listitem1.SubItems.Add((((sum3 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum3)).ToString("#,##0") & ")")
                listitem1.SubItems.Add((((sum4 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum4)).ToString("#,##0") & ")")
                listitem1.SubItems.Add((((sum5 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum5)).ToString("#,##0") & ")")
                listitem1.SubItems.Add((((sum6 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum6)).ToString("#,##0") & ")")
                listitem1.SubItems.Add((((sum7 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum7)).ToString("#,##0") & ")")
                ' These three cells are appended in every mode. Outside optType3 their sums are
                ' zero, so each shows a zero count.
                listitem1.SubItems.Add((((sum8 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum8)).ToString("#,##0") & ")")
                listitem1.SubItems.Add((((sum9 * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sum9)).ToString("#,##0") & ")")
                listitem1.SubItems.Add((((sumclass * 100) / sum2)).ToString("#0.00") & " (" & (CInt(sumclass)).ToString("#,##0") & ")")


                ' Chart2 gets one point per level total. In optType1 and optType2 modes, NLEVEL1
                ' to NLEVEL5 are plotted in that order under the mode's own labels.
                If optType1.Checked = True Then
                    Chart2.Series("Series1").Points.AddXY("มากกว่าเกณฑ์", sum3)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างมาก", sum4)
                    Chart2.Series("Series1").Points.AddXY("ตามเกณฑ์", sum5)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างน้อย", sum6)
                    Chart2.Series("Series1").Points.AddXY("น้อยกว่าเกณฑ์", sum7)

                ElseIf optType2.Checked = True Then
                    Chart2.Series("Series1").Points.AddXY("สูง", sum3)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างสูง", sum4)
                    Chart2.Series("Series1").Points.AddXY("สูงตามเกณฑ์", sum5)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างเตี้ย", sum6)
                    Chart2.Series("Series1").Points.AddXY("เตี้ย", sum7)

                Else
                    ' In optType3 mode the plot order differs from the column order. The NLEVEL7
                    ' total (sum9) is plotted first, then NLEVEL1 to NLEVEL5, then NLEVEL6 (sum8).
                    ' The NLEVEL8 total (sumclass) is not plotted.
                    Chart2.Series("Series1").Points.AddXY("อ้วนอันตราย", sum9)
                    Chart2.Series("Series1").Points.AddXY("อ้วน", sum3)
                    Chart2.Series("Series1").Points.AddXY("เริ่มอ้วน", sum4)
                    Chart2.Series("Series1").Points.AddXY("ท้วม", sum5)
                    Chart2.Series("Series1").Points.AddXY("สมส่วน", sum6)
                    Chart2.Series("Series1").Points.AddXY("ค่อนข้างผอม", sum7)
                    Chart2.Series("Series1").Points.AddXY("ผอม", sum8)

                End If

            End With


        Catch ex As Exception
            ' The exception message is shown with a fixed caption, and the method then returns
            ' normally.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Switching to optType1 reloads cboShow with its filter list. The list is "all", five level
    ''' names and a final "not yet done" entry. The data is refreshed for the checked option, then
    ''' the filter is reset to its first item and the detail list ListView2 is emptied.
    ''' </summary>
    Private Sub optType1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optType1.Click

        cboShow.Items.Clear()
        With cboShow
            .Items.Add("ทั้งหมด")
            .Items.Add("น้อยกว่าเกณฑ์")
            .Items.Add("ค่อนข้างน้อย")
            .Items.Add("ตามเกณฑ์")
            .Items.Add("ค่อนข้างมาก")
            .Items.Add("มากกว่าเกณฑ์")
            .Items.Add("ยังไม่ดำเนินการ")
        End With


        ' Branches on whichever option is checked, rather than assuming the clicked one, so all
        ' three handlers share the same refresh logic.
        If optType1.Checked = True Then
            ShowData()
        ElseIf optType2.Checked = True Then
            ShowData_2()
        Else
            ShowData_3()
        End If

        ' Runs after the refresh, so whatever the refresh routine reads from cboShow, it sees the
        ' freshly added items before a selection is made here.
        cboShow.SelectedIndex = 0
        ListView2.Items.Clear()
    End Sub

    ''' <summary>
    ''' Same sequence as optType1_Click, with the optType2 level names in cboShow.
    ''' </summary>
    Private Sub optType2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optType2.Click

        cboShow.Items.Clear()
        With cboShow
            .Items.Add("ทั้งหมด")
            .Items.Add("เตี้ย")
            .Items.Add("ค่อนข้างเตี้ย")
            .Items.Add("สูงตามเกณฑ์")
            .Items.Add("ค่อนข้างสูง")
            .Items.Add("สูง")
            .Items.Add("ยังไม่ดำเนินการ")
        End With

        If optType1.Checked = True Then
            ShowData()
        ElseIf optType2.Checked = True Then
            ShowData_2()
        Else
            ShowData_3()
        End If

        cboShow.SelectedIndex = 0
        ListView2.Items.Clear()
    End Sub

    ''' <summary>
    ''' Same sequence, but cboShow gets eight level entries, matching NLEVEL1 to NLEVEL8 in optType3
    ''' mode, between "all" and "not yet done".
    ''' </summary>
    Private Sub optType3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optType3.Click

        cboShow.Items.Clear()
        With cboShow
            .Items.Add("ทั้งหมด")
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

        If optType1.Checked = True Then
            ShowData()
        ElseIf optType2.Checked = True Then
            ShowData_2()
        Else
            ShowData_3()
        End If

        cboShow.SelectedIndex = 0
        ListView2.Items.Clear()
    End Sub


    ''' <summary>
    ''' Service-unit scope: school selection is disabled, both lists are cleared and the mode is
    ''' forced back to optType1 before ShowData reloads. Setting Checked from code does not raise
    ''' the Click handlers above, so cboShow keeps its current items.
    ''' </summary>
    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        cboSchool.Enabled = False
        ListView1.Items.Clear()
        ListView2.Items.Clear()
        optType1.Checked = True

        ShowData()
    End Sub

    ''' <summary>
    ''' Single-school scope: the school picker is enabled and ListView1 gets per-class headers for
    ''' the current mode. Each header set is class, target, screened and coverage, followed by the
    ''' level percentage columns. No data is loaded here; a school must first be chosen in
    ''' cboSchool.
    ''' </summary>
    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        cboSchool.Enabled = True

        ListView1.Items.Clear()
        ListView2.Items.Clear()

        ListView1.Columns.Clear()
        ' Columns are added in the same order in which DisplayData-style code appends subitems:
        ' name first, then the two counts, coverage, and the levels.
        If optType1.Checked = True Then
            With ListView1
                .Columns.Add("ชั้นเรียน", 80, HorizontalAlignment.Center)
                .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
                .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
                .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
                .Columns.Add("% น้อยกว่าเกณฑ์", 100, HorizontalAlignment.Right)
                .Columns.Add("% ค่อนข้างน้อย", 100, HorizontalAlignment.Right)
                .Columns.Add("% ตามเกณฑ์", 100, HorizontalAlignment.Right)
                .Columns.Add("% ค่อนข้างมาก", 100, HorizontalAlignment.Right)
                .Columns.Add("% มากกว่าเกณฑ์", 100, HorizontalAlignment.Right)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf optType2.Checked = True Then
            ListView1.Columns.Clear()
            With ListView1
                .Columns.Add("ชั้นเรียน", 80, HorizontalAlignment.Center)
                .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
                .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
                .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
                .Columns.Add("% เตี้ย", 100, HorizontalAlignment.Right)
                .Columns.Add("% ค่อนข้างเตี้ย", 100, HorizontalAlignment.Right)
                .Columns.Add("% สูงตามเกณฑ์", 100, HorizontalAlignment.Right)
                .Columns.Add("% ค่อนข้างสูง", 100, HorizontalAlignment.Right)
                .Columns.Add("% สูงว่าเกณฑ์", 100, HorizontalAlignment.Right)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        ElseIf optType3.Checked = True Then
            ListView1.Columns.Clear()
            With ListView1
                .Columns.Add("ชั้นเรียน", 80, HorizontalAlignment.Center)
                .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
                .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
                .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
                .Columns.Add("% ผอม", 100, HorizontalAlignment.Right)
                .Columns.Add("% ค่อยข้างผอม", 100, HorizontalAlignment.Right)
                .Columns.Add("% สมส่วน", 100, HorizontalAlignment.Right)
                .Columns.Add("% ท้วม", 100, HorizontalAlignment.Right)
                .Columns.Add("% เริ่มอ้วน", 100, HorizontalAlignment.Right)
                .Columns.Add("% อ้วน", 100, HorizontalAlignment.Right)
                .Columns.Add("% สูงและสมส่วน", 100, HorizontalAlignment.Right)
            End With
            ListView1.View = View.Details
            ListView1.GridLines = True
        End If
    End Sub

    ''' <summary>
    ''' Raised only when the user commits a school choice, not when SelectedValue is set from code.
    ''' It refreshes the data for the active mode and then reloads the class list for that school.
    ''' </summary>
    Private Sub cboSchool_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSchool.SelectionChangeCommitted

        If optType1.Checked = True Then
            ShowData()
        ElseIf optType2.Checked = True Then
            ShowData_2()
        ElseIf optType3.Checked = True Then
            ShowData_3()
        End If


        'ห้องเรียน
        Dim ds As DataSet
        ' cboSchool's value is the school type concatenated with HID, and the query matches it
        ' against CONCAT(SCHOOL_TYPE, HID). MySqlHelper.EscapeString escapes quote characters so
        ' the value can sit inside the single-quoted literals.
        Dim schoolKey As String = MySqlHelper.EscapeString(CStr(cboSchool.SelectedValue))
        ' SELECT_TABLE receives the select list, the FROM clause and the WHERE/GROUP/ORDER tail as
        ' separate strings. The query lists the classes defined for the school's type and
        ' restricts them to classes recorded in n_school_type for the same key. The left join to
        ' n_school_class keeps classes that have no per-school record, and the rows are ordered by
        ' CLASS_CODE.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.HID,A.SCHOOL_TYPE,CLASS_CODE,CLASS_DESC", " n_school A JOIN l_schooltype_class B ON(A.SCHOOL_TYPE = B.SCHOOLTYPE_CODE) LEFT JOIN n_school_class C ON(A.HID = C.HID AND B.CLASS_CODE = C.CLASS AND A.SCHOOL_TYPE = C.SCHOOL_TYPE) ", " WHERE CONCAT(A.SCHOOL_TYPE,A.HID) = '" & schoolKey & "' AND CLASS_CODE IN(SELECT CLASS FROM n_school_type WHERE CONCAT(SCHOOL_TYPE,HID) = '" & schoolKey & "')  GROUP BY A.HID,C.SCHOOL_TYPE,CLASS_CODE ORDER BY CLASS_CODE ")
        ' If the school has no matching classes, cboClass is left bound to its previous data.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboClass
                ' DataSource is set before DisplayMember and ValueMember, so SelectedValue on
                ' cboClass returns CLASS_CODE and the user sees CLASS_DESC. Index 0 is the lowest
                ' class code.
                .DataSource = ds.Tables(0)
                .DisplayMember = "CLASS_DESC"
                .ValueMember = "CLASS_CODE"
                .SelectedIndex = 0
            End With
        End If

    End Sub


    ''' <summary>
    ''' The second show button runs ShowDataName.
    ''' </summary>
    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowDataName()
    End Sub


End Class
