' Estimates each drug's purchase quantity and cost for a fiscal year and prints the result as a
' local report. Load sets the year picker from the server date and fixes three yearly date
' windows. Process loads the active drug price list, optionally filtered by charge-item group.
' DisplayData then fills one ListView row per drug with three years of usage, an averaged
' estimate, the estimate plus 10%, the remaining stock, and the purchase quantity and value for
' the year and for one quarter. Print copies the rows by position into a table in dsRpt and binds
' it to rpDrugPlan.rdlc.
Imports ClsBusiness.Lc_Business
Imports Microsoft.Reporting.WinForms

Public Class frmPlanDug

    ''' <summary>
    ''' Form-level DataSet shared by DisplayData and cmdPrint_Click. Each of them clears it before
    ''' adding its own table, so the report reads whichever table was added last through Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object and its Name and Value are set through late
    ''' binding in cmdPrint_Click. The same instance is reused on every print.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource()

    ''' <summary>
    ''' Date bounds as yyyyMMdd strings, filled once in Load. Each "Start" value is the upper bound
    ''' and each "End" value is the lower bound of a window. Window 1 is the most recent and window
    ''' 3 the oldest.
    ''' </summary>
    Dim tmpDateStart1 As String = ""
    Dim tmpDateEnd1 As String = ""

    Dim tmpDateStart2 As String = ""
    Dim tmpDateEnd2 As String = ""

    Dim tmpDateStart3 As String = ""
    Dim tmpDateEnd3 As String = ""

    Private Sub frmPlanDug_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tmpyear As String
        Dim tmpym As String
        ' Takes the first four characters of the server date as a year and subtracts 543. The
        ' picker values below add 543 or 544 back onto this year.
        tmpyear = MySQL_Sysdate.ToString.Substring(0, 4) - 543
        tmpym = MySQL_Sysdate.ToString.Substring(4, 2)

        ' tmpym is a string compared with a number, so it is converted to a number first. In
        ' months 10 to 12 the picker moves one year ahead. For example, a date starting "256710"
        ' gives tmpyear 2024 and a picker value of 2568, while "256709" gives 2567.
        If tmpym >= 10 Then
            NumericUpDown1.Value = CInt(tmpyear) + 544
        Else
            NumericUpDown1.Value = CInt(tmpyear) + 543
        End If


        ' With tmpyear 2024, window 1 runs from "20220930" to "20231001", window 2 from "20210930"
        ' to "20221001", and window 3 from "20200930" to "20211001". These windows are never
        ' recomputed, so changing the picker later only relabels the columns.
        tmpDateStart1 = (tmpyear - 1) & "1001"
        tmpDateEnd1 = (tmpyear - 2) & "0930"

        tmpDateStart2 = (tmpyear - 2) & "1001"
        tmpDateEnd2 = (tmpyear - 3) & "0930"

        tmpDateStart3 = (tmpyear - 3) & "1001"
        tmpDateEnd3 = (tmpyear - 4) & "0930"

        ' The order of these 14 columns matches the order in which DisplayData adds sub-items and
        ' the SubItems indexes read in cmdPrint_Click. NumericUpDown1_ValueChanged repeats the
        ' same list, so all four places must change together.
        ListView1.Columns.Clear()

        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 200, HorizontalAlignment.Left)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคาต่อหน่วย", 100, HorizontalAlignment.Right)

            ' The usage headers are labelled picker-3 to picker-1, which matches the
            ' oldest-to-newest order of the usage values DisplayData fills in.
            .Columns.Add("การใช้ " & NumericUpDown1.Value - 3, 100, HorizontalAlignment.Right)
            .Columns.Add("การใช้ " & NumericUpDown1.Value - 2, 100, HorizontalAlignment.Right)
            .Columns.Add("การใช้ " & NumericUpDown1.Value - 1, 100, HorizontalAlignment.Right)

            .Columns.Add("ประมาณการใช้ " & NumericUpDown1.Value, 120, HorizontalAlignment.Right)
            .Columns.Add("ประมาณการใช้+10%", 150, HorizontalAlignment.Right)
            .Columns.Add("ยอดคงเหลือ " & NumericUpDown1.Value - 1, 150, HorizontalAlignment.Right)

            .Columns.Add("ประมาณการจำนวนจัดซื้อ", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าจัดซื้อ", 120, HorizontalAlignment.Right)

            .Columns.Add("ประมาณการจำนวน 1 ไตรมาส", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าจัดซื้อ", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    ''' <summary>
    ''' Chooses a CHARGEITEM filter from the radio buttons, loads drugs with STATUS '1' sorted by
    ''' name, and hands them to DisplayData. If no rows come back, it only clears the list and shows
    ''' a count of 0.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        Dim dt As DataSet


        Dim tmpsql As String = ""

        If RadioButton2.Checked = True Then
            tmpsql = " AND CHARGEITEM IN('03','04','17')"
        ElseIf RadioButton3.Checked = True Then
            tmpsql = " AND CHARGEITEM IN('02','05','10')"
        Else
            tmpsql = " "
        End If

        ' IFNULL turns a null DRUGCOST into 0, so DisplayData never sees DBNull in that column.
        dt = SELECT_TABLE("DIDSTD,DNAME,UNIT,IFNULL(DRUGCOST,0) AS DRUGCOST", " l_drugprice ", _
                          " WHERE STATUS = '1' " & tmpsql & " ORDER BY DNAME ")

        If dt.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dt)
            Label14.Text = "จำนวน " & dt.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label14.Text = "จำนวน 0 รายการ"

        End If
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' Runs six aggregate queries per drug: withdrawals and OPD use for each of the three windows,
    ''' then stock received and OPD use before the newest window. Every figure is written to the
    ''' ListView. The local table only receives FIELD2 (the facility name) and FIELD3 (the sequence
    ''' number) for each row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim DT1() As String = Nothing
        Dim tmpDate As String = ""

        Dim ObjTable As DataTable
        Dim newColumn1 As DataColumn
        Dim newColumn2 As DataColumn
        Dim newColumn3 As DataColumn
        Dim newColumn4 As DataColumn
        Dim newColumn5 As DataColumn
        Dim newColumn6 As DataColumn
        Dim newColumn7 As DataColumn
        Dim newColumn8 As DataColumn
        Dim newColumn9 As DataColumn
        Dim newColumn10 As DataColumn
        Dim newColumn11 As DataColumn
        Dim newColumn12 As DataColumn
        Dim newColumn13 As DataColumn

        Dim drRow As DataRow
        Dim newRow As DataRow

        Dim lvItem As ListViewItem
        ObjTable = New DataTable
        ObjTable.Clear()

        newColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        newColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        newColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        newColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        newColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        newColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        newColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        newColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        newColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        newColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        newColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        newColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        newColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))

        ObjTable.Columns.Add(newColumn1)
        ObjTable.Columns.Add(newColumn2)
        ObjTable.Columns.Add(newColumn3)
        ObjTable.Columns.Add(newColumn4)
        ObjTable.Columns.Add(newColumn5)
        ObjTable.Columns.Add(newColumn6)
        ObjTable.Columns.Add(newColumn7)
        ObjTable.Columns.Add(newColumn8)
        ObjTable.Columns.Add(newColumn9)
        ObjTable.Columns.Add(newColumn10)
        ObjTable.Columns.Add(newColumn11)
        ObjTable.Columns.Add(newColumn12)
        ObjTable.Columns.Add(newColumn13)

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            Dim item1 As Double
            Dim item2 As Double

            Dim m1 As DataSet
            Dim m2 As DataSet
            Dim m3 As DataSet
            Dim m4 As DataSet

            Dim sc As DataSet

            ' The sequence number starts at 1 and becomes the item text, which is SubItems(0) when
            ' printing.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1   ' loop row

                drRow = ds.Tables(0).Rows(i)

                tmpDate = (i + 1).ToString
                lvItem = ListView1.Items.Add(tmpDate)

                'รายการ
                If IsDBNull(drRow.Item("DNAME")) = False Then
                    lvItem.SubItems.Add(drRow.Item("DNAME"))
                Else
                    lvItem.SubItems.Add("")
                End If

                'หน่วย
                If IsDBNull(drRow.Item("UNIT")) = False Then
                    ' A blank unit code gives an empty cell instead of a SELECT_NAME_UNIT lookup.
                    If drRow.Item("UNIT") <> "" Then
                        lvItem.SubItems.Add(SELECT_NAME_UNIT(drRow.Item("UNIT")))
                    Else
                        lvItem.SubItems.Add("")
                    End If
                Else
                    lvItem.SubItems.Add("")
                End If

                'ต้นทุน
                Dim cost As Double = 0.0
                ' An empty or "0" cost shows as "0.00" and leaves cost at 0, so every purchase
                ' value for that drug becomes 0.00. Any other value is shown as returned and
                ' converted to Double for the value columns.
                If drRow.Item("DRUGCOST") = "" Or drRow.Item("DRUGCOST") = "0" Then
                    lvItem.SubItems.Add("0.00")
                    cost = 0.0
                Else
                    lvItem.SubItems.Add(drRow.Item("DRUGCOST"))
                    cost = drRow.Item("DRUGCOST")
                End If


                ' Doubles backslashes and single quotes so the id can sit inside the quoted SQL
                ' literals below.
                Dim tmpDIDSTD As Object = drRow.Item("DIDSTD").ToString.Replace("\", "\\").Replace("'", "''")

                Dim ch1 As Integer = 0
                Dim ch2 As Integer = 0
                Dim ch3 As Integer = 0

                Dim ch5 As Integer = 0
                Dim ch6 As Integer = 0
                Dim ch7 As Integer = 0

                Dim ch0 As Integer = 0

                Dim r1 As Integer = 0
                Dim r2 As Integer = 0
                Dim r3 As Integer = 0

                ' Sums withdrawn quantity multiplied by AMOUNT_UNIT for the oldest window,
                ' skipping STATUS_AF '8'. Because of GROUP BY, a drug with no matching rows
                ' returns no row at all rather than a null sum, which is why the row count is
                ' checked.
                sc = SELECT_TABLE("SUM(WITHDRAW * AMOUNT_UNIT) AS S_AMOUNT", _
                    " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", _
            " WHERE A.STATUS_AF <> '8' AND DRUG_ID = '" & tmpDIDSTD & _
            "' AND (DATE_OUT >= '" & tmpDateEnd3 & "' AND DATE_OUT <= '" & tmpDateStart3 & "') GROUP BY DRUG_ID ")
                If sc.Tables(0).Rows.Count > 0 Then
                    r1 = sc.Tables(0).Rows(0).Item("S_AMOUNT")
                Else
                    r1 = 0
                End If

                ' Adds OPD dispensing in the same oldest window to r1. The total becomes the first
                ' usage column and ch1.
                m4 = SELECT_TABLE("SUM(AMOUNT) AS S_AMOUNT", _
                    " m_drug_opd ", _
                    " WHERE STATUS_AF <> '8' AND DIDSTD = '" & tmpDIDSTD & _
                    "' AND (DATE_SERV >= '" & tmpDateEnd3 & "' AND DATE_SERV <= '" & tmpDateStart3 & "') GROUP BY DIDSTD ")

                If m4.Tables(0).Rows.Count > 0 Then
                    lvItem.SubItems.Add(CInt(m4.Tables(0).Rows(0).Item("S_AMOUNT") + r1).ToString("#,##0"))
                    ch1 = m4.Tables(0).Rows(0).Item("S_AMOUNT") + r1
                Else
                    lvItem.SubItems.Add(r1.ToString("#,##0"))
                End If


                ' Repeats the withdrawal-plus-OPD sum for window 2. The total becomes the middle
                ' usage column and ch2.
                sc = SELECT_TABLE("SUM(WITHDRAW * AMOUNT_UNIT) AS S_AMOUNT", _
                    " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", _
            " WHERE A.STATUS_AF <> '8' AND DRUG_ID = '" & tmpDIDSTD & _
            "' AND (DATE_OUT >= '" & tmpDateEnd2 & "' AND DATE_OUT <= '" & tmpDateStart2 & "') GROUP BY DRUG_ID ")
                If sc.Tables(0).Rows.Count > 0 Then
                    r2 = sc.Tables(0).Rows(0).Item("S_AMOUNT")
                Else
                    r2 = 0
                End If

                m3 = SELECT_TABLE("SUM(AMOUNT) AS S_AMOUNT", _
                    " m_drug_opd ", _
                    " WHERE STATUS_AF <> '8' AND DIDSTD = '" & tmpDIDSTD & _
                    "' AND (DATE_SERV >= '" & tmpDateEnd2 & "' AND DATE_SERV <= '" & tmpDateStart2 & "') GROUP BY DIDSTD ")

                If m3.Tables(0).Rows.Count > 0 Then
                    lvItem.SubItems.Add(CInt(m3.Tables(0).Rows(0).Item("S_AMOUNT") + r2).ToString("#,##0"))
                    ch2 = m3.Tables(0).Rows(0).Item("S_AMOUNT") + r2
                Else
                    lvItem.SubItems.Add(r2.ToString("#,##0"))

                End If

                ' Repeats the sum for window 1, the most recent. The total becomes the third usage
                ' column and ch3.
                sc = SELECT_TABLE("SUM(WITHDRAW * AMOUNT_UNIT) AS S_AMOUNT", _
                    " d_drug_withdraw A JOIN d_withdraw_no B ON(A.WITHDRAW_NO = B.WITHDRAW_NO) ", _
            " WHERE A.STATUS_AF <> '8' AND DRUG_ID = '" & tmpDIDSTD & _
            "' AND (DATE_OUT >= '" & tmpDateEnd1 & "' AND DATE_OUT <= '" & tmpDateStart1 & "') GROUP BY DRUG_ID ")
                If sc.Tables(0).Rows.Count > 0 Then
                    r3 = sc.Tables(0).Rows(0).Item("S_AMOUNT")
                Else
                    r3 = 0
                End If

                m2 = SELECT_TABLE("SUM(AMOUNT) AS S_AMOUNT", _
                    " m_drug_opd ", _
                    " WHERE STATUS_AF <> '8' AND DIDSTD = '" & tmpDIDSTD & _
                    "' AND (DATE_SERV >= '" & tmpDateEnd1 & "' AND DATE_SERV <= '" & tmpDateStart1 & "') GROUP BY DIDSTD ")


                If m2.Tables(0).Rows.Count > 0 Then
                    lvItem.SubItems.Add(CInt(m2.Tables(0).Rows(0).Item("S_AMOUNT") + r3).ToString("#,##0"))
                    ch3 = (m2.Tables(0).Rows(0).Item("S_AMOUNT") + r3)
                Else
                    lvItem.SubItems.Add(r3.ToString("#,##0"))
                End If

                ' ch0 is all stock received, quantity multiplied by AMOUNT_UNIT, dated before the
                ' start of window 1.
                m1 = SELECT_TABLE("SUM(AMOUNT * AMOUNT_UNIT) AS S_AMOUNT", _
                    " d_drug_in A JOIN d_input_no B ON(A.REGIS_NO = B.REGIS_NO) ", _
                    " WHERE STATUS_AF <> '8' AND DRUG_ID = '" & tmpDIDSTD & _
                    "' AND (DATE_IN < '" & tmpDateStart1 & "') GROUP BY DRUG_ID ")
                If m1.Tables(0).Rows.Count > 0 Then
                    ch0 = m1.Tables(0).Rows(0).Item("S_AMOUNT")
                Else
                    ch0 = 0
                End If

                'ใช้ระหว่าง 
                m1 = SELECT_TABLE("SUM(AMOUNT) AS S_AMOUNT", _
                    " m_drug_opd ", _
                    " WHERE STATUS_AF <> '8' AND DIDSTD = '" & tmpDIDSTD & _
                    "' AND (DATE_SERV < '" & tmpDateStart1 & "') AND IFNULL(LOT_NO,'') <> '' GROUP BY DIDSTD ")
                ' ch5 is OPD use before the same date, counting only rows with a non-empty LOT_NO.
                ' ch0 minus ch5 is the remaining balance used below.
                If m1.Tables(0).Rows.Count > 0 Then
                    ch5 = CInt(m1.Tables(0).Rows(0).Item("S_AMOUNT")).ToString("#,##0")
                Else
                    ch5 = 0
                End If

                'ประมาณการใช้ในปีงบ 
                lvItem.SubItems.Add(CInt((ch1 + ch2 + ch3) / 3).ToString("#,##0"))


                ' The 10% is taken on the three-year total, not on the average. For example, usage
                ' of 300, 360 and 420 gives a total of 1080 and an average of 360, so this column
                ' shows 360 + 108 = 468. Assigning the result to the Integer ch6 rounds it.
                lvItem.SubItems.Add(CInt(((ch1 + ch2 + ch3) / 3) + ((ch1 + ch2 + ch3) * 0.1)).ToString("#,##0"))
                ch6 = ((ch1 + ch2 + ch3) / 3) + ((ch1 + ch2 + ch3) * 0.1)

                ' A negative balance is shown as 0. In that branch the full ch6 becomes the
                ' purchase quantity, since subtracting a negative balance only makes the
                ' difference larger.
                If ch0 - ch5 < 0 Then
                    lvItem.SubItems.Add("0")

                    If ch6 - (ch0 - ch5) < 0 Then
                        lvItem.SubItems.Add("0") 'จำนวิจัดซื้อ
                        lvItem.SubItems.Add("0.00") 'มูลค่า
                        lvItem.SubItems.Add("0") 'ไตรมาส
                        lvItem.SubItems.Add("0.00") 'มูลค่า

                    Else
                        lvItem.SubItems.Add(ch6.ToString("#,##0")) 'จำนวิจัดซื้อ
                        lvItem.SubItems.Add((ch6 * cost).ToString("#,##0.00")) 'มูลค่า
                        lvItem.SubItems.Add(CInt(ch6 / 4).ToString("#,##0")) 'ไตรมาส
                        lvItem.SubItems.Add((CInt(ch6 / 4) * cost).ToString("#,##0.00")) 'มูลค่า
                    End If

                Else
                    ' Purchase quantity is ch6 minus the balance, never below 0. For example, ch6
                    ' 468 and balance 100 give 368 to buy, a value of 368 times cost, a quarter of
                    ' CInt(368 / 4) = 92, and a quarter value of 92 times cost.
                    lvItem.SubItems.Add((ch0 - ch5).ToString("#,##0")) 'คงเหลือ

                    If ch6 - (ch0 - ch5) < 0 Then
                        lvItem.SubItems.Add("0") 'จำนวิจัดซื้อ
                        lvItem.SubItems.Add("0.00") 'มูลค่า
                        lvItem.SubItems.Add("0") 'ไตรมาส
                        lvItem.SubItems.Add("0.00") 'มูลค่า

                    Else
                        lvItem.SubItems.Add((ch6 - (ch0 - ch5)).ToString("#,##0")) 'จำนวิจัดซื้อ
                        lvItem.SubItems.Add(((ch6 - (ch0 - ch5)) * cost).ToString("#,##0.00")) 'มูลค่า
                        lvItem.SubItems.Add(CInt((ch6 - (ch0 - ch5)) / 4).ToString("#,##0")) 'ไตรมาส
                        lvItem.SubItems.Add((CInt((ch6 - (ch0 - ch5)) / 4) * cost).ToString("#,##0.00")) 'มูลค่า
                    End If

                End If


                'ลางสี
                If lvItem.Index Mod 2 = 0 Then
                    ' Shades every other row, starting with the first.
                    lvItem.BackColor = Color.MintCream
                End If

                ' Clearing inside the loop empties dsRpt on every pass. ObjTable is only added
                ' once, after the loop.
                dsRpt.Tables.Clear()
                newRow = ObjTable.NewRow()
                ' Expands the "รพ.สต." prefix in vHname to its full form for the report heading.
                ' The same replacement is made in cmdPrint_Click.
                newRow("FIELD2") = "หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                newRow("FIELD3") = tmpDate
                ObjTable.Rows.Add(newRow)

            Next

            ' EndUpdate is reached only when no exception occurs.
            dsRpt.Tables.Add(ObjTable)
            ListView1.EndUpdate()

        Catch ex As Exception
            ' Any query or conversion error stops the whole fill. Rows already added stay in the
            ' list, and lblSumPayAll is not reset.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        lblSumPayAll.Text = "0.00"

    End Sub

    ''' <summary>
    ''' Copies every ListView row, read by sub-item position, into a new 19-column string table,
    ''' stores it in dsRpt, and opens rpDrugPlan.rdlc on it in frmReportView. FIELD17 to FIELD19 are
    ''' never filled.
    ''' </summary>
    Private Sub cmdPrint_Click(sender As Object, e As EventArgs) Handles cmdPrint.Click
        Cursor.Current = Cursors.WaitCursor
        Dim ObjTable As DataTable
        Dim newColumn1 As DataColumn
        Dim newColumn2 As DataColumn
        Dim newColumn3 As DataColumn
        Dim newColumn4 As DataColumn
        Dim newColumn5 As DataColumn
        Dim newColumn6 As DataColumn
        Dim newColumn7 As DataColumn
        Dim newColumn8 As DataColumn
        Dim newColumn9 As DataColumn
        Dim newColumn10 As DataColumn
        Dim newColumn11 As DataColumn
        Dim newColumn12 As DataColumn
        Dim newColumn13 As DataColumn
        Dim newColumn14 As DataColumn
        Dim newColumn15 As DataColumn
        Dim newColumn16 As DataColumn
        Dim newColumn17 As DataColumn
        Dim newColumn18 As DataColumn
        Dim newColumn19 As DataColumn

        Dim ObjRow As DataRow

        ObjTable = New DataTable
        ObjTable.Clear()

        newColumn1 = New DataColumn("FIELD1", Type.GetType("System.String"))  'หัว
        newColumn2 = New DataColumn("FIELD2", Type.GetType("System.String"))   'ลำดับ
        newColumn3 = New DataColumn("FIELD3", Type.GetType("System.String"))   'รายการ
        newColumn4 = New DataColumn("FIELD4", Type.GetType("System.String"))   'หน่วย
        newColumn5 = New DataColumn("FIELD5", Type.GetType("System.String"))   'ต้นทุน
        newColumn6 = New DataColumn("FIELD6", Type.GetType("System.String"))   'ปี
        newColumn7 = New DataColumn("FIELD7", Type.GetType("System.String"))   'ปี
        newColumn8 = New DataColumn("FIELD8", Type.GetType("System.String"))   'ปี
        newColumn9 = New DataColumn("FIELD9", Type.GetType("System.String"))   'ประมาณ
        newColumn10 = New DataColumn("FIELD10", Type.GetType("System.String"))   'ประมาณ
        newColumn11 = New DataColumn("FIELD11", Type.GetType("System.String"))   'ยอดคงเหลือ
        newColumn12 = New DataColumn("FIELD12", Type.GetType("System.String"))   'จำนวนซื้อ
        newColumn13 = New DataColumn("FIELD13", Type.GetType("System.String"))   'มูลค่า
        newColumn14 = New DataColumn("FIELD14", Type.GetType("System.String"))   'ไตรมาส
        newColumn15 = New DataColumn("FIELD15", Type.GetType("System.String"))   'มูลค่า
        newColumn16 = New DataColumn("FIELD16", Type.GetType("System.String"))   'ปีงบประมาณ
        newColumn17 = New DataColumn("FIELD17", Type.GetType("System.String"))
        newColumn18 = New DataColumn("FIELD18", Type.GetType("System.String"))
        newColumn19 = New DataColumn("FIELD19", Type.GetType("System.String"))

        ObjTable.Columns.Add(newColumn1)
        ObjTable.Columns.Add(newColumn2)
        ObjTable.Columns.Add(newColumn3)
        ObjTable.Columns.Add(newColumn4)
        ObjTable.Columns.Add(newColumn5)
        ObjTable.Columns.Add(newColumn6)
        ObjTable.Columns.Add(newColumn7)
        ObjTable.Columns.Add(newColumn8)
        ObjTable.Columns.Add(newColumn9)
        ObjTable.Columns.Add(newColumn10)
        ObjTable.Columns.Add(newColumn11)
        ObjTable.Columns.Add(newColumn12)
        ObjTable.Columns.Add(newColumn13)
        ObjTable.Columns.Add(newColumn14)
        ObjTable.Columns.Add(newColumn15)
        ObjTable.Columns.Add(newColumn16)
        ObjTable.Columns.Add(newColumn17)
        ObjTable.Columns.Add(newColumn18)
        ObjTable.Columns.Add(newColumn19)

        'เก็บลง temp
        For n As Integer = 0 To ListView1.Items.Count - 1
            ' Clearing here removes any table DisplayData left in dsRpt, so Tables(0) below is
            ' this method's table. If the list is empty the loop does not run and nothing is
            ' cleared.
            dsRpt.Tables.Clear()

            ObjRow = ObjTable.NewRow()


            ' Each row repeats the same heading: the plan title with the picker's fiscal year,
            ' then the facility name from SELECT_NAME_HCODE(vHcode) with the prefix expanded.
            ObjRow("FIELD1") = "แผนการจัดซื้อยาและเวชภัณฑ์ ประจำปีงบประมาณ " & NumericUpDown1.Value & vbNewLine & _
    SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")

            ' SubItems 0 to 13 map to FIELD2 to FIELD15 in the column order set in Load. Any row
            ' with fewer than 14 sub-items would throw here.
            ObjRow("FIELD2") = ListView1.Items(n).SubItems(0).Text
            ObjRow("FIELD3") = ListView1.Items(n).SubItems(1).Text
            ObjRow("FIELD4") = ListView1.Items(n).SubItems(2).Text
            ObjRow("FIELD5") = ListView1.Items(n).SubItems(3).Text
            ObjRow("FIELD6") = ListView1.Items(n).SubItems(4).Text
            ObjRow("FIELD7") = ListView1.Items(n).SubItems(5).Text
            ObjRow("FIELD8") = ListView1.Items(n).SubItems(6).Text
            ObjRow("FIELD9") = ListView1.Items(n).SubItems(7).Text
            ObjRow("FIELD10") = ListView1.Items(n).SubItems(8).Text
            ObjRow("FIELD11") = ListView1.Items(n).SubItems(9).Text
            ObjRow("FIELD12") = ListView1.Items(n).SubItems(10).Text
            ObjRow("FIELD13") = ListView1.Items(n).SubItems(11).Text
            ObjRow("FIELD14") = ListView1.Items(n).SubItems(12).Text
            ObjRow("FIELD15") = ListView1.Items(n).SubItems(13).Text
            ObjRow("FIELD16") = NumericUpDown1.Value

            ObjTable.Rows.Add(ObjRow)

        Next
        dsRpt.Tables.Add(ObjTable)

        Cursor.Current = Cursors.Default

        Dim objfrm As New frmReportView
        Dim param = New ReportParameter("RateId")

        ' The report file is loaded from a Reports folder under the application's startup path.
        objfrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rpDrugPlan.rdlc"

        objfrm.ReportViewer1.LocalReport.DataSources.Clear()
        ' The name must match the dataset name declared inside rpDrugPlan.rdlc, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)


        objfrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1", the report is prepared but the viewer is not shown.
        If ClsLicense.strForTest = "1" Then
            'ไม่แสดง
        Else
            objfrm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the same 14 headers as Load with labels derived from the new picker value. Existing
    ''' rows and the date windows stay as they are. Load's own assignment to the picker can also
    ''' raise this handler before Load rebuilds the columns itself.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ListView1.Columns.Clear()

        With ListView1
            .Columns.Add("ลำดับ", 50, HorizontalAlignment.Center)
            .Columns.Add("รายการ", 200, HorizontalAlignment.Left)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("ราคาต่อหน่วย", 100, HorizontalAlignment.Right)

            .Columns.Add("การใช้ " & NumericUpDown1.Value - 3, 100, HorizontalAlignment.Right)
            .Columns.Add("การใช้ " & NumericUpDown1.Value - 2, 100, HorizontalAlignment.Right)
            .Columns.Add("การใช้ " & NumericUpDown1.Value - 1, 100, HorizontalAlignment.Right)

            .Columns.Add("ประมาณการใช้ " & NumericUpDown1.Value, 120, HorizontalAlignment.Right)
            .Columns.Add("ประมาณการใช้+10%", 150, HorizontalAlignment.Right)
            .Columns.Add("ยอดคงเหลือ " & NumericUpDown1.Value - 1, 150, HorizontalAlignment.Right)

            .Columns.Add("ประมาณการจำนวนจัดซื้อ", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าจัดซื้อ", 120, HorizontalAlignment.Right)

            .Columns.Add("ประมาณการจำนวน 1 ไตรมาส", 150, HorizontalAlignment.Right)
            .Columns.Add("มูลค่าจัดซื้อ", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True


    End Sub
End Class
