' Builds three views of the population by insurance right from MySQL data returned by
' ClsBusiness.Lc_Business.SELECT_TABLE. The first is a per-village summary: ShowData groups the
' counts and DisplayData fills ListView1, the Chart2 points and the dsRpt2 report table. The
' second is a per-person list: ShowDataName filters persons and DisplayData2 fills ListView2 and
' dsRpt. The third is an overall summary: Button1 counts everyone into tmpAll, then DisplayData3
' builds dsRpt3 and the report is shown at once. Each print path binds its dataset's first table
' to the shared CurrentReportDataSource as DataSet20F, so a list must be filled before it can be
' printed.
Imports MySql.Data.MySqlClient

Imports Microsoft.Reporting.WinForms

Public Class frmPopRight
    Dim tmpAge1 As String = ""
    Dim tmpAge2 As String = ""
    Dim ds As DataSet
    ''' <summary>
    ''' Report table for the per-person list. DisplayData2 refills it and cmdPrintReport2 reads its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Report table for the per-village summary. DisplayData refills it and cmdPrintReport1 reads
    ''' its Tables(0).
    ''' </summary>
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Report table for the overall summary. DisplayData3 refills it and Button1 binds its
    ''' Tables(0).
    ''' </summary>
    Dim dsRpt3 As New DataSet
    ''' <summary>
    ''' One report data source object is reused by all three print paths. Each path sets its Name
    ''' and value, then adds it to a new viewer whose DataSources were just cleared.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Denominator for the percentages in DisplayData3. Button1 assigns it from the overall count
    ''' before calling DisplayData3, so that order has to be kept.
    ''' </summary>
    Dim tmpAll As Integer = 0

    ''' <summary>
    ''' The print buttons start disabled because their report tables stay empty until a list has
    ''' been shown. cboShow starts disabled and is enabled only when CheckBox1 is unchecked.
    ''' </summary>
    Private Sub frmPopRight_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmdPrintReport1.Enabled = False
        cmdPrintReport2.Enabled = False
        cboShow.Enabled = False

        ' The village values come from l_area joined to l_cat on province, amphur and tambol. The
        ' value TV is the tambol id followed by the village, which is the same shape ShowDataName
        ' compares against CONCAT(C.TAMBON,C.VILLAGE).
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' When the query returns no rows the combo gets no data source, and its SelectedValue
        ' later converts to an empty string in ShowDataName.
        If (objDS.Tables(0).Rows.Count > 0) Then
            With cboVillage
                .DataSource = objDS.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        ' Grouping by INSTYPE_TYPE makes each type appear once in the combo. Its CODE value is
        ' what ShowDataName compares with INSTYPE_TYPE.
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("INSTYPE_NAME AS INSTYPE,INSTYPE_TYPE AS CODE", "l_instype_new", " GROUP BY INSTYPE_TYPE ORDER BY INSTYPE_TYPE")
        If (ds1.Tables(0).Rows.Count > 0) Then
            With cboShow
                .DataSource = ds1.Tables(0)
                .DisplayMember = "INSTYPE"
                .ValueMember = "CODE"
                .SelectedIndex = 0
            End With
        End If

        ''ListView1
        With ListView1
            ' The first two columns have zero width. They carry the raw tambon and village codes
            ' as the item text and the first sub-item, which keeps the visible village label at
            ' sub-item index 2, where DisplayData copies it into the report.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("ข้าราชการ", 120, HorizontalAlignment.Right)
            .Columns.Add("ประกันสังคม", 120, HorizontalAlignment.Right)
            .Columns.Add("ประกันสุขภาพ", 120, HorizontalAlignment.Right)
            .Columns.Add("ต่างด้าว", 120, HorizontalAlignment.Right)
            .Columns.Add("อื่นๆ", 120, HorizontalAlignment.Right)
            .Columns.Add("รวม", 120, HorizontalAlignment.Right)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            ' The ROWID and birth-date columns have zero width, so they travel with each row
            ' without being shown. DisplayData2 adds sub-items in exactly this column order.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ(รหัสเดิม)", 100, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตร", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มใช้สิทธิ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันหมดอายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการรอง", 150, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
    End Sub


    ''' <summary>
    ''' The wait cursor covers the synchronous query and list fill in ShowData.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click
        Cursor.Current = Cursors.WaitCursor
        ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Counts persons per hospital, tambon and village, splits them into five right types with
    ''' conditional SUMs, and passes the grouped rows to DisplayData.
    ''' </summary>
    Private Sub ShowData()
        ' Each SUM(CASE ...) adds 1 for a person whose card type equals that code. A village with
        ' three '01' cards and one '03' card gets OFC 3 and UCS 1. Types outside the five listed
        ' codes raise only m_COUNT, so the five columns can sum to less than the total. Because
        ' l_instype_new is joined on B.INSTYPE_NEW, a person is counted only when a card's
        ' INSTYPE_NEW matches an INSTYPE_CODE. Homes with a null or empty village are excluded.
        Dim objDS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.HOSPCODE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON," & _
                                                        "SUM(CASE WHEN D.INSTYPE_TYPE = '01' THEN 1 ELSE 0 END) AS OFC," & _
                                                        "SUM(CASE WHEN D.INSTYPE_TYPE = '02' THEN 1 ELSE 0 END) AS SSS," & _
                                                        "SUM(CASE WHEN D.INSTYPE_TYPE = '03' THEN 1 ELSE 0 END) AS UCS," & _
                                                        "SUM(CASE WHEN D.INSTYPE_TYPE = '05' THEN 1 ELSE 0 END) AS FRG," & _
                                                        "SUM(CASE WHEN D.INSTYPE_TYPE = '06' THEN 1 ELSE 0 END) AS OTH," & _
                                                        "COUNT(A.PID) AS m_COUNT", _
                                                        "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE) ", _
                                                        "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) " & _
                                                        "AND IFNULL(C.VILLAGE,'') <> '' " & _
                                                        "AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5')  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE ORDER BY C.TAMBON,C.VILLAGE ")

        ' The first print button is enabled only when rows were found, because cmdPrintReport1
        ' reads dsRpt2.Tables(0), which DisplayData fills.
        If objDS.Tables(0).Rows.Count > 0 Then
            DisplayData(objDS)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per village showing each right's count and its percentage of
    ''' that village's total, then adds a totals row. It also plots the five totals in Chart2 and
    ''' builds a fifteen-column string table for dsRpt2.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Age() As String = Nothing
        Dim dc As DataColumn
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        Dim dc5 As DataColumn
        Dim dc6 As DataColumn
        Dim dc7 As DataColumn
        Dim dc8 As DataColumn
        Dim dc9 As DataColumn
        Dim dc10 As DataColumn
        Dim dc11 As DataColumn
        Dim dc12 As DataColumn
        Dim dc13 As DataColumn
        Dim dc14 As DataColumn
        Dim dr As DataRow
        Dim dr1 As DataRow
        Dim objdt As DataTable
        Dim item6 As ListViewItem

        Dim cnt01 As Integer = 0
        Dim cnt02 As Integer = 0
        Dim cnt03 As Integer = 0
        Dim cnt04 As Integer = 0
        Dim cnt05 As Integer = 0
        Dim cnt06 As Integer = 0
        Dim cnt_total As Integer = 0
        Dim cnt4 As Integer = 0

        Dim p01 As Integer = 0
        Dim p02 As Integer = 0
        Dim p03 As Integer = 0
        Dim p04 As Integer = 0
        Dim p05 As Integer = 0
        Dim p06 As Integer = 0
        Dim pe1 As String = ""


        objdt = New DataTable
        objdt.Clear()

        ' Every report column is a string. dc1 holds FIELD10 and dc10 holds FIELD11, so the Add
        ' calls below still produce FIELD1 to FIELD15 in order.
        dc = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc1 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD15", Type.GetType("System.String"))

        objdt.Columns.Add(dc)
        objdt.Columns.Add(dc2)
        objdt.Columns.Add(dc3)
        objdt.Columns.Add(dc4)
        objdt.Columns.Add(dc5)
        objdt.Columns.Add(dc6)
        objdt.Columns.Add(dc7)
        objdt.Columns.Add(dc8)
        objdt.Columns.Add(dc9)
        objdt.Columns.Add(dc1)
        objdt.Columns.Add(dc10)
        objdt.Columns.Add(dc11)
        objdt.Columns.Add(dc12)
        objdt.Columns.Add(dc13)
        objdt.Columns.Add(dc14)

        Try
            ListView1.Items.Clear()
            ' Clearing the list and the chart points first lets Process be pressed again without
            ' stacking old rows or points.
            Chart2.Series("Series1").Points.Clear()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' dsRpt2 is cleared on every pass, yet it ends with one table, because objdt is
                ' added only once, after the loop.
                dsRpt2.Tables.Clear()

                dr1 = objdt.NewRow

                ' The hidden item text is the tambon code, which the query builds by running the
                ' changwat, ampur and tambon codes together.
                Dim item As ListViewItem = ListView1.Items.Add(dr("TAMBON"))

                item.SubItems.Add(dr("VILLAGE"))
                ' A tambon code of "000000" gets a fixed out-of-area label with no name lookup.
                ' Any other code gets its tambon name looked up, and the village is appended
                ' through CInt with format "0", so village "03" shows as 3.
                If (dr("TAMBON") <> "000000") Then
                    Dim tmpVillage As String = ""
                    tmpVillage = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(dr("TAMBON")) & " หมู่ " & CInt(dr("VILLAGE")).ToString("0")
                    item.SubItems.Add(tmpVillage)
                Else
                    Dim tmpVillage1 As String = "นอกเขตฯ"
                    item.SubItems.Add(tmpVillage1)
                End If

                ' Each cell shows the count, then its percentage of the village total. OFC 25 with
                ' M_COUNT 200 gives 25*100/200 = 12.5, shown as "25 (12.50)". The query's m_COUNT
                ' is found as M_COUNT because DataRow column lookup ignores case when the names do
                ' not clash.
                item.SubItems.Add(CInt(dr("OFC")).ToString("#,##0") + " (" + CDbl((dr("OFC") * 100) / dr("M_COUNT")).ToString("#0.00") + ")")
                item.SubItems.Add(CInt(dr("SSS")).ToString("#,##0") + " (" + CDbl((dr("SSS") * 100) / dr("M_COUNT")).ToString("#0.00") + ")")
                item.SubItems.Add(CInt(dr("UCS")).ToString("#,##0") + " (" + CDbl((dr("UCS") * 100) / dr("M_COUNT")).ToString("#0.00") + ")")
                item.SubItems.Add(CInt(dr("FRG")).ToString("#,##0") + " (" + CDbl((dr("FRG") * 100) / dr("M_COUNT")).ToString("#0.00") + ")")
                item.SubItems.Add(CInt(dr("OTH")).ToString("#,##0") + " (" + CDbl((dr("OTH") * 100) / dr("M_COUNT")).ToString("#0.00") + ")")
                item.SubItems.Add(CInt(dr("M_COUNT")).ToString("#,##0"))

                ' Rows at even indexes (the first, third and so on) get a MintCream background for
                ' striping.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If


                ' These running totals feed both the totals row and the chart. cnt06 sums the
                ' per-village totals and is the denominator for the totals row.
                cnt01 += CInt(dr("OFC"))
                cnt02 += CInt(dr("SSS"))
                cnt03 += CInt(dr("UCS"))
                cnt04 += CInt(dr("FRG"))
                cnt05 += CInt(dr("OTH"))
                cnt06 += CInt(dr("M_COUNT"))

                ''add to table
                dr1("FIELD1") = " หน่วยบริการ : " + ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' Each report row repeats the unit name for vHcode, with its abbreviation replaced
                ' by the long form, and the title in FIELD4. FIELD3 takes the visible village
                ' label from sub-item 2, and FIELD5 to FIELD10 take the raw counts, which the
                ' string columns convert.
                dr1("FIELD4") = "แสดงข้อมูลจำนวนและร้อยละของประชากรแยกรายสิทธิ"
                dr1("FIELD3") = item.SubItems(2).Text
                dr1("FIELD5") = dr("OFC")
                dr1("FIELD6") = dr("SSS")
                dr1("FIELD7") = dr("UCS")
                dr1("FIELD8") = dr("FRG")
                dr1("FIELD9") = dr("OTH")
                dr1("FIELD10") = dr("M_COUNT")

                objdt.Rows.Add(dr1)
            Next

            ' The finished table becomes the only table in dsRpt2, which cmdPrintReport1 reads as
            ' Tables(0).
            dsRpt2.Tables.Add(objdt)

            ' add a total line
            item6 = ListView1.Items.Add("")
            item6.SubItems.Add("")
            item6.SubItems.Add("รวม")
            ' The totals row uses the grand total as the denominator. cnt01 = 40 with cnt06 = 400
            ' shows "40 (10.00)". The / operator always divides as Double, so small shares are not
            ' truncated.
            item6.SubItems.Add(cnt01.ToString("#,##0") + " (" + ((cnt01 * 100) / cnt06).ToString("#0.00") + ")")
            item6.SubItems.Add(cnt02.ToString("#,##0") + " (" + ((cnt02 * 100) / cnt06).ToString("#0.00") + ")")
            item6.SubItems.Add(cnt03.ToString("#,##0") + " (" + ((cnt03 * 100) / cnt06).ToString("#0.00") + ")")
            item6.SubItems.Add(cnt04.ToString("#,##0") + " (" + ((cnt04 * 100) / cnt06).ToString("#0.00") + ")")
            item6.SubItems.Add(cnt05.ToString("#,##0") + " (" + ((cnt05 * 100) / cnt06).ToString("#0.00") + ")")
            item6.SubItems.Add(cnt06.ToString("#,##0"))

            ' The chart gets raw totals, one point per right type, in the same order as the list
            ' columns.
            Chart2.Series("Series1").Points.AddXY("ข้าราชการ", cnt01)
            Chart2.Series("Series1").Points.AddXY("ประกันสังคม", cnt02)
            Chart2.Series("Series1").Points.AddXY("ประกันสุขภาพ", cnt03)
            Chart2.Series("Series1").Points.AddXY("ต่างด้าว", cnt04)
            Chart2.Series("Series1").Points.AddXY("อื่นๆ", cnt05)

        Catch ex As System.Exception
            ' A failure anywhere in the fill is shown in a message box, and the method returns
            ' without rethrowing.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Opens rptPopRight.rdlc from the Reports folder under the startup path, with dsRpt2's table
    ''' bound as DataSet20F.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click
        Dim f As New frmReportView
        Dim rptPram As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPopRight.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt2.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is "1" the viewer is prepared but never shown. Any other
        ' value shows it modally.
        If ClsLicense.strForTest = "1" Then
        Else
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' cboShow is usable only while CheckBox1 is unchecked. This matches ShowDataName, which adds
    ''' the right-type filter only in that state.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            cboShow.Enabled = False
        Else
            cboShow.Enabled = True
        End If
    End Sub

    Private Sub cmdShow2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow2.Click
        ShowDataName()
    End Sub

    ''' <summary>
    ''' Builds the person-level query from the village and right selections, fills ListView2 and
    ''' dsRpt through DisplayData2, and updates the row-count label.
    ''' </summary>
    Private Sub ShowDataName()
        Cursor.Current = Cursors.WaitCursor

        ' Subtracts 543 from the first four characters of the server date, which VB converts to a
        ' number for the subtraction, then appends the next four characters. A value starting
        ' "25670315" gives "20240315".
        Dim dy As String = ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim tmpVill As String = ""
        Dim tmpBG As String = ""

        Dim tmpOld1 As String = ""
        Dim tmpShow As String = ""

        Dim objDS As DataSet

        ' The village filter compares CONCAT(C.TAMBON,C.VILLAGE) with cboVillage's value, which
        ' Load built the same way. Backslashes and single quotes are doubled so the value stays
        ' one MySQL string literal, so O'K becomes O''K.
        If chkVill.Checked = True Then
            Dim tmpVillValue As String = Convert.ToString(cboVillage.SelectedValue).Replace("\", "\\").Replace("'", "''")
            tmpVill = " AND CONCAT(C.TAMBON,C.VILLAGE) = '" & tmpVillValue & "'"
            tmpBG = " WHERE CONCAT(C.TAMBON,C.VILLAGE) = '" & tmpVillValue & "'"
        Else
            tmpVill = ""
        End If
        ' Unchecked means one right type, so INSTYPE_TYPE must equal cboShow's code. Checked
        ' leaves tmpShow empty, so every type is listed.
        If CheckBox1.Checked = False Then
            tmpOld1 = ""
            tmpShow = " AND (INSTYPE_TYPE = '" & Convert.ToString(cboShow.SelectedValue).Replace("\", "\\").Replace("'", "''") & "')"
        End If

        ' Uses the same person and card filters as ShowData, plus the optional clauses. C.HOUSE+0
        ' makes MySQL sort house numbers numerically, so house "9" comes before "10".
        objDS = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,B.ROWID,HN,CID,PRENAME,NAME,LNAME,BIRTH,C.HOUSE,C.VILLAGE,B.INSTYPE_OLD,INSTYPE_NEW,INSID,STARTDATE,EXPIREDATE,MAIN,SUB,INSTYPE_DESC,B.D_UPDATE", "m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE)", _
                                         "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') " & _
                                         tmpShow & tmpOld1 & tmpVill & "  ORDER BY C.VILLAGE,C.HOUSE+0,NAME,LNAME ")

        ' The count label and the second print button follow the result. With no rows the list is
        ' cleared and printing is disabled, because dsRpt would still hold the previous table.
        If objDS.Tables(0).Rows.Count > 0 Then
            DisplayData2(objDS)
            Label17.Text = "จำนวน " & objDS.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            cmdPrintReport2.Enabled = True
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport2.Enabled = False
        End If

        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' Fills ListView2 with one item per person and, alongside it, a fourteen-column report row in
    ''' dsRpt. Each field is null-checked and falls back to "-" or an empty string, so every item
    ''' gets its sub-items in column order.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Age() As String = Nothing
        Dim dc As DataColumn
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        Dim dc5 As DataColumn
        Dim dc6 As DataColumn
        Dim dc7 As DataColumn
        Dim dc8 As DataColumn
        Dim dc9 As DataColumn
        Dim dc10 As DataColumn
        Dim dc11 As DataColumn
        Dim dc12 As DataColumn
        Dim dc13 As DataColumn
        Dim dr As DataRow
        Dim dr1 As DataRow
        Dim objdt As DataTable
        Dim tmpBirth As String = ""
        Dim tmpBG As String = ""
        Dim tmpAge2 As String = ""
        Dim tmp1 As String
        Dim tmp2 As String = ""
        Dim tmp3 As String = ""
        Dim tmp4 As String = ""
        Dim tmp14 As String = ""
        Dim tmp5 As String = ""
        Dim tmp6 As String = ""
        Dim tmp8 As String = ""
        Dim tmpPreName As String = ""

        objdt = New DataTable
        objdt.Clear()

        ' dc1 again holds FIELD10, which keeps FIELD1 to FIELD14 in order.
        dc = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc1 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD14", Type.GetType("System.String"))

        objdt.Columns.Add(dc)
        objdt.Columns.Add(dc2)
        objdt.Columns.Add(dc3)
        objdt.Columns.Add(dc4)
        objdt.Columns.Add(dc5)
        objdt.Columns.Add(dc6)
        objdt.Columns.Add(dc7)
        objdt.Columns.Add(dc8)
        objdt.Columns.Add(dc9)
        objdt.Columns.Add(dc1)
        objdt.Columns.Add(dc10)
        objdt.Columns.Add(dc11)
        objdt.Columns.Add(dc12)
        objdt.Columns.Add(dc13)

        Dim tmpInstype As String = ""
        Dim tmpInstype1 As String = ""
        Dim tmpDate As String = ""
        Dim tmpHospcode As String = ""
        Dim tmpDATE1 As String = ""
        Dim tmpInstypeOLD As String = ""
        Dim tmpHospM As String = ""
        Dim tmpHospS As String = ""
        Dim tmpHN As String = ""
        Dim tmpRow As String = ""
        Dim tmpPID As String = ""
        Try
            ListView2.Items.Clear()
            ' BeginUpdate stops repainting while the items are added, and EndUpdate after the loop
            ' redraws the list once.
            ListView2.BeginUpdate()

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()

                dr1 = objdt.NewRow

                ' tmpRow is the 1-based sequence number that goes to FIELD3.
                tmpRow = CStr(i + 1)

                'add to table
                Dim item As ListViewItem
                ' ROWID becomes the hidden item text. A null gives an empty text, so the item
                ' still exists.
                If Not IsDBNull(dr("ROWID")) Then
                    item = ListView2.Items.Add(dr("ROWID"))
                Else
                    item = ListView2.Items.Add("")
                End If

                If Not IsDBNull(dr("PID")) Then
                    item.SubItems.Add(dr("PID"))

                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dr("HN")) Then
                    item.SubItems.Add(dr("HN"))
                Else
                    item.SubItems.Add("-")
                End If

                ' CID is passed through ModEnCrypt.Decode. If that throws, the cell shows an error
                ' text and the report gets an empty value. tmpHN holds the decoded CID, which goes
                ' to FIELD4.
                If Not IsDBNull(dr("CID")) Then
                    Try
                        item.SubItems.Add(ModEnCrypt.Decode(dr("CID")))
                        tmpHN = ModEnCrypt.Decode(dr("CID"))
                    Catch ex As System.Exception
                        item.SubItems.Add("มีข้อผิดพลาด!!!")
                        tmpHN = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                    tmpHN = ""
                End If

                ' The prefix comes from a lookup on the PRENAME code. It is joined directly to the
                ' decoded first name, then a space and the decoded last name, and tmpPID keeps
                ' that full name for FIELD5.
                If Not IsDBNull(dr("PRENAME")) Then
                    tmpPreName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                Else
                    tmpPreName = ""
                End If
                Try
                    item.SubItems.Add(tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))
                    tmpPID = tmpPreName & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As System.Exception
                    item.SubItems.Add("มีข้อผิดพลาด!!!")
                    tmpPID = ""
                End Try

                ' A null or empty BIRTH gives two empty cells, for the hidden date and the age,
                ' and an empty age in the report.
                If IsDBNull(dr("BIRTH")) Then
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    tmp2 = ""
                Else

                    If dr("BIRTH") <> "" Then

                        ' The year is raised by 543 before parsing: + adds numerically to the
                        ' numeric substring, then & appends the month and day, so "19900115"
                        ' becomes "25330115". ParseExact uses the current culture, so that year is
                        ' read in the culture's own calendar.
                        Dim dm As String = dr("BIRTH").ToString.Substring(0, 4) + 543 & dr("BIRTH").ToString.Substring(4, 4)

                        Dim d As DateTime = DateTime.ParseExact(dm, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        ' CheckDate gets the date as dd/MM/yyyy. The date and age are shown only
                        ' when it returns True.
                        If ModEnCrypt.CheckDate(d.ToString("dd/MM/yyyy")) = True Then

                            Dim Date2 As DateTime = DateTime.ParseExact(dm, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            Dim dm1 As Integer = 0
                            Dim dm2 As Integer = 0
                            Dim dm3 As Integer = 0
                            Dim ageD As String = Nothing

                            ' The span from birth to now becomes a DateTime counted from
                            ' 0001-01-01, so Year, Month and Day each minus 1 give whole years,
                            ' months and days. A span of about 34 years, 2 months and 5 days lands
                            ' near 0035-03-06, which gives 34, 2 and 5. Leap days make this split
                            ' approximate. A birth date that is not before now shows an
                            ' invalid-date text instead.
                            If Date2 < DateTime.Now Then
                                Dim ts As TimeSpan = DateTime.Now - Date2
                                Dim datet As New DateTime(ts.Ticks)
                                dm1 = (datet.Year - 1)
                                dm2 = datet.Month - 1
                                dm3 = datet.Day - 1
                                ageD = dm1.ToString & " ปี " & dm2.ToString & " เดือน " & dm3.ToString & " วัน "
                                ' The report's FIELD6 gets whole years only.
                                tmp2 = dm1
                            Else
                                ageD = "วันเดือนปีเกิดไม่ถูกต้อง"
                                tmp2 = ""
                            End If
                            item.SubItems.Add(d.ToString("d MMM yyyy"))
                            item.SubItems.Add(ageD)
                        Else
                            item.SubItems.Add("")
                            item.SubItems.Add("")
                            tmp2 = ""
                        End If
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                        tmp2 = ""
                    End If

                End If

                ' The list cell shows the new code and its description, while the report's FIELD7
                ' gets only the description.
                If Not IsDBNull(dr("INSTYPE_NEW")) Then
                    item.SubItems.Add(dr("INSTYPE_NEW") & " " & dr("INSTYPE_DESC"))
                    tmp8 = dr("INSTYPE_DESC")

                Else
                    item.SubItems.Add("-")
                    tmp8 = ""
                End If

                If Not IsDBNull(dr("INSTYPE_OLD")) Then
                    item.SubItems.Add(dr("INSTYPE_OLD"))
                    tmpInstypeOLD = dr("INSTYPE_OLD")
                Else
                    item.SubItems.Add("-")
                    tmpInstypeOLD = ""
                End If

                If Not IsDBNull(dr("INSID")) Then
                    item.SubItems.Add(dr("INSID"))
                    tmpInstype = dr("INSID")
                Else
                    item.SubItems.Add("-")
                    tmpInstype = ""
                End If

                ' The start date follows the birth-date pattern: null gives "-", empty gives "", a
                ' parse failure is caught and gives "", and a date rejected by CheckDate shows an
                ' invalid-date text. The list uses "d MMM yyyy" and the report the shorter "d MMM
                ' yy".
                If Not IsDBNull(dr("STARTDATE")) Then
                    If dr("STARTDATE") <> "" Then
                        Try

                            Dim tmpSDATE1 As String = dr("STARTDATE").ToString.Substring(0, 4) + 543 & dr("STARTDATE").ToString.Substring(4, 4)
                            Dim d As DateTime = DateTime.ParseExact(tmpSDATE1, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            If ModEnCrypt.CheckDate(d.ToString("dd/MM/yyyy")) = True Then
                                item.SubItems.Add(DateTime.ParseExact(dr("STARTDATE").ToString.Substring(0, 4) + 543 & dr("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                tmp3 = DateTime.ParseExact(dr("STARTDATE").ToString.Substring(0, 4) + 543 & dr("STARTDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                            Else
                                item.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                tmp3 = ""
                            End If
                        Catch ex As System.Exception
                            item.SubItems.Add("")
                            tmp3 = ""
                        End Try

                    Else
                        item.SubItems.Add("")
                        tmp3 = ""
                    End If
                Else
                    item.SubItems.Add("-")
                    tmp3 = ""
                End If

                ' The expiry date follows the same rules as the start date and feeds FIELD10.
                If Not IsDBNull(dr("EXPIREDATE")) Then
                    If dr("EXPIREDATE") <> "" Then
                        Try

                            Dim tmpEDATE1 As String = dr("EXPIREDATE").ToString.Substring(0, 4) + 543 & dr("EXPIREDATE").ToString.Substring(4, 4)
                            Dim d As DateTime = DateTime.ParseExact(tmpEDATE1, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                            If ModEnCrypt.CheckDate(d.ToString("dd/MM/yyyy")) = True Then

                                item.SubItems.Add(DateTime.ParseExact(dr("EXPIREDATE").ToString.Substring(0, 4) + 543 & dr("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                                tmp4 = DateTime.ParseExact(dr("EXPIREDATE").ToString.Substring(0, 4) + 543 & dr("EXPIREDATE").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                            Else
                                item.SubItems.Add("บันทึกวันที่ไม่ถุกต้อง")
                                tmp4 = ""
                            End If
                        Catch ex As System.Exception
                            item.SubItems.Add("")
                            tmp4 = ""
                        End Try
                    Else
                        item.SubItems.Add("")
                        tmp4 = ""
                    End If
                Else
                    item.SubItems.Add("-")
                    tmp4 = ""
                End If

                ' The main and sub service units show the code and the looked-up hospital name,
                ' while the report gets the name only. The lookup runs twice for each value, once
                ' for the cell and once for the report.
                If Not IsDBNull(dr("MAIN")) Then
                    item.SubItems.Add(dr("MAIN") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("MAIN")))
                    tmpHospM = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("MAIN"))
                Else
                    item.SubItems.Add("")
                    tmpHospM = ""
                End If

                If Not IsDBNull(dr("SUB")) Then
                    item.SubItems.Add(dr("SUB") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("SUB")))
                    tmpHospS = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("SUB"))
                Else
                    item.SubItems.Add("")
                    tmpHospS = ""
                End If

                ' D_UPDATE gets the same 543 raise on its first four characters. The next ten
                ' characters supply month through seconds for the yyyyMMddHHmmss pattern, and a
                ' parse failure leaves an empty cell.
                If Not IsDBNull(dr("D_UPDATE")) Then
                    Try
                        item.SubItems.Add(DateTime.ParseExact(dr("D_UPDATE").ToString.Substring(0, 4) + 543 & dr("D_UPDATE").ToString.Substring(4, 10), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss"))
                    Catch ex As System.Exception
                        item.SubItems.Add("")
                    End Try
                    item.SubItems.Add("")
                Else
                    item.SubItems.Add("")
                End If


                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ''add to table
                dr1("FIELD1") = "รายชื่อประชากรแยกตามสิทธิการรักษาพยาบาล"
                ' Each row repeats the report title in FIELD1 and the expanded unit name in
                ' FIELD2. FIELD14 is never set.
                dr1("FIELD2") = "หน่วยบริการ : " + ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr1("FIELD3") = tmpRow
                dr1("FIELD4") = tmpHN
                dr1("FIELD5") = tmpPID
                dr1("FIELD6") = tmp2
                dr1("FIELD7") = tmp8
                dr1("FIELD8") = tmpInstypeOLD
                dr1("FIELD9") = tmp3
                dr1("FIELD10") = tmp4
                dr1("FIELD11") = tmpHospM
                dr1("FIELD12") = tmpHospS
                dr1("FIELD13") = tmpInstype

                objdt.Rows.Add(dr1)
            Next
            ListView2.EndUpdate()
            ' dsRpt ends with only this table, which cmdPrintReport2 reads as Tables(0).
            dsRpt.Tables.Add(objdt)

        Catch ex As System.Exception

            MessageBox.Show(ex.Message & tmpBirth, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Binds the same way as cmdPrintReport1, but opens rptPopCard.rdlc with dsRpt's table. The
    ''' strForTest check again decides whether the viewer is shown.
    ''' </summary>
    Private Sub cmdPrintReport2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click
        Dim f As New frmReportView
        Dim rptPram As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPopCard.rdlc"
        f.ReportViewer1.LocalReport.DataSources.Clear()
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        If ClsLicense.strForTest = "1" Then
        Else
            f.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Builds and shows the overall summary in one step: first a total count of qualifying persons,
    ''' then a count per INSTYPE_NAME, both using the same person and card filters as ShowData.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim dsBig As New DataSet
        dsBig = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS m_COUNT", " m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE)", " WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') ")
        If dsBig.Tables(0).Rows.Count > 0 Then
            ' COUNT(*) without GROUP BY returns one row, so tmpAll is set whenever the query
            ' succeeds, and it is set before DisplayData3 divides by it.
            tmpAll = dsBig.Tables(0).Rows(0).Item("M_COUNT")
        End If
        Dim objDS As New DataSet
        ' Grouping by INSTYPE_NAME merges any codes that share a name into one report row.
        objDS = ClsBusiness.Lc_Business.SELECT_TABLE("INSTYPE_NAME,COUNT(*) AS m_COUNT", " m_person A LEFT JOIN m_card B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) JOIN l_instype_new D ON(B.INSTYPE_NEW = D.INSTYPE_CODE)", " WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0'))  AND DISCHARGE = '9' AND TYPEAREA IN('1','2','3','5') GROUP BY INSTYPE_NAME")
        If objDS.Tables(0).Rows.Count > 0 Then

            ' DisplayData3 rebuilds dsRpt3 before the viewer binds dsRpt3.Tables(0), so the report
            ' always reflects this click.
            DisplayData3(objDS)

            Dim f As New frmReportView
            Dim rptPram As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

            f.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptPopRightAll.rdlc"
            f.ReportViewer1.LocalReport.DataSources.Clear()
            CurrentReportDataSource.Name = "DataSet20F"
            CurrentReportDataSource.value = dsRpt3.Tables(0)
            f.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

            If ClsLicense.strForTest = "1" Then
            Else
                f.ShowDialog()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Turns the per-right counts into report rows holding the title, unit name, right name, count
    ''' and percentage of tmpAll. 150 persons out of a tmpAll of 600 gives FIELD5 = 150*100/600 =
    ''' 25. The Double is stored as a string without formatting, so a share like 12.5 keeps its
    ''' decimals.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim Age() As String = Nothing
        Dim dc As DataColumn
        Dim dc1 As DataColumn
        Dim dc2 As DataColumn
        Dim dc3 As DataColumn
        Dim dc4 As DataColumn
        Dim dc5 As DataColumn
        Dim dc6 As DataColumn
        Dim dc7 As DataColumn
        Dim dc8 As DataColumn
        Dim dc9 As DataColumn
        Dim dc10 As DataColumn
        Dim dc11 As DataColumn
        Dim dc12 As DataColumn
        Dim dc13 As DataColumn
        Dim dc14 As DataColumn
        Dim dr As DataRow
        Dim dr1 As DataRow
        Dim objdt As New DataTable
        objdt.Clear()

        dc = New DataColumn("FIELD1", Type.GetType("System.String"))
        dc2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        dc3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        dc4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        dc5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        dc6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        dc7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        dc8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        dc9 = New DataColumn("FIELD9", Type.GetType("System.String"))
        dc1 = New DataColumn("FIELD10", Type.GetType("System.String"))
        dc10 = New DataColumn("FIELD11", Type.GetType("System.String"))
        dc11 = New DataColumn("FIELD12", Type.GetType("System.String"))
        dc12 = New DataColumn("FIELD13", Type.GetType("System.String"))
        dc13 = New DataColumn("FIELD14", Type.GetType("System.String"))
        dc14 = New DataColumn("FIELD15", Type.GetType("System.String"))

        objdt.Columns.Add(dc)
        objdt.Columns.Add(dc2)
        objdt.Columns.Add(dc3)
        objdt.Columns.Add(dc4)
        objdt.Columns.Add(dc5)
        objdt.Columns.Add(dc6)
        objdt.Columns.Add(dc7)
        objdt.Columns.Add(dc8)
        objdt.Columns.Add(dc9)
        objdt.Columns.Add(dc1)
        objdt.Columns.Add(dc10)
        objdt.Columns.Add(dc11)
        objdt.Columns.Add(dc12)
        objdt.Columns.Add(dc13)
        objdt.Columns.Add(dc14)

        Try

            For i = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                ' As in DisplayData, clearing on each pass still leaves exactly one table, because
                ' objdt is added after the loop.
                dsRpt3.Tables.Clear()
                dr1 = objdt.NewRow
                'add to table
                dr1("FIELD1") = "รายกงานประชากรจำแนกตามสิทธิการรักษาพยาบาล"
                dr1("FIELD2") = "หน่วยบริการ : " + ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dr1("FIELD3") = dr("INSTYPE_NAME")
                dr1("FIELD4") = dr("M_COUNT")
                dr1("FIELD5") = (dr("M_COUNT") * 100) / tmpAll
                objdt.Rows.Add(dr1)
            Next

            dsRpt3.Tables.Add(objdt)


        Catch ex As System.Exception
            ' A failure while building the rows is shown in a message box. Button1 then continues
            ' and binds whatever dsRpt3 holds.
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
End Class
