''' <summary>
''' Builds an immunization service report for the date range chosen in DateTimePicker1 and
''' DateTimePicker2, showing it in ListView1 and handing a printable table to a local RDLC report.
''' Processing runs in a fixed order. AddEpi empties the work table r_epi_4 and puts one row in it
''' per person and service date. AddEpi2 then marks the vaccine columns of those rows with 'Y' from
''' each m_epi record. ShowData joins r_epi_4 to the service, person and home tables, and
''' DisplayData2 fills the ListView and the report table together. That report table, kept in dsRpt,
''' is the state the print button later reads.
''' </summary>
Public Class frmRptEpi01

    Dim ds As DataSet
    ''' <summary>
    ''' Holds the single report table built by DisplayData2; cmdPrintReport1_Click reads its first
    ''' table, so printing depends on a prior successful process run.
    ''' </summary>
    Dim dsRpt As New DataSet
    Dim dsRpt2 As New DataSet
    ''' <summary>
    ''' Declared without As, so the field is typed Object and its Name and value members are
    ''' resolved at run time; one instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource
    Dim tmpUpdate As String = ""
    ''' <summary>
    ''' Sets up the ListView columns; their order must match the order in which DisplayData2 adds
    ''' subitems to each row.
    ''' </summary>
    Private Sub frmRptEpi01_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Printing stays off until ShowData finds at least one row.
        cmdPrintReport1.Enabled = False

        ' Ten detail columns (number, service date, CID, name, card number, main hospital code,
        ' address, birth weight, care flag, age) are followed by the vaccine flag columns, in the
        ' exact order DisplayData2 appends them.
        With ListView1
            .Columns.Add("ลำดับ", 80, HorizontalAlignment.Center)
            .Columns.Add("วันที่บริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("เลขที่บัตร", 120, HorizontalAlignment.Center)
            .Columns.Add("รหัส รพ.หลัก", 120, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
            .Columns.Add("นน.แรกคลอด", 100, HorizontalAlignment.Center)
            .Columns.Add("การดูแล", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)

            .Columns.Add("BCG", 50, HorizontalAlignment.Center)
            .Columns.Add("HBV1", 50, HorizontalAlignment.Center)
            .Columns.Add("HBV2", 50, HorizontalAlignment.Center)
            .Columns.Add("HBV3", 50, HorizontalAlignment.Center)

            .Columns.Add("DTP1", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP2", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP3", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP4", 50, HorizontalAlignment.Center)
            .Columns.Add("DTP5", 50, HorizontalAlignment.Center)

            .Columns.Add("OPV1", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV2", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV3", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV4", 50, HorizontalAlignment.Center)
            .Columns.Add("OPV5", 50, HorizontalAlignment.Center)

            .Columns.Add("หัด", 50, HorizontalAlignment.Center)
            .Columns.Add("JE1/LAJE1", 80, HorizontalAlignment.Center)
            .Columns.Add("JE2/LAJE1", 80, HorizontalAlignment.Center)
            .Columns.Add("JE3", 50, HorizontalAlignment.Center)

            .Columns.Add("DHB1", 50, HorizontalAlignment.Center)
            .Columns.Add("DHB2", 50, HorizontalAlignment.Center)
            .Columns.Add("DHB3", 50, HorizontalAlignment.Center)

            .Columns.Add("MMR1", 50, HorizontalAlignment.Center)
            .Columns.Add("MMR2", 50, HorizontalAlignment.Center)

            .Columns.Add("IPV", 50, HorizontalAlignment.Center)
            .Columns.Add("TT", 50, HorizontalAlignment.Center)
            .Columns.Add("DT", 50, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

    End Sub

    ''' <summary>
    ''' Runs the three steps in sequence; AddEpi2 updates rows that only AddEpi creates, and
    ''' ShowData reads the table both have filled, so the order cannot change.
    ''' </summary>
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ' Only a visual hint while the steps run synchronously on the UI thread.
        Cursor.Current = Cursors.WaitCursor

        AddEpi()
        AddEpi2()
        ShowData()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds r_epi_4 from scratch with one row per person and service date in the chosen range,
    ''' using only m_epi records whose STATUS_AF is '1'.
    ''' </summary>
    Private Sub AddEpi()
        ' Clearing first means each run reflects only the current range, and a second run does not
        ' duplicate rows.
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table(" r_epi_4")
        Dim ds As DataSet
        ' Each picker value is formatted yyyyMMdd, its first four digits are reduced by 543 and
        ' the last four are appended unchanged, so the query compares against stored dates whose
        ' year is 543 below the displayed one; the bounds are concatenated unquoted and both ends
        ' are inclusive.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,PID,DATE_SERV,SEQ", "m_epi", " WHERE (DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND (STATUS_AF = '1') GROUP BY PID,DATE_SERV ")
        ' With no matching records the table stays empty, and ShowData will then report zero rows.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' Every value goes through SqlText and sits inside single quotes; the SEQ stored
                ' is the one the grouped query returns for that person and date.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table(
                    " r_epi_4 (HOSPCODE,PID,DATE_SERV,SEQ)  ",
                    "'" & SqlText(ds.Tables(0).Rows(i).Item("HOSPCODE")) & "','" & SqlText(ds.Tables(0).Rows(i).Item("PID")) & "','" & SqlText(ds.Tables(0).Rows(i).Item("DATE_SERV")) & "','" & SqlText(ds.Tables(0).Rows(i).Item("SEQ")) & "' ")
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks every m_epi record in the range and sets the matching vaccine column of r_epi_4 to
    ''' 'Y'; several records for one visit can set several columns on the same row.
    ''' </summary>
    Private Sub AddEpi2()
        Dim ds As DataSet
        Dim vSEQ, vPID, vDATE_SERV, vVACCINETYPE As String
        ' Same date bounds and STATUS_AF filter as AddEpi but without GROUP BY, so each vaccine
        ' record is seen separately.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("HOSPCODE,PID,DATE_SERV,SEQ,VACCINETYPE", "m_epi", " WHERE (DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND (STATUS_AF = '1')  ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                vVACCINETYPE = ds.Tables(0).Rows(i).Item("VACCINETYPE")
                vPID = ds.Tables(0).Rows(i).Item("PID")
                vDATE_SERV = ds.Tables(0).Rows(i).Item("DATE_SERV")
                vSEQ = ds.Tables(0).Rows(i).Item("SEQ")
                ' Escaped copies are used inside the WHERE text; the update only changes a row
                ' when this PID, DATE_SERV and SEQ triple was inserted by AddEpi.
                vPID = SqlText(vPID)
                vDATE_SERV = SqlText(vDATE_SERV)
                vSEQ = SqlText(vSEQ)
                ' The vaccine code decides the single column to flag; a code matching none of the
                ' branches changes nothing.
                If vVACCINETYPE = "010" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " BCG = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "041" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " HBV1 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "042" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " HBV2 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "043" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " HBV3 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "031" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DTP1 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "032" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DTP2 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "033" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DTP3 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "034" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DTP4 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "035" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DTP5 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "081" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " OPV1 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "082" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " OPV2 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "083" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " OPV3 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "084" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " OPV4 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "085" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " OPV5 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "071" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " MMR = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "051" Or vVACCINETYPE = "J11" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " JE1 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "052" Or vVACCINETYPE = "J12" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " JE2 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "053" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " JE3 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "091" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DHB1 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "092" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DHB2 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "093" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DHB3 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "061" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " MMR1 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "072" Or vVACCINETYPE = "073" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " MMR2 = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "401" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " IPV = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "101" Or vVACCINETYPE = "102" Or vVACCINETYPE = "103" Or vVACCINETYPE = "104" Or vVACCINETYPE = "105" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " TT = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                ElseIf vVACCINETYPE = "201" Or vVACCINETYPE = "202" Or vVACCINETYPE = "203" Or vVACCINETYPE = "204" Or
                    vVACCINETYPE = "106" Or vVACCINETYPE = "107" Or vVACCINETYPE = "108" Or vVACCINETYPE = "109" Or vVACCINETYPE = "110" Then
                    ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" r_epi_4 ", " DT = 'Y' ", " PID = '" & vPID & "' AND DATE_SERV = '" & vDATE_SERV & "' AND SEQ = '" & vSEQ & "'")
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the processed rows for the range, filtered by the area type radio buttons, and either
    ''' fills the view or resets it to an empty state.
    ''' </summary>
    Private Sub ShowData()

        Dim ds As DataSet
        Dim wTYPEAREA As String = ""
        ' RadioButton1 adds no filter; RadioButton2 keeps TYPEAREA 1, 2, 3 and 5, RadioButton3
        ' keeps only 4; if none is checked the filter also stays empty.
        If RadioButton1.Checked = True Then
            wTYPEAREA = ""
        ElseIf RadioButton2.Checked = True Then
            wTYPEAREA = " AND TYPEAREA IN('1','2','3','5')"
        ElseIf RadioButton3.Checked = True Then
            wTYPEAREA = " AND TYPEAREA IN('4')"
        End If
        ' Inner joins require a matching m_service row and m_person row, while the LEFT JOIN to
        ' m_home lets a person without a home record through with null address fields; only
        ' DISCHARGE '9' persons are kept, sorted by service date then name.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(
                                  "A.PID,CID,PRENAME,NAME,LNAME,BIRTH,D.HOUSE,D.VILLAGE,D.VILLANAME,D.TAMBON,D.AMPUR,D.CHANGWAT,A.DATE_SERV,B.MAIN,B.INSID,A.SEQ,BCG,HBV1,HBV2,HBV3,DTP1,DTP2,DTP3,DTP4,DTP5,OPV1,OPV2,OPV3,OPV4,OPV5,MMR,JE1,JE2,JE3,DHB1,DHB2,DHB3,MMR1,MMR2,TT,DT,IPV",
                                  "r_epi_4 A JOIN m_service B ON(A.SEQ = B.SEQ) JOIN m_person C ON(A.PID = C.PID) LEFT JOIN m_home D ON(C.HID = D.HID)",
                                  "WHERE (A.DATE_SERV >= " & CStr(CDbl(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & CStr(CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543) & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")  AND DISCHARGE = '9' " & wTYPEAREA & " ORDER BY DATE_SERV,NAME,LNAME ")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
            ' The count uses the "#,##0" format, so 1234 rows show as "1,234".
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
            cmdPrintReport1.Enabled = True
        Else
            ' An empty result clears the list and disables printing, but leaves dsRpt as the
            ' previous run left it.
            ListView1.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
            cmdPrintReport1.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Turns each result row into one ListView item and one report row side by side, adding lookups
    ''' for birth weight, nutrition visits, age and dispensed drugs; the report row uses string
    ''' columns F1 to F39.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim arrStr() As String = Nothing

        Dim vDATE_SERV As String

        Dim oF1 As New DataColumn("F1", System.Type.GetType("System.String"))
        Dim oF2 As New DataColumn("F2", System.Type.GetType("System.String"))
        Dim oF3 As New DataColumn("F3", System.Type.GetType("System.String"))
        Dim oF4 As New DataColumn("F4", System.Type.GetType("System.String"))
        Dim oF5 As New DataColumn("F5", System.Type.GetType("System.String"))
        Dim oF6 As New DataColumn("F6", System.Type.GetType("System.String"))
        Dim oF7 As New DataColumn("F7", System.Type.GetType("System.String"))
        Dim oF8 As New DataColumn("F8", System.Type.GetType("System.String"))
        Dim oF9 As New DataColumn("F9", System.Type.GetType("System.String"))
        Dim oF10 As New DataColumn("F10", System.Type.GetType("System.String"))
        Dim oF11 As New DataColumn("F11", System.Type.GetType("System.String"))
        Dim oF12 As New DataColumn("F12", System.Type.GetType("System.String"))
        Dim oF13 As New DataColumn("F13", System.Type.GetType("System.String"))
        Dim oF14 As New DataColumn("F14", System.Type.GetType("System.String"))
        Dim oF15 As New DataColumn("F15", System.Type.GetType("System.String"))
        Dim oF16 As New DataColumn("F16", System.Type.GetType("System.String"))
        Dim oF17 As New DataColumn("F17", System.Type.GetType("System.String"))
        Dim oF18 As New DataColumn("F18", System.Type.GetType("System.String"))
        Dim oF19 As New DataColumn("F19", System.Type.GetType("System.String"))
        Dim oF20 As New DataColumn("F20", System.Type.GetType("System.String"))
        Dim oF21 As New DataColumn("F21", System.Type.GetType("System.String"))
        Dim oF22 As New DataColumn("F22", System.Type.GetType("System.String"))
        Dim oF23 As New DataColumn("F23", System.Type.GetType("System.String"))
        Dim oF24 As New DataColumn("F24", System.Type.GetType("System.String"))
        Dim oF25 As New DataColumn("F25", System.Type.GetType("System.String"))
        Dim oF26 As New DataColumn("F26", System.Type.GetType("System.String"))
        Dim oF27 As New DataColumn("F27", System.Type.GetType("System.String"))
        Dim oF28 As New DataColumn("F28", System.Type.GetType("System.String"))
        Dim oF29 As New DataColumn("F29", System.Type.GetType("System.String"))
        Dim oF30 As New DataColumn("F30", System.Type.GetType("System.String"))
        Dim oF31 As New DataColumn("F31", System.Type.GetType("System.String"))
        Dim oF32 As New DataColumn("F32", System.Type.GetType("System.String"))
        Dim oF33 As New DataColumn("F33", System.Type.GetType("System.String"))
        Dim oF34 As New DataColumn("F34", System.Type.GetType("System.String"))
        Dim oF35 As New DataColumn("F35", System.Type.GetType("System.String"))
        Dim oF36 As New DataColumn("F36", System.Type.GetType("System.String"))
        Dim oF37 As New DataColumn("F37", System.Type.GetType("System.String"))
        Dim oF38 As New DataColumn("F38", System.Type.GetType("System.String"))
        Dim oF39 As New DataColumn("F39", System.Type.GetType("System.String"))


        Dim oRow As DataRow
        Dim oRowNew As DataRow
        Dim lvwItem As ListViewItem

        Dim pf_Id As String
        Dim dtmToday As Date


        Dim vCID, vName, vINSID, vMAIN, vHOUSE As String
        Dim vBIRTH, vBCG, vHB1, vHB2, vHB3, vDTP1, vDTP2, vDTP3, vDTP4, vDTP5, vOPV1, vOPV2, vOPV3, vOPV4, vOPV5, vMMR, vJE1, vJE2, vJE3, vDHB1, vDHB2, vDHB3, vMMR1, vMMR2, vTT, vDT, vIPV As String


        ' Report layout: F1 header text, F2 number, F3 date, F4 name with CID, F5 card, F6 main
        ' code, F8 address, F9 weight, F10 care flag, F11 age, F12 to F34 vaccines, F36 TT, F37
        ' DT, F38 drugs, F39 IPV; F7 and F35 are never filled and stay DBNull.
        Dim dt As New DataTable
        dt.Clear()
        dt.Columns.Add(oF1)
        dt.Columns.Add(oF2)
        dt.Columns.Add(oF3)
        dt.Columns.Add(oF4)
        dt.Columns.Add(oF5)
        dt.Columns.Add(oF6)
        dt.Columns.Add(oF7)
        dt.Columns.Add(oF8)
        dt.Columns.Add(oF9)
        dt.Columns.Add(oF10)
        dt.Columns.Add(oF11)
        dt.Columns.Add(oF12)
        dt.Columns.Add(oF13)
        dt.Columns.Add(oF14)
        dt.Columns.Add(oF15)
        dt.Columns.Add(oF16)
        dt.Columns.Add(oF17)
        dt.Columns.Add(oF18)
        dt.Columns.Add(oF19)
        dt.Columns.Add(oF20)
        dt.Columns.Add(oF21)
        dt.Columns.Add(oF22)
        dt.Columns.Add(oF23)
        dt.Columns.Add(oF24)
        dt.Columns.Add(oF25)
        dt.Columns.Add(oF26)
        dt.Columns.Add(oF27)
        dt.Columns.Add(oF28)
        dt.Columns.Add(oF29)
        dt.Columns.Add(oF30)
        dt.Columns.Add(oF31)
        dt.Columns.Add(oF32)
        dt.Columns.Add(oF33)
        dt.Columns.Add(oF34)
        dt.Columns.Add(oF35)
        dt.Columns.Add(oF36)
        dt.Columns.Add(oF37)
        dt.Columns.Add(oF38)
        dt.Columns.Add(oF39)

        Dim vDRUG As String

        ' Every value starts as an empty string, and each branch below reassigns its value for
        ' every row, so nothing leaks from one row to the next except as noted for vDRUG.
        vBIRTH = ""
        vName = ""
        vDATE_SERV = ""
        vCID = ""
        vINSID = ""
        vMAIN = ""
        vHOUSE = ""
        vBCG = ""
        vHB1 = ""
        vHB2 = ""
        vHB3 = ""
        vDTP1 = ""
        vDTP2 = ""
        vDTP3 = ""
        vDTP4 = ""
        vDTP5 = ""
        vOPV1 = ""
        vOPV2 = ""
        vOPV3 = ""
        vOPV4 = ""
        vOPV5 = ""
        vMMR = ""
        vJE1 = ""
        vJE2 = ""
        vJE3 = ""
        vDHB1 = ""
        vDHB2 = ""
        vDHB3 = ""
        vMMR1 = ""
        vMMR2 = ""
        vTT = ""
        vDT = ""
        vDRUG = ""
        vIPV = ""

        Dim vPRENAME As String = ""
        Dim vNO As String = ""

        Dim ds2, ds3, ds4 As DataSet
        Dim vTimeDiff As TimeSpan
        Dim vDateNow As Date

        Try

            ' BeginUpdate suspends repainting until EndUpdate after the loop, which keeps filling
            ' large lists fast.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                oRow = ds.Tables(0).Rows(i)
                ' The report table is detached from dsRpt here and attached again only after the
                ' loop completes, so a failure partway leaves dsRpt with no table.
                dsRpt.Tables.Clear()
                oRowNew = dt.NewRow

                ' The running number is the 1-based position in the sorted result and is shared by
                ' the list item and the report row.
                vNO = (i + 1).ToString
                lvwItem = ListView1.Items.Add(vNO)

                If IsDBNull(oRow("DATE_SERV")) = False Then
                    ' The stored year is raised by 543 before parsing with the current culture,
                    ' mirroring the -543 in the queries; the result is shown as "d MMM yy".
                    dtmToday = Date.ParseExact(CDbl(oRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & oRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    vDATE_SERV = dtmToday.ToString("d MMM yy").ToString
                    lvwItem.SubItems.Add(vDATE_SERV)
                Else
                    lvwItem.SubItems.Add("")
                    vDATE_SERV = ""
                End If

                ' A CID that ModEnCrypt.Decode cannot handle shows the error text in the list and
                ' an empty CID in the report; a null CID shows "-".
                If IsDBNull(oRow("CID")) = False Then
                    Try
                        lvwItem.SubItems.Add(ModEnCrypt.Decode(oRow("CID")))
                        vCID = ModEnCrypt.Decode(oRow("CID"))
                    Catch ex As Exception
                        lvwItem.SubItems.Add("ข้อมูลผิดพลาด")
                        vCID = ""
                    End Try
                Else
                    lvwItem.SubItems.Add("-")
                    vCID = ""
                End If

                ' The title is looked up by code and prepended directly to the decoded first name
                ' with no space.
                If IsDBNull(oRow("PRENAME")) = False Then
                    vPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(oRow("PRENAME"))
                Else
                    vPRENAME = ""
                End If

                ' Any failure decoding NAME or LNAME, including a null value, replaces the whole
                ' name with the error text.
                Try
                    lvwItem.SubItems.Add(vPRENAME & ModEnCrypt.Decode(oRow("NAME")) & " " & ModEnCrypt.Decode(oRow("LNAME")))
                    vName = vPRENAME & ModEnCrypt.Decode(oRow("NAME")) & " " & ModEnCrypt.Decode(oRow("LNAME"))
                Catch ex As Exception
                    lvwItem.SubItems.Add("ข้อมูลผิดพลาด")
                    vName = ""
                End Try

                ' Card number and main hospital code are copied as they are, with null becoming an
                ' empty cell.
                If IsDBNull(oRow("INSID")) = False Then
                    vINSID = oRow("INSID")
                    lvwItem.SubItems.Add(oRow("INSID"))
                Else
                    lvwItem.SubItems.Add("")
                    vINSID = ""
                End If

                If IsDBNull(oRow("MAIN")) = False Then
                    vMAIN = oRow("MAIN")
                    lvwItem.SubItems.Add(oRow("MAIN"))
                Else
                    lvwItem.SubItems.Add("")
                    vMAIN = ""
                End If

                ' A null HOUSE means the LEFT JOIN found no home, and the row is labelled as
                ' outside the area of responsibility.
                If IsDBNull(oRow("HOUSE")) = False Then
                    ' Village "00" uses the village name instead of a number; the tambon name
                    ' comes from the concatenated changwat, ampur and tambon codes.
                    If oRow("VILLAGE") = "00" Then
                        lvwItem.SubItems.Add((oRow("HOUSE")) & " " & oRow("VILLANAME") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(oRow("CHANGWAT") & oRow("AMPUR") & oRow("TAMBON")))
                        vHOUSE = oRow("HOUSE") & " " & oRow("VILLANAME") & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(oRow("CHANGWAT") & oRow("AMPUR") & oRow("TAMBON"))
                    Else
                        ' CInt drops leading zeros, so village "03" prints as 3; the report copy
                        ' puts the tambon on a new line, while the list copy does not.
                        lvwItem.SubItems.Add((oRow("HOUSE")) & " หมู่ " & CInt(oRow("VILLAGE")).ToString("0") & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(oRow("CHANGWAT") & oRow("AMPUR") & oRow("TAMBON")))
                        vHOUSE = oRow("HOUSE") & " หมู่ " & CInt(oRow("VILLAGE")).ToString("0") & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_TAMBON(oRow("CHANGWAT") & oRow("AMPUR") & oRow("TAMBON"))
                    End If
                Else
                    lvwItem.SubItems.Add("นอกเขตรับผิดชอบ")
                    vHOUSE = "นอกเขตรับผิดชอบ"
                End If


                ' Only the first newborn row for the person is used; IFNULL turns a null weight
                ' into 0, which then shows as blank.
                ds3 = ClsBusiness.Lc_Business.SELECT_TABLE(
                             "IFNULL(BWEIGHT,0) AS BWEIGHT",
                             "m_newborn",
                             " WHERE PID = '" & SqlText(oRow("PID")) & "'")
                If ds3.Tables(0).Rows.Count > 0 Then
                    ' Only a weight above zero is shown; 0, an empty value or no newborn row all
                    ' give an empty cell.
                    If ds3.Tables(0).Rows(0).Item("BWEIGHT") <> "" Then
                        If CInt(ds3.Tables(0).Rows(0).Item("BWEIGHT")) > 0 Then
                            oRowNew("F9") = ds3.Tables(0).Rows(0).Item("BWEIGHT")
                            lvwItem.SubItems.Add(ds3.Tables(0).Rows(0).Item("BWEIGHT"))
                        Else
                            oRowNew("F9") = ""
                            lvwItem.SubItems.Add("")
                        End If
                    Else
                        oRowNew("F9") = ""
                        lvwItem.SubItems.Add("")
                    End If
                Else
                    oRowNew("F9") = ""
                    lvwItem.SubItems.Add("")
                End If

                ' Any nutrition record with the same SEQ and PID marks the care column with "Y",
                ' regardless of how many exist.
                ds4 = ClsBusiness.Lc_Business.SELECT_TABLE(
                                   "PID",
                                   "m_nutrition",
                                  " WHERE SEQ = '" & SqlText(oRow("SEQ")) & "' AND PID = '" & SqlText(oRow("PID")) & "'")
                If ds4.Tables(0).Rows.Count > 0 Then
                    oRowNew("F10") = "Y"
                    lvwItem.SubItems.Add("Y")
                Else
                    oRowNew("F10") = ""
                    lvwItem.SubItems.Add("")
                End If

                ' Exactly one age subitem is added on every path so the vaccine columns stay
                ' aligned with the headers.
                If IsDBNull(oRow("BIRTH")) Then
                    lvwItem.SubItems.Add("")
                    vBIRTH = ""
                Else
                    ' Birth dates get the same +543 year adjustment as service dates before being
                    ' parsed.
                    pf_Id = CDbl(oRow("BIRTH").ToString.Substring(0, 4)) + 543 & oRow("BIRTH").ToString.Substring(4, 4)
                    dtmToday = Date.ParseExact(pf_Id, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    ' An age is computed only when ModEnCrypt.CheckDate accepts the dd/MM/yyyy
                    ' text; otherwise the age cell and F11 are blank.
                    If ModEnCrypt.CheckDate(dtmToday.ToString("dd/MM/yyyy")) = True Then
                        Dim Sdate1 As DateTime = Date.ParseExact(pf_Id, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        Dim Sdate2 As DateTime = Date.ParseExact(CDbl(oRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & oRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)

                        Dim vAGE_Y1 As Integer = 0
                        Dim vAGE_M1 As Integer = 0
                        Dim vAGE_D1 As Integer = 0
                        Dim vAGE As String = Nothing

                        ' A birth on or after the service day takes the else branch and shows the
                        ' invalid birth date message; a birth on the service day itself goes there
                        ' too.
                        If Sdate1 < Sdate2 Then
                            vTimeDiff = Sdate2 - Sdate1
                            ' The gap is laid onto year 1 month 1 day 1 and each part is reduced
                            ' by one: a 400-day gap lands on year 2, month 2, day 5, giving
                            ' "1/1/4" as years/months/days.
                            vDateNow = New DateTime(vTimeDiff.Ticks)
                            vAGE_Y1 = vDateNow.Year - 1
                            vAGE_M1 = vDateNow.Month - 1
                            vAGE_D1 = vDateNow.Day - 1
                            vAGE = vAGE_Y1.ToString & "/" & vAGE_M1.ToString & "/" & vAGE_D1.ToString
                            vBIRTH = vAGE_Y1.ToString & "/" & vAGE_M1.ToString & "/" & vAGE_D1.ToString
                        Else
                            vAGE = "วันเดือนปีเกิดไม่ถูกต้อง"
                            vBIRTH = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        lvwItem.SubItems.Add(vAGE)
                    Else
                        lvwItem.SubItems.Add("")
                        vBIRTH = ""
                    End If

                End If

                ' Each vaccine column copies the 'Y' set by AddEpi2, or shows blank when it was
                ' never set and is null.
                If IsDBNull(oRow("BCG")) = False Then
                    vBCG = oRow(("BCG"))
                    lvwItem.SubItems.Add(oRow("BCG"))
                Else
                    lvwItem.SubItems.Add("")
                    vBCG = ""
                End If

                If IsDBNull(oRow("HBV1")) = False Then
                    lvwItem.SubItems.Add(oRow("HBV1"))
                    vHB1 = oRow("HBV1")
                Else
                    lvwItem.SubItems.Add("")
                    vHB1 = ""
                End If

                If IsDBNull(oRow("HBV2")) = False Then
                    lvwItem.SubItems.Add(oRow("HBV2"))
                    vHB2 = oRow("HBV2")
                Else
                    lvwItem.SubItems.Add("")
                    vHB2 = ""
                End If

                If IsDBNull(oRow("HBV3")) = False Then
                    lvwItem.SubItems.Add(oRow("HBV3"))
                    vHB3 = oRow("HBV3")
                Else
                    lvwItem.SubItems.Add("")
                    vHB3 = ""
                End If

                If IsDBNull(oRow("DTP1")) = False Then
                    lvwItem.SubItems.Add(oRow("DTP1"))
                    vDTP1 = oRow("DTP1")
                Else
                    lvwItem.SubItems.Add("")
                    vDTP1 = ""
                End If

                If IsDBNull(oRow("DTP2")) = False Then
                    lvwItem.SubItems.Add(oRow("DTP2"))
                    vDTP2 = oRow("DTP2")
                Else
                    lvwItem.SubItems.Add("")
                    vDTP2 = ""
                End If

                If IsDBNull(oRow("DTP3")) = False Then
                    lvwItem.SubItems.Add(oRow("DTP3"))
                    vDTP3 = oRow("DTP3")
                Else
                    lvwItem.SubItems.Add("")
                    vDTP3 = ""
                End If

                If IsDBNull(oRow("DTP4")) = False Then
                    lvwItem.SubItems.Add(oRow("DTP4"))
                    vDTP4 = oRow("DTP4")
                Else
                    lvwItem.SubItems.Add("")
                    vDTP4 = ""
                End If

                If IsDBNull(oRow("DTP5")) = False Then
                    lvwItem.SubItems.Add(oRow("DTP5"))
                    vDTP5 = oRow("DTP5")
                Else
                    lvwItem.SubItems.Add("")
                    vDTP5 = ""
                End If

                If IsDBNull(oRow("OPV1")) = False Then
                    lvwItem.SubItems.Add(oRow("OPV1"))
                    vOPV1 = oRow("OPV1")
                Else
                    lvwItem.SubItems.Add("")
                    vOPV1 = ""
                End If

                If IsDBNull(oRow("OPV2")) = False Then
                    lvwItem.SubItems.Add(oRow("OPV2"))
                    vOPV2 = oRow("OPV2")
                Else
                    lvwItem.SubItems.Add("")
                    vOPV2 = ""
                End If

                If IsDBNull(oRow("OPV3")) = False Then
                    lvwItem.SubItems.Add(oRow("OPV3"))
                    vOPV3 = oRow("OPV3")
                Else
                    lvwItem.SubItems.Add("")
                    vOPV3 = ""
                End If

                If IsDBNull(oRow("OPV4")) = False Then
                    lvwItem.SubItems.Add(oRow("OPV4"))
                    vOPV4 = oRow("OPV4")
                Else
                    lvwItem.SubItems.Add("")
                    vOPV4 = ""
                End If

                If IsDBNull(oRow("OPV5")) = False Then
                    lvwItem.SubItems.Add(oRow("OPV5"))
                    vOPV5 = oRow("OPV5")
                Else
                    lvwItem.SubItems.Add("")
                    vOPV5 = ""
                End If

                If IsDBNull(oRow("MMR")) = False Then
                    lvwItem.SubItems.Add(oRow("MMR"))
                    vMMR = oRow("MMR")
                Else
                    lvwItem.SubItems.Add("")
                    vMMR = ""
                End If

                If IsDBNull(oRow("JE1")) = False Then
                    lvwItem.SubItems.Add(oRow("JE1"))
                    vJE1 = oRow("JE1")
                Else
                    lvwItem.SubItems.Add("")
                    vJE1 = ""
                End If

                If IsDBNull(oRow("JE2")) = False Then
                    lvwItem.SubItems.Add(oRow("JE2"))
                    vJE2 = oRow("JE2")
                Else
                    lvwItem.SubItems.Add("")
                    vJE2 = ""
                End If

                If IsDBNull(oRow("JE3")) = False Then
                    lvwItem.SubItems.Add(oRow("JE3"))
                    vJE3 = oRow("JE3")
                Else
                    lvwItem.SubItems.Add("")
                    vJE3 = ""
                End If

                If IsDBNull(oRow("DHB1")) = False Then
                    lvwItem.SubItems.Add(oRow("DHB1"))
                    vDHB1 = oRow("DHB1")
                Else
                    lvwItem.SubItems.Add("")
                    vDHB1 = ""
                End If

                If IsDBNull(oRow("DHB2")) = False Then
                    lvwItem.SubItems.Add(oRow("DHB2"))
                    vDHB2 = oRow("DHB2")
                Else
                    lvwItem.SubItems.Add("")
                    vDHB2 = ""
                End If

                If IsDBNull(oRow("DHB3")) = False Then
                    lvwItem.SubItems.Add(oRow("DHB3"))
                    vDHB3 = oRow("DHB3")
                Else
                    lvwItem.SubItems.Add("")
                    vDHB3 = ""
                End If


                If IsDBNull(oRow("MMR1")) = False Then
                    lvwItem.SubItems.Add(oRow("MMR1"))
                    vMMR1 = oRow("MMR1")
                Else
                    lvwItem.SubItems.Add("")
                    vMMR1 = ""
                End If

                If IsDBNull(oRow("MMR2")) = False Then
                    lvwItem.SubItems.Add(oRow("MMR2"))
                    vMMR2 = oRow("MMR2")
                Else
                    lvwItem.SubItems.Add("")
                    vMMR2 = ""
                End If

                If IsDBNull(oRow("IPV")) = False Then
                    lvwItem.SubItems.Add(oRow("IPV"))
                    vIPV = oRow("IPV")
                Else
                    lvwItem.SubItems.Add("")
                    vIPV = ""
                End If

                If IsDBNull(oRow("TT")) = False Then
                    lvwItem.SubItems.Add(oRow("TT"))
                    vTT = oRow("TT")
                Else
                    lvwItem.SubItems.Add("")
                    vTT = ""
                End If

                If IsDBNull(oRow("DT")) = False Then
                    lvwItem.SubItems.Add(oRow("DT"))
                    vDT = oRow("DT")
                Else
                    lvwItem.SubItems.Add("")
                    vDT = ""
                End If

                ' Rows with even index, meaning the 1st, 3rd, 5th and so on, get the light
                ' background.
                If lvwItem.Index Mod 2 = 0 Then
                    lvwItem.BackColor = System.Drawing.Color.MintCream
                End If

                ' The header repeats on every report row: the service unit name for vHcode, with
                ' the short prefix expanded to its full form, followed by the range in "d MMMM
                ' yyyy" form.
                oRowNew("F1") = "หน่วยบริการ : " & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") & vbCrLf & "วันที่ตัดยอดทะเบียน ระหว่างวันที่ " & DateTimePicker1.Value.ToString("d MMMM yyyy") & " ถึงวันที่ " & DateTimePicker2.Value.ToString("d MMMM yyyy")
                oRowNew("F2") = vNO
                oRowNew("F3") = vDATE_SERV
                ' The report shows the name and, on a second line, the CID in parentheses, so a
                ' failed decode gives "()".
                oRowNew("F4") = vName & vbCrLf & "(" & vCID & ")"
                oRowNew("F5") = vINSID
                oRowNew("F6") = vMAIN
                oRowNew("F8") = vHOUSE
                oRowNew("F11") = vBIRTH
                oRowNew("F12") = vBCG
                oRowNew("F13") = vHB1
                oRowNew("F14") = vHB2
                oRowNew("F15") = vHB3
                oRowNew("F16") = vDTP1
                oRowNew("F17") = vDTP2
                oRowNew("F18") = vDTP3
                oRowNew("F19") = vDTP4
                oRowNew("F20") = vDTP5
                oRowNew("F21") = vOPV1
                oRowNew("F22") = vOPV2
                oRowNew("F23") = vOPV3
                oRowNew("F24") = vOPV4
                oRowNew("F25") = vOPV5
                oRowNew("F26") = vMMR
                oRowNew("F27") = vJE1
                oRowNew("F28") = vJE2
                oRowNew("F29") = vJE3
                oRowNew("F30") = vDHB1
                oRowNew("F31") = vDHB2
                oRowNew("F32") = vDHB3
                oRowNew("F33") = vMMR1
                oRowNew("F34") = vMMR2
                oRowNew("F36") = vTT
                oRowNew("F37") = vDT
                oRowNew("F38") = vDRUG
                oRowNew("F39") = vIPV

                ' All drugs dispensed at the same visit are listed, one "DNAME,AMOUNT" pair per
                ' line, for example "A,1" then "B,2" joined by a line break.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("DNAME,AMOUNT", "m_drug_opd", " WHERE SEQ = '" & SqlText(oRow("SEQ")) & "' AND PID = '" & SqlText(oRow("PID")) & "'")
                If ds2.Tables(0).Rows.Count > 0 Then
                    For i2 As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        If i2 > 0 Then
                            vDRUG = vDRUG & vbCrLf & ds2.Tables(0).Rows(i2).Item("DNAME") & "," & ds2.Tables(0).Rows(i2).Item("AMOUNT")
                        Else
                            vDRUG = ds2.Tables(0).Rows(i2).Item("DNAME") & "," & ds2.Tables(0).Rows(i2).Item("AMOUNT")
                        End If
                    Next
                Else
                    ' No drug rows reset the text so the previous visit's drugs do not carry over.
                    vDRUG = ""
                End If
                oRowNew("F38") = vDRUG

                dt.Rows.Add(oRowNew)
            Next
            ' Repainting resumes here only after every row was added successfully.
            ListView1.EndUpdate()
            ' The finished table becomes dsRpt.Tables(0), which the print handler binds as the
            ' report data.
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            ' Any failure in the loop is shown in a message box and the partial list remains on
            ' screen.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Opens a viewer with the RDLC report bound to the table DisplayData2 built.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintReport1.Click

        Dim frm As New frmReportView
        Dim parameter As New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' The report file is loaded from the Reports folder beside the executable.
        frm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptEPIservice.rdlc"
        frm.ReportViewer1.LocalReport.DataSources.Clear()

        ' The data source name must match the dataset name defined inside the RDLC, or the report
        ' finds no data.
        CurrentReportDataSource.Name = "DataSet1"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        frm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is "1" the viewer is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Converts any value to text, so DBNull and Nothing both become an empty string, then escapes
    ''' it with MySqlHelper for use inside a single-quoted MySQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Global.MySql.Data.MySqlClient.MySqlHelper.EscapeString(Convert.ToString(value))
    End Function

End Class
