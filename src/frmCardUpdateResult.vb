' Compares local person and card records with the rows of tmp_nhso_check, shows counts of six
' kinds of mismatch, lists the rows of the kind chosen with the opt1–opt6 radio buttons, and
' writes selected corrections back to m_person and m_card. Load builds the list columns and starts
' Timer1, whose single tick fills the six count labels. cmdProcess enables the update button that
' fits the chosen option and calls Showdata, which runs the matching query and passes the result
' to DisplayData or DisplayData2. Those two fill ListView1 and rebuild dsRpt, the table that
' cmdPrintReport1 binds to a local report. Each update handler writes through Lc_BusinessEntity,
' then reruns its count and Showdata so the label and the list show the new state.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Public Class frmCardUpdateResult
    ''' <summary>
    ''' Report data filled by DisplayData or DisplayData2. Its Tables(0) holds one string row per
    ''' listed record. cmdPrintReport1 reads Tables(0), so a list must have been displayed before
    ''' printing.
    ''' </summary>
    Dim dsRpt As New DataSet
    ''' <summary>
    ''' Declared without a type, so it is an Object whose Name and Value are set late-bound in
    ''' cmdPrintReport1. The same instance is reused for every print.
    ''' </summary>
    Dim CurrentReportDataSource = New ReportDataSource
    ''' <summary>
    ''' Starts with all five update buttons disabled; cmdProcess or the opt click handlers enable
    ''' them later. The counts are not run here but on Timer1's first tick.
    ''' </summary>
    Private Sub frmCardUpdateResult_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label17.Text = ""
        cmdUpdateName.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        cmdUpdate.Enabled = False
        cmdDeath.Enabled = False

        With ListView1
            ' Header order must match the order in which DisplayData adds values to each item: the
            ' PID as item text, then ROWID, HN, CID, the two names, the two birth dates and the
            ' two sexes. Width 0 keeps ROWID and HN in every item without showing them.
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล (NHSO)", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 130, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด (NHSO)", 130, HorizontalAlignment.Center)
            .Columns.Add("เพศ", 80, HorizontalAlignment.Left)
            .Columns.Add("เพศ (NHSO)", 80, HorizontalAlignment.Left)
        End With

        ListView1.View = View.Details
        ListView1.GridLines = True
        ' Defers the six count queries to the timer tick, which runs after Load has returned.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs once per form load, because the handler disables Timer1 at its end. Each Check method
    ''' writes only its own label, so their order does not matter.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        CheckName()
        CheckBIRTH()
        CheckPrename()
        CheckSex()
        CheckCARD()
        CheckDEAD()
        Cursor.Current = Cursors.Default
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Counts joined rows where the first or last name differs from the tmp_nhso_check value and
    ''' the local first or last name is empty. The join on CID = PERSON_ID drops persons that have
    ''' no check row. opt1 in Showdata lists the same rows.
    ''' </summary>
    Private Sub CheckName()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE (A.NAME <> B.FNAME OR A.LNAME <> B.LNAME) AND (IFNULL(A.NAME,'') = '' OR IFNULL(A.LNAME,'') = '' ) ")
        ' The count is formatted with a thousands separator, so 1234 shows as 1,234. The else
        ' branch covers a result set with no rows.
        If ds.Tables(0).Rows.Count > 0 Then
            Label2.Text = CInt(ds.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
        Else
            Label2.Text = "0"
        End If
    End Sub

    Private Sub CheckBIRTH()
        ' Takes the first four characters of MySQL_Sysdate, which DisplayData parses as
        ' yyyyMMddHHmmss, subtracts 543, and appends characters 5–8 (MMdd). The result is an
        ' eight-digit yyyyMMdd string, which is pasted into the SQL below as a bare number.
        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)
        Dim ds As DataSet
        ' AND binds tighter than OR, so a row counts when BIRTH differs and is empty, or when the
        ' age is 18 or less and BIRTH differs. The age is the year of Ryear minus the birth year,
        ' minus 1 more when the '00-MM-dd' string comparison finds the birthday not yet reached;
        ' MySQL turns that boolean into 1 or 0. For example, a year gap of 19 with the birthday
        ' still ahead gives 18, and the row counts.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE A.BIRTH <> B.BIRTHDATE AND IFNULL(A.BIRTH,'') = '' OR ((DATE_FORMAT(" & Ryear & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & Ryear & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 18 AND A.BIRTH <> B.BIRTHDATE ) ")
        If ds.Tables(0).Rows.Count > 0 Then
            Label3.Text = CInt(ds.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
        Else
            Label3.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Counts rows whose PRENAME differs from TITLE and is empty locally. opt3 lists these rows.
    ''' </summary>
    Private Sub CheckPrename()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE A.PRENAME <> B.TITLE AND IFNULL(A.PRENAME,'') = '' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Label5.Text = CInt(ds.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
        Else
            Label5.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Counts every sex mismatch, whether the local value is empty or not. opt4 lists these rows,
    ''' and Button2 copies the check value back for ticked items.
    ''' </summary>
    Private Sub CheckSex()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE A.SEX <> B.SEX ")
        If ds.Tables(0).Rows.Count > 0 Then
            Label7.Text = CInt(ds.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
        Else
            Label7.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Also joins m_card by PID, so a person with several card rows can be counted once per card. A
    ''' card row counts when its INSID differs from CARD_ID, MAININSCL is UCS or WELS, and STATUS_AF
    ''' is not '8'.
    ''' </summary>
    Private Sub CheckCARD()

        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID) JOIN m_card C ON(A.PID = C.PID)", " WHERE B.CARD_ID <> C.INSID AND B.MAININSCL IN('UCS','WELS') AND C.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Label9.Text = CInt(ds.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
        Else
            Label9.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Counts persons whose check row has STATUS '003' while the local DISCHARGE is '9'. opt6 lists
    ''' these rows, and cmdDeath updates them.
    ''' </summary>
    Private Sub CheckDEAD()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID) ", " WHERE B.STATUS = '003' AND A.DISCHARGE = '9' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Label11.Text = CInt(ds.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
        Else
            Label11.Text = "0"
        End If
    End Sub

    ''' <summary>
    ''' Runs the list query for whichever opt button is checked and displays the result; if no
    ''' option is checked, no query runs. For opt1–opt4 and opt6 the WHERE clause is the same as in
    ''' the matching Check method. Label17 is set only when rows come back; on an empty result the
    ''' list is cleared but Label17 keeps its previous text.
    ''' </summary>
    Private Sub Showdata()

        ' Built the same way as in CheckBIRTH (yyyyMMdd with the year shifted), and used only by
        ' the opt2 query.
        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 4)

        Dim ds As DataSet
        Cursor.Current = Cursors.WaitCursor
        If opt1.Checked = True Then
            ' B_LNAME and B_SEX alias the check-table columns so they do not clash with the
            ' m_person columns of the same name when DisplayData reads them by name.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,PID,CID,HN,A.PRENAME,A.NAME,A.LNAME,B.TITLE,B.FNAME,B.LNAME AS B_LNAME,BIRTH,BIRTHDATE,A.SEX,B.SEX AS B_SEX", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE  (A.NAME <> B.FNAME OR A.LNAME <> B.LNAME) AND (IFNULL(A.NAME,'') = '' OR IFNULL(A.LNAME,'') = '' ) ")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData(ds)
                ' Label17 shows how many rows are in the list, with a thousands separator.
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
            End If

        ElseIf opt2.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,PID,CID,HN,A.PRENAME,A.NAME,A.LNAME,B.TITLE,B.FNAME,B.LNAME AS B_LNAME,BIRTH,BIRTHDATE,A.SEX,B.SEX AS B_SEX", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE A.BIRTH <> B.BIRTHDATE  AND IFNULL(A.BIRTH,'') = '' OR  ((DATE_FORMAT(" & Ryear & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & Ryear & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= 18 AND A.BIRTH <> B.BIRTHDATE ) ")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
            End If

        ElseIf opt3.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,PID,CID,HN,A.PRENAME,A.NAME,A.LNAME,B.TITLE,B.FNAME,B.LNAME AS B_LNAME,BIRTH,BIRTHDATE,A.SEX,B.SEX AS B_SEX", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE A.PRENAME <> B.TITLE AND IFNULL(A.PRENAME,'') = '' ")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
            End If

        ElseIf opt4.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,PID,CID,HN,A.PRENAME,A.NAME,A.LNAME,B.TITLE,B.FNAME,B.LNAME AS B_LNAME,BIRTH,BIRTHDATE,A.SEX,B.SEX AS B_SEX", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE A.SEX <> B.SEX ")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
            End If

        ElseIf opt5.Checked = True Then

            ' Adds m_card, which also has a PID column used in the join, so PID is written as
            ' A.PID here. The extra card columns are shown by DisplayData2, not DisplayData.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,A.PID,CID,HN,A.PRENAME,A.NAME,A.LNAME,B.TITLE,B.FNAME,B.LNAME AS B_LNAME,BIRTH,BIRTHDATE,A.SEX,B.SEX AS B_SEX,C.INSID,B.CARD_ID,INSTYPE_NEW,MAININSCL,C.STARTDATE,B.STARTDATE AS B_STARTDATE,HMAIN,HSUB,MAIN,SUB", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID) JOIN m_card C ON(A.PID = C.PID)", " WHERE B.CARD_ID <> C.INSID AND B.MAININSCL IN('UCS','WELS') ")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData2(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
            End If


        ElseIf opt6.Checked = True Then

            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.ROWID,PID,CID,HN,A.PRENAME,A.NAME,A.LNAME,B.TITLE,B.FNAME,B.LNAME AS B_LNAME,BIRTH,BIRTHDATE,A.SEX,B.SEX AS B_SEX", " m_person A JOIN tmp_nhso_check B ON(A.CID = B.PERSON_ID)", " WHERE B.STATUS = '003' AND A.DISCHARGE = '9' ")
            If ds.Tables(0).Rows.Count > 0 Then
                Call DisplayData(ds)
                Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                ListView1.Items.Clear()
            End If
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Disables all five update buttons, then enables the one that fits the checked option:
    ''' cmdUpdate for opt5, Button1 for opt2, Button2 for opt4, cmdDeath for opt6. opt1 and opt3
    ''' have no branch here, so their buttons stay disabled after Process.
    ''' </summary>
    Private Sub cmdProcess_Click(sender As Object, e As EventArgs) Handles cmdProcess.Click
        cmdUpdateName.Enabled = False
        Button1.Enabled = False
        Button2.Enabled = False
        cmdUpdate.Enabled = False
        cmdDeath.Enabled = False
        If opt5.Checked = True Then
            cmdUpdate.Enabled = True
        ElseIf opt2.Checked = True Then
            Button1.Enabled = True
        ElseIf opt4.Checked = True Then
            Button2.Enabled = True
        ElseIf opt6.Checked = True Then
            cmdDeath.Enabled = True
        End If
        Showdata()
    End Sub

    ''' <summary>
    ''' Rebuilds ListView1 from a result holding the name, birth and sex columns, and builds a
    ''' 13-column string table for the report that matches the list row for row. A missing value
    ''' shows as '-' or an empty cell, and a failed decode shows an error text instead of stopping
    ''' the fill. The whole loop is inside one Try, so any other exception ends the fill with a
    ''' message box naming that row's PID.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        ' ประกาศตัวแปร
        Dim ds1 As DataRow
        Dim vPID As String = ""
        Dim vClinic As String = ""
        Dim vCID As String = ""
        Dim vHN As String = ""
        Dim vName As String = ""
        Dim vSex As String = ""
        Dim vBirth As String = ""
        Dim SayError As String = Nothing
        Dim ArrClinic() As String = Nothing
        Dim PRENAME As String = ""
        Dim vClinicList As String = ""
        Dim vCID_KEY As String = ""
        Dim PID As String = ""

        Dim vPrename As String = ""
        Dim vName_nhso As String = ""
        Dim vSex_nhso As String = ""
        Dim vBirth_nhso As String = ""

        Dim time As DateTime
        time = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)

        ' Columns are cleared and added again because DisplayData2 replaces them with the card
        ' layout. Without this, the values would fall under the wrong headers after switching
        ' options.
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล (NHSO)", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 130, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด (NHSO)", 130, HorizontalAlignment.Center)
            .Columns.Add("เพศ", 80, HorizontalAlignment.Left)
            .Columns.Add("เพศ (NHSO)", 80, HorizontalAlignment.Left)
        End With
        ' Report table layout: FIELD1 heading, FIELD2 row number, FIELD3–FIELD9 CID, the two
        ' names, the two birth texts and the two sex texts, FIELD10 PID, FIELD11 HN. FIELD12 and
        ' FIELD13 are never assigned, so they stay DBNull.
        Dim dt As New DataTable
        dt.Clear()
        Dim DtColumn1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim DtColumn2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim DtColumn3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim DtColumn4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim DtColumn5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim DtColumn6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim DtColumn7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim DtColumn8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim DtColumn9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim DtColumn10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim DtColumn11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim DtColumn12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim DtColumn13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(DtColumn1)
        dt.Columns.Add(DtColumn2)
        dt.Columns.Add(DtColumn3)
        dt.Columns.Add(DtColumn4)
        dt.Columns.Add(DtColumn5)
        dt.Columns.Add(DtColumn6)
        dt.Columns.Add(DtColumn7)
        dt.Columns.Add(DtColumn8)
        dt.Columns.Add(DtColumn9)
        dt.Columns.Add(DtColumn10)
        dt.Columns.Add(DtColumn11)
        dt.Columns.Add(DtColumn12)
        dt.Columns.Add(DtColumn13)


        vCID = ""
        vName = ""
        vBirth = ""

        vName_nhso = ""
        vSex = ""
        vSex_nhso = ""
        ListView1.View = View.Details
        ListView1.GridLines = True
        Try
            Dim i As Integer
            Dim lvi As ListViewItem
            ListView1.Items.Clear()
            ' BeginUpdate stops repainting while rows are added, and EndUpdate after the loop
            ' repaints once.
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ds1 = ds.Tables(0).Rows(i)
                ' dsRpt is emptied on each pass and receives dt only after the loop. It therefore
                ' holds a table only when every row was processed without an exception.
                dsRpt.Tables.Clear()
                Dim dtRow As DataRow = dt.NewRow()

                ' The item text is the PID. Button1, Button2 and the double-click handler read it
                ' back through SubItems(0).
                If Not IsDBNull(ds1("PID")) Then
                    lvi = ListView1.Items.Add(ds1("PID"))
                    vPID = ds1("PID")
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(ds1("ROWID")) Then
                    lvi.SubItems.Add(ds1("ROWID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("HN")) Then
                    lvi.SubItems.Add(ds1("HN"))
                    vHN = ds1("HN")
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(ds1("CID")) Then
                    Try
                        ' CID is stored encoded and goes through ModEnCrypt.Decode before it is
                        ' shown and before it goes into the report row.
                        lvi.SubItems.Add(ModEnCrypt.Decode(ds1("CID")))
                        vCID = ModEnCrypt.Decode(ds1("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                        vCID = "มีข้อผิดพลาด!!!"
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                ' SELECT_NAME_PRENAME turns the stored prename code into text, which is placed
                ' directly before the first name with no space.
                If Not IsDBNull(ds1("PRENAME")) Then
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds1("PRENAME"))
                End If

                Try
                    ' Any exception from decoding either name part puts the error text both in
                    ' this column and in vName.
                    lvi.SubItems.Add(PRENAME & ModEnCrypt.Decode(ds1("NAME")) & " " & ModEnCrypt.Decode(ds1("LNAME")))
                    vName = PRENAME & ModEnCrypt.Decode(ds1("NAME")) & " " & ModEnCrypt.Decode(ds1("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    vName = "มีข้อผิดพลาด!!!"
                End Try
                '--------------------------------------------------------------------------------
                If Not IsDBNull(ds1("TITLE")) Then
                    vPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds1("TITLE"))
                End If

                Try
                    lvi.SubItems.Add(vPrename & ModEnCrypt.Decode(ds1("FNAME")) & " " & ModEnCrypt.Decode(ds1("B_LNAME")))
                    vName_nhso = vPrename & ModEnCrypt.Decode(ds1("FNAME")) & " " & ModEnCrypt.Decode(ds1("B_LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    vName_nhso = "มีข้อผิดพลาด!!!"
                End Try

                If IsDBNull(ds1("BIRTH")) Then
                    lvi.SubItems.Add("")
                Else
                    Try
                        ' BIRTH is read as yyyyMMdd: 543 is added to its first four digits and
                        ' MMdd is kept. The result is parsed with CurrentCulture, so that
                        ' culture's calendar decides how the year is read.
                        Dim Ryear As String = (CDbl(ds1("BIRTH").ToString.Substring(0, 4)) + 543).ToString & ds1("BIRTH").ToString.Substring(4, 4)
                        Dim date1 As Date = Date.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        ' CheckDate receives the parsed date as dd/MM/yyyy text. The date is shown
                        ' only when it returns True; otherwise the cell and vBirth are left empty.
                        If CheckDate(date1.ToString("dd/MM/yyyy")) = True Then
                            Dim PresentDate = DateTime.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            Dim years, months, days As Integer
                            years = 0
                            months = 0
                            days = 0
                            Dim total_day As String = Nothing
                            ' A date that is not earlier than now gets the fixed warning text
                            ' instead of an age.
                            If PresentDate < DateTime.Now() Then
                                Dim dif = DateTime.Now() - PresentDate
                                ' The TimeSpan's ticks are read as a DateTime counted from year 1,
                                ' so Year - 1 gives the whole years elapsed. For example, a span
                                ' of 400 days lands in year 2, which gives 1. months and days are
                                ' computed, but only years is shown.
                                Dim dt2 As DateTime = New DateTime(dif.Ticks)
                                years = dt2.Year - 1
                                months = dt2.Month - 1
                                days = dt2.Day - 1
                                total_day = years.ToString
                            Else
                                total_day = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If


                            ' Shown as day, short month name and year, with the age in brackets.
                            ' The same text goes into vBirth for the report.
                            lvi.SubItems.Add(Date.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & " (" & total_day & ")")
                            vBirth = Date.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & " (" & total_day & ")"
                        Else

                            lvi.SubItems.Add("")
                            vBirth = ""
                        End If

                    Catch ex As Exception
                        ' A BIRTH value that is too short or not numeric lands here, because
                        ' Substring, CDbl or ParseExact throws, and the cell shows 'Error'.
                        lvi.SubItems.Add("Error")
                    End Try
                End If
                '--------------------------------------------------------------------------------
                If IsDBNull(ds1("BIRTHDATE")) Then
                    lvi.SubItems.Add("")
                Else
                    Try
                        Dim Ryear As String = (CDbl(ds1("BIRTHDATE").ToString.Substring(0, 4)) + 543).ToString & ds1("BIRTHDATE").ToString.Substring(4, 4)
                        ' CheckDate here gets the BIRTHDATE exactly as stored, while the display
                        ' below uses the year with 543 added.
                        Dim date1 As Date = Date.ParseExact(ds1("BIRTHDATE"), "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                        If CheckDate(date1.ToString("dd/MM/yyyy")) = True Then

                            Dim PresentDate = DateTime.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                            Dim years, months, days As Integer
                            years = 0
                            months = 0
                            days = 0
                            Dim total_day As String = Nothing
                            If PresentDate < DateTime.Now() Then
                                Dim dif = DateTime.Now() - PresentDate
                                Dim dt2 As DateTime = New DateTime(dif.Ticks)
                                years = dt2.Year - 1
                                months = dt2.Month - 1
                                days = dt2.Day - 1
                                total_day = years.ToString
                            Else
                                ' The check-side birth column uses 'x' as its marker when there is
                                ' no age.
                                total_day = "x"
                            End If

                            lvi.SubItems.Add(Date.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & " (" & total_day & ")")
                            vBirth_nhso = Date.ParseExact(Ryear, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy") & " (" & total_day & ")"
                        Else

                            lvi.SubItems.Add("")
                            vBirth_nhso = ""
                        End If

                    Catch ex As Exception
                        lvi.SubItems.Add("Error")
                    End Try
                End If

                '--------------------------------------------------------------------------------
                If Not IsDBNull(ds1("SEX")) Then
                    ' '1' maps to the first label; any other non-null value maps to the second.
                    If ds1("SEX") = "1" Then
                        lvi.SubItems.Add("ชาย")
                        vSex = "ชาย"
                    Else
                        lvi.SubItems.Add("หญิง")
                        vSex = "หญิง"
                    End If
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("B_SEX")) Then
                    If ds1("B_SEX") = "1" Then
                        lvi.SubItems.Add("ชาย")
                        vSex_nhso = "ชาย"
                    Else
                        lvi.SubItems.Add("หญิง")
                        vSex_nhso = "หญิง"
                    End If
                Else
                    lvi.SubItems.Add("-")
                End If


                ' Even-indexed rows get a MintCream background, which gives alternate shading
                ' starting with the first row.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
                ' FIELD1 carries the same heading on every row: vHname with one abbreviation
                ' replaced by the longer text given.
                dtRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                ' A one-based running number, so the first row gets 1.
                dtRow("FIELD2") = (i + 1).ToString
                dtRow("FIELD3") = vCID
                dtRow("FIELD4") = vName
                dtRow("FIELD5") = vName_nhso
                dtRow("FIELD6") = vBirth
                dtRow("FIELD7") = vBirth_nhso
                dtRow("FIELD8") = vSex
                dtRow("FIELD9") = vSex_nhso
                dtRow("FIELD10") = vPID
                dtRow("FIELD11") = vHN
                dt.Rows.Add(dtRow)
            Next
            ListView1.EndUpdate()
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            ' Shows the PID of the row being processed, followed by the exception message.
            MessageBox.Show(ds1("PID") & ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Card-layout counterpart of DisplayData, used for opt5. After CID and the two names it shows
    ''' five pairs, each local value beside its check value: INSTYPE_NEW/MAININSCL, INSID/CARD_ID,
    ''' STARTDATE/B_STARTDATE, MAIN/HMAIN and SUB/HSUB. It builds a 16-column report table in the
    ''' same way and follows the same row loop, error handling and dsRpt rules.
    ''' </summary>
    Private Sub DisplayData2(ds As DataSet)
        ' ประกาศตัวแปร
        Dim ds1 As DataRow
        Dim vPID As String = ""
        Dim vClinic As String = ""
        Dim vCID As String = ""
        Dim vHN As String = ""
        Dim vName As String = ""
        Dim vSex As String = ""
        Dim vBirth As String = ""
        Dim SayError As String = Nothing
        Dim ArrClinic() As String = Nothing
        Dim PRENAME As String = ""
        Dim vClinicList As String = ""
        Dim vCID_KEY As String = ""
        Dim PID As String = ""
        Dim vPrename As String = ""
        Dim vName_nhso As String = ""
        Dim vSex_nhso As String = ""
        Dim vBirth_nhso As String = ""

        Dim time As DateTime
        time = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", Globalization.CultureInfo.CurrentCulture)

        ' The sixteen headers match the sixteen values added per item: the PID text plus fifteen
        ' sub-items.
        ListView1.Columns.Clear()
        With ListView1
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล (NHSO)", 150, HorizontalAlignment.Left)
            .Columns.Add("สิทธิ", 150, HorizontalAlignment.Center)
            .Columns.Add("สิทธิ (NHSO)", 150, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตร", 150, HorizontalAlignment.Center)
            .Columns.Add("เลขที่บัตร (NHSO)", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มใช้สิทธิ", 150, HorizontalAlignment.Center)
            .Columns.Add("วันที่เริ่มใช้สิทธิ (NHSO)", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการหลัก (NHSO)", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการรอง", 150, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการรอง (NHSO)", 150, HorizontalAlignment.Center)
        End With

        ' FIELD1–FIELD4 are as in DisplayData, FIELD5–FIELD14 hold the five pairs in list order,
        ' FIELD15 holds PID and FIELD16 holds HN.
        Dim dt As New DataTable
        dt.Clear()
        Dim DtColumn1 As New DataColumn("FIELD1", Type.GetType("System.String"))
        Dim DtColumn2 As New DataColumn("FIELD2", Type.GetType("System.String"))
        Dim DtColumn3 As New DataColumn("FIELD3", Type.GetType("System.String"))
        Dim DtColumn4 As New DataColumn("FIELD4", Type.GetType("System.String"))
        Dim DtColumn5 As New DataColumn("FIELD5", Type.GetType("System.String"))
        Dim DtColumn6 As New DataColumn("FIELD6", Type.GetType("System.String"))
        Dim DtColumn7 As New DataColumn("FIELD7", Type.GetType("System.String"))
        Dim DtColumn8 As New DataColumn("FIELD8", Type.GetType("System.String"))
        Dim DtColumn9 As New DataColumn("FIELD9", Type.GetType("System.String"))
        Dim DtColumn10 As New DataColumn("FIELD10", Type.GetType("System.String"))
        Dim DtColumn11 As New DataColumn("FIELD11", Type.GetType("System.String"))
        Dim DtColumn12 As New DataColumn("FIELD12", Type.GetType("System.String"))
        Dim DtColumn13 As New DataColumn("FIELD13", Type.GetType("System.String"))
        Dim DtColumn14 As New DataColumn("FIELD14", Type.GetType("System.String"))
        Dim DtColumn15 As New DataColumn("FIELD15", Type.GetType("System.String"))
        Dim DtColumn16 As New DataColumn("FIELD16", Type.GetType("System.String"))
        dt.Columns.Add(DtColumn1)
        dt.Columns.Add(DtColumn2)
        dt.Columns.Add(DtColumn3)
        dt.Columns.Add(DtColumn4)
        dt.Columns.Add(DtColumn5)
        dt.Columns.Add(DtColumn6)
        dt.Columns.Add(DtColumn7)
        dt.Columns.Add(DtColumn8)
        dt.Columns.Add(DtColumn9)
        dt.Columns.Add(DtColumn10)
        dt.Columns.Add(DtColumn11)
        dt.Columns.Add(DtColumn12)
        dt.Columns.Add(DtColumn13)
        dt.Columns.Add(DtColumn14)
        dt.Columns.Add(DtColumn15)
        dt.Columns.Add(DtColumn16)


        vCID = ""
        vName = ""
        vBirth = ""

        vName_nhso = ""
        vSex = ""
        vSex_nhso = ""
        ListView1.View = View.Details
        ListView1.GridLines = True
        Try
            Dim i As Integer
            Dim lvi As ListViewItem
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ds1 = ds.Tables(0).Rows(i)
                dsRpt.Tables.Clear()
                Dim dtRow As DataRow = dt.NewRow()

                If Not IsDBNull(ds1("PID")) Then
                    lvi = ListView1.Items.Add(ds1("PID"))
                    vPID = ds1("PID")
                Else
                    lvi = ListView1.Items.Add("")
                End If

                If Not IsDBNull(ds1("ROWID")) Then
                    lvi.SubItems.Add(ds1("ROWID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("HN")) Then
                    lvi.SubItems.Add(ds1("HN"))
                    vHN = ds1("HN")
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(ds1("CID")) Then
                    Try
                        lvi.SubItems.Add(ModEnCrypt.Decode(ds1("CID")))
                        vCID = ModEnCrypt.Decode(ds1("CID"))
                    Catch ex As Exception
                        lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                        vCID = "มีข้อผิดพลาด!!!"
                    End Try
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(ds1("PRENAME")) Then
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds1("PRENAME"))
                End If

                Try
                    lvi.SubItems.Add(PRENAME & ModEnCrypt.Decode(ds1("NAME")) & " " & ModEnCrypt.Decode(ds1("LNAME")))
                    vName = PRENAME & ModEnCrypt.Decode(ds1("NAME")) & " " & ModEnCrypt.Decode(ds1("LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    vName = "มีข้อผิดพลาด!!!"
                End Try
                '--------------------------------------------------------------------------------
                If Not IsDBNull(ds1("TITLE")) Then
                    vPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds1("TITLE"))
                End If

                Try
                    lvi.SubItems.Add(vPrename & ModEnCrypt.Decode(ds1("FNAME")) & " " & ModEnCrypt.Decode(ds1("B_LNAME")))
                    vName_nhso = vPrename & ModEnCrypt.Decode(ds1("FNAME")) & " " & ModEnCrypt.Decode(ds1("B_LNAME"))
                Catch ex As Exception
                    lvi.SubItems.Add("มีข้อผิดพลาด!!!")
                    vName_nhso = "มีข้อผิดพลาด!!!"
                End Try
                If Not IsDBNull(ds1("INSTYPE_NEW")) Then
                    ' The list shows the name that SELECT_NAME_INSTYPE_NEW returns for
                    ' INSTYPE_NEW, but the report row below stores the raw code in FIELD5.
                    lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_INSTYPE_NEW(ds1("INSTYPE_NEW")))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("MAININSCL")) Then
                    lvi.SubItems.Add(ds1("MAININSCL"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("INSID")) Then
                    lvi.SubItems.Add(ds1("INSID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("CARD_ID")) Then
                    lvi.SubItems.Add(ds1("CARD_ID"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("STARTDATE")) Then
                    lvi.SubItems.Add(ds1("STARTDATE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("B_STARTDATE")) Then
                    lvi.SubItems.Add(ds1("B_STARTDATE"))
                Else
                    lvi.SubItems.Add("-")
                End If

                ' The local MAIN comes before the check-side HMAIN, the same local-then-check
                ' order used for every pair.
                If Not IsDBNull(ds1("MAIN")) Then
                    lvi.SubItems.Add(ds1("MAIN"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("HMAIN")) Then
                    lvi.SubItems.Add(ds1("HMAIN"))
                Else
                    lvi.SubItems.Add("-")
                End If
                If Not IsDBNull(ds1("SUB")) Then
                    lvi.SubItems.Add(ds1("SUB"))
                Else
                    lvi.SubItems.Add("-")
                End If

                If Not IsDBNull(ds1("HSUB")) Then
                    lvi.SubItems.Add(ds1("HSUB"))
                Else
                    lvi.SubItems.Add("-")
                End If
                '-----------------------------------------------
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.MintCream
                End If
                dtRow("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                dtRow("FIELD2") = (i + 1).ToString
                dtRow("FIELD3") = vCID
                dtRow("FIELD4") = vName
                ' Each card value goes into the report row as an empty string when it is DBNull.
                If Not IsDBNull(ds1("INSTYPE_NEW")) Then
                    dtRow("FIELD5") = ds1("INSTYPE_NEW")
                Else
                    dtRow("FIELD5") = ""
                End If
                If Not IsDBNull(ds1("MAININSCL")) Then
                    dtRow("FIELD6") = ds1("MAININSCL")
                Else
                    dtRow("FIELD6") = ""
                End If
                If Not IsDBNull(ds1("INSID")) Then
                    dtRow("FIELD7") = ds1("INSID")
                Else
                    dtRow("FIELD7") = ""
                End If
                If Not IsDBNull(ds1("CARD_ID")) Then
                    dtRow("FIELD8") = ds1("CARD_ID")
                Else
                    dtRow("FIELD8") = ""
                End If
                If Not IsDBNull(ds1("STARTDATE")) Then
                    dtRow("FIELD9") = ds1("STARTDATE")
                Else
                    dtRow("FIELD9") = ""
                End If
                If Not IsDBNull(ds1("B_STARTDATE")) Then
                    dtRow("FIELD10") = ds1("B_STARTDATE")
                Else
                    dtRow("FIELD10") = ""
                End If
                If Not IsDBNull(ds1("MAIN")) Then
                    dtRow("FIELD11") = ds1("MAIN")
                Else
                    dtRow("FIELD11") = ""
                End If
                If Not IsDBNull(ds1("HMAIN")) Then
                    dtRow("FIELD12") = ds1("HMAIN")
                Else
                    dtRow("FIELD12") = ""
                End If
                If Not IsDBNull(ds1("SUB")) Then
                    dtRow("FIELD13") = ds1("SUB")
                Else
                    dtRow("FIELD13") = ""
                End If
                If Not IsDBNull(ds1("HSUB")) Then
                    dtRow("FIELD14") = ds1("HSUB")
                Else
                    dtRow("FIELD14") = ""
                End If
                dtRow("FIELD15") = vPID
                dtRow("FIELD16") = vHN
                dt.Rows.Add(dtRow)
            Next
            ListView1.EndUpdate()
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            MessageBox.Show(ds1("PID") & ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the PID of the selected item to frmPersonAdd through pPID; if several items are
    ''' selected, the last one wins. After the modal dialog closes, pPID is reset, and all six
    ''' counts and the list are rerun so they show any change made in that form.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        For ii As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim itm As ListViewItem = ListView1.SelectedItems(ii)
            pPID = itm.SubItems(0).Text
        Next
        Dim ofrm As New frmPersonAdd
        ofrm.ShowDialog()
        pPID = ""
        Cursor.Current = Cursors.WaitCursor
        CheckName()
        CheckBIRTH()
        CheckPrename()
        CheckSex()
        CheckCARD()
        CheckDEAD()
        Showdata()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Card update for opt5, run after the user confirms. It first cuts tmp_nhso_check down to one
    ''' row per person, then copies card data into m_card through a series of joined updates chosen
    ''' by MAININSCL and SUBINSCL, and finally rewrites EXPIREDATE and STARTDATE text across all of
    ''' m_card.
    ''' </summary>
    Private Sub cmdUpdate_Click(sender As Object, e As EventArgs) Handles cmdUpdate.Click
        If MessageBox.Show("โปรแกรมจะทำการปรับปรุงเฉพาะสิทธิประกันสุขภาพ ประกันสังคม และข้าราชการประจำเท่านั้น " & vbNewLine &
                               "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        '--------------------------------------------------------------------
        Dim ds, ds1 As DataSet
        ' Finds persons with more than one check row that has a STARTDATE, along with the latest
        ' STARTDATE for each.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PERSON_ID,COUNT(*),MAX(STARTDATE) AS MAXDATE ", " tmp_nhso_check ", " WHERE IFNULL(STARTDATE,'') <> '' GROUP BY PERSON_ID HAVING COUNT(*) > 1 ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' Deletes each such person's rows whose STARTDATE differs from the latest one;
                ' rows with an empty STARTDATE also differ and are deleted. For example, three
                ' rows dated a < b < c leave only the c row.
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("tmp_nhso_check", " WHERE PERSON_ID = '" & SqlLiteral(ds.Tables(0).Rows(i)("PERSON_ID")) & "' AND STARTDATE <> '" & SqlLiteral(ds.Tables(0).Rows(i)("MAXDATE")) & "'")
            Next
        End If

        ' Repeats the same grouping. A person still listed had two or more rows sharing the latest
        ' STARTDATE, and the loop below deletes all of that person's rows, so none of them feeds
        ' the updates.
        ds1 = ClsBusiness.Lc_Business.SELECT_TABLE("PERSON_ID,COUNT(*),MAX(STARTDATE) AS MAXDATE ", " tmp_nhso_check ", " WHERE IFNULL(STARTDATE,'') <> '' GROUP BY PERSON_ID HAVING COUNT(*) > 1 ")
        If ds1.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds1.Tables(0).Rows.Count - 1
                ClsBusinessEntity.Lc_BusinessEntity.Delete_table("tmp_nhso_check", " WHERE PERSON_ID = '" & SqlLiteral(ds1.Tables(0).Rows(i)("PERSON_ID")) & "'")
            Next
        End If
        '--------------------------------------------------------------------
        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ' Each statement joins m_card to the check row through m_person.CID and copies CARD_ID,
        ' the dates, HMAIN, HSUB and SUBINSCL. UCS or WEL rows with a different card number get
        ' INSTYPE_NEW 0100. The statement two lines below covers the same classes with an equal
        ' card number, so together they handle both cases.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_person B ON(A.PID = B.PID) JOIN tmp_nhso_check C ON(B.CID = C.PERSON_ID)", "INSTYPE_NEW = '0100',INSID = CARD_ID, A.STARTDATE = C.STARTDATE, A.EXPIREDATE = C.EXPDATE, A.MAIN = C.HMAIN, A.SUB = C.HSUB, A.INSTYPE_OLD = SUBINSCL,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " C.CARD_ID <> A.INSID AND (MAININSCL = 'UCS' OR MAININSCL = 'WEL') ")
        ' SSS rows are updated only where the main unit differs, and they get 4200.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_person B ON(A.PID = B.PID) JOIN tmp_nhso_check C ON(B.CID = C.PERSON_ID)", "INSTYPE_NEW = '4200',INSID = CARD_ID, A.STARTDATE = C.STARTDATE, A.EXPIREDATE = C.EXPDATE, A.MAIN = C.HMAIN, A.SUB = C.HSUB, A.INSTYPE_OLD = SUBINSCL,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " C.HMAIN <> A.MAIN AND (MAININSCL = 'SSS') ")

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_person B ON(A.PID = B.PID) JOIN tmp_nhso_check C ON(B.CID = C.PERSON_ID)", "INSTYPE_NEW = '0100',INSID = CARD_ID, A.STARTDATE = C.STARTDATE, A.EXPIREDATE = C.EXPDATE, A.MAIN = C.HMAIN, A.SUB = C.HSUB, A.INSTYPE_OLD = SUBINSCL,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " C.CARD_ID = A.INSID AND (MAININSCL = 'UCS' OR MAININSCL = 'WEL') ")
        ' OFC rows are split by SUBINSCL: O1 or O4 give 1100, O3 or O5 give 1200, and O2 gives
        ' 1300. OFC rows with any other SUBINSCL are left unchanged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_person B ON(A.PID = B.PID) JOIN tmp_nhso_check C ON(B.CID = C.PERSON_ID)", "INSTYPE_NEW = '1100',INSID = CARD_ID, A.STARTDATE = C.STARTDATE, A.EXPIREDATE = C.EXPDATE, A.MAIN = C.HMAIN, A.SUB = C.HSUB, A.INSTYPE_OLD = SUBINSCL,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " MAININSCL = 'OFC' AND (SUBINSCL = 'O1' OR SUBINSCL = 'O4') ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_person B ON(A.PID = B.PID) JOIN tmp_nhso_check C ON(B.CID = C.PERSON_ID)", "INSTYPE_NEW = '1200',INSID = CARD_ID, A.STARTDATE = C.STARTDATE, A.EXPIREDATE = C.EXPDATE, A.MAIN = C.HMAIN, A.SUB = C.HSUB, A.INSTYPE_OLD = SUBINSCL,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " MAININSCL = 'OFC' AND (SUBINSCL = 'O3' OR SUBINSCL = 'O5') ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN m_person B ON(A.PID = B.PID) JOIN tmp_nhso_check C ON(B.CID = C.PERSON_ID)", "INSTYPE_NEW = '1300',INSID = CARD_ID, A.STARTDATE = C.STARTDATE, A.EXPIREDATE = C.EXPDATE, A.MAIN = C.HMAIN, A.SUB = C.HSUB, A.INSTYPE_OLD = SUBINSCL,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " MAININSCL = 'OFC' AND (SUBINSCL = 'O2') ")

        ' Joins by card number instead of through m_person, so it reaches m_card rows whose INSID
        ' now equals CARD_ID, including the ones just set above. It fills MAIN and SUB where MAIN
        ' is empty.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN tmp_nhso_check C ON(A.INSID = C.CARD_ID)", "MAIN = HMAIN,SUB = HSUB", " IFNULL(MAIN,'') = '' AND (HMAIN <> MAIN OR HSUB <> SUB )  ")

        ' Also joins by card number, and copies SUBINSCL into INSTYPE_OLD wherever they differ and
        ' INSID is set.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card A JOIN tmp_nhso_check B ON(A.INSID = B.CARD_ID)", "INSTYPE_OLD = SUBINSCL", "IFNULL(A.INSID,'') <> '' AND SUBINSCL <> INSTYPE_OLD ")

        ' Refreshes Label9 before the date clean-up; Showdata at the end refreshes the list.
        CheckCARD()

        ' This statement and the next three turn the three literal EXPIREDATE values shown, and
        ' NULL, into an empty string.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "EXPIREDATE = '' ", " EXPIREDATE = 'Noexp' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "EXPIREDATE = '' ", " EXPIREDATE = 'NoExp' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "EXPIREDATE = '' ", " EXPIREDATE = 'NoEx' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "EXPIREDATE = '' ", " EXPIREDATE IS NULL ")
        ' Across all of m_card, a STARTDATE whose first two characters are 24, 25 or 26 has 543
        ' subtracted from its first four characters. Characters 5–8 are kept unless they are 0000,
        ' which becomes 0701, and anything after character 8 is dropped. For example, year part Y
        ' with month-day 0000 becomes (Y-543)0701.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "STARTDATE = CONCAT(SUBSTR(STARTDATE ,1,4) - 543,REPLACE(SUBSTR(STARTDATE,5,4),'0000','0701'))", " STARTDATE > 0 AND (SUBSTR(STARTDATE,1,2) LIKE '24%' OR SUBSTR(STARTDATE,1,2) LIKE '25%' OR SUBSTR(STARTDATE,1,2) LIKE '26%')")
        ' Same rewrite for EXPIREDATE. The empty strings set above fail EXPIREDATE > 0 and are
        ' left unchanged.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_card", "EXPIREDATE = CONCAT(SUBSTR(EXPIREDATE,1,4) - 543,REPLACE(SUBSTR(EXPIREDATE,5,4),'0000','0701'))", " EXPIREDATE > 0 AND (SUBSTR(EXPIREDATE,1,2) LIKE '24%' OR SUBSTR(EXPIREDATE,1,2) LIKE '25%' OR SUBSTR(EXPIREDATE,1,2) LIKE '26%') ")

        Showdata()
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' After confirmation, copies FNAME and LNAME from m_nhso_check into every m_person row whose
    ''' CID matches a non-empty PERSON_ID, and stamps D_UPDATE and USER_REC. This handler reads
    ''' m_nhso_check, whereas the counts and lists use tmp_nhso_check.
    ''' </summary>
    Private Sub cmdUpdateName_Click(sender As Object, e As EventArgs) Handles cmdUpdateName.Click
        If MessageBox.Show("โปรแกรมจะทำการปรับปรุงชื่อและนามสกุลตามผลการตรวจสอบจาก สปสช. " & vbNewLine &
                               "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการบันทึก", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If
        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_nhso_check B ON(A.CID = B.PERSON_ID)", "A.NAME = B.FNAME,A.LNAME = B.LNAME,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " PERSON_ID <> '' ")
        CheckName()
        Showdata()
        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Binds dsRpt.Tables(0) to a local report: rptCardUpdate2 for the opt5 card layout,
    ''' rptCardUpdate otherwise. The name DataSet20F must match the data set name inside the rdlc
    ''' files. Tables(0) exists only after a list has been displayed.
    ''' </summary>
    Private Sub cmdPrintReport1_Click(sender As Object, e As EventArgs) Handles cmdPrintReport1.Click
        Dim orpt As frmReportView = New frmReportView

        Dim param1 As ReportParameter
        param1 = New ReportParameter("RateId")

        If opt5.Checked = True Then
            orpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCardUpdate2.rdlc"
        Else
            orpt.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptCardUpdate.rdlc"
        End If

        orpt.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        orpt.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)
        ' When ClsLicense.strForTest is '1', the handler returns after binding, without showing
        ' the viewer.
        If ClsLicense.strForTest = "1" Then
            Exit Sub
        Else
            orpt.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, sets DISCHARGE to '1' and DDISCHARGE to the shifted date for persons
    ''' whose check row has STATUS '003' and whose TYPEAREA is '4'. Persons with any other TYPEAREA
    ''' keep their DISCHARGE, so they stay in the opt6 count.
    ''' </summary>
    Private Sub cmdDeath_Click(sender As Object, e As EventArgs) Handles cmdDeath.Click
        If MessageBox.Show("โปรแกรมจะทำการปรับปรุงเฉพาะข้อมูลคนนอกเขตเท่านั้น " & vbNewLine &
                               "กด OK หากต้องการบันทึก กด Cancel หากไม่ต้องการแก้ไข", vProgram, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.Cancel Then
            Exit Sub
        End If

        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)

        ' Substring(0, 8) of the 14-character stamp is its yyyyMMdd date part.
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN tmp_nhso_check C ON(A.CID = C.PERSON_ID)", "DDISCHARGE = '" & Ryear.ToString.Substring(0, 8) & "', DISCHARGE = '1', A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " C.STATUS = '003' AND TYPEAREA = '4' ")

        CheckDEAD()
        Showdata()

        Cursor.Current = Cursors.Default
        MessageBox.Show("ปรับปรุงข้อมูลเรียบร้อยแล้ว", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Birth-date update for opt2. The first two statements fill BIRTH and PRENAME from
    ''' m_nhso_check wherever the local value is empty, whether the row is ticked or not. After
    ''' that, each ticked list item has its BIRTH overwritten by PID.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_nhso_check B ON(A.CID = B.PERSON_ID)", "A.BIRTH = B.BIRTHDATE,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " IFNULL(A.BIRTH,'') = '' ")
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_nhso_check B ON(A.CID = B.PERSON_ID)", "A.PRENAME = B.TITLE,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", " IFNULL(A.PRENAME,'') = '' ")
        Dim PID As String = ""

        For Each itm As ListViewItem In ListView1.Items
            If itm.Checked = True Then
                ' SubItems(0) is the item text, which DisplayData set to the PID.
                PID = itm.SubItems(0).Text
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_nhso_check B ON(A.CID = B.PERSON_ID)", "A.BIRTH = B.BIRTHDATE,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", "  A.PID = '" & SqlLiteral(PID) & "' ")
            End If
        Next

        CheckBIRTH()
        Showdata()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Choosing opt5 clears the old list and enables cmdUpdate alone. The opt handlers below do the
    ''' same for their own buttons.
    ''' </summary>
    Private Sub opt5_Click(sender As Object, e As EventArgs) Handles opt5.Click
        ListView1.Items.Clear()
        cmdUpdate.Enabled = True
        Button1.Enabled = False
        cmdUpdateName.Enabled = False
        Button2.Enabled = False
        cmdDeath.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies SEX from m_nhso_check for the PID of each ticked item, one update per item. Unticked
    ''' rows are left unchanged.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Cursor.Current = Cursors.WaitCursor
        Dim Ryear As String = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4)) - 543).ToString & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10)
        Dim PID As String = ""

        For Each itm As ListViewItem In ListView1.Items
            If itm.Checked = True Then
                PID = itm.SubItems(0).Text
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_person A JOIN m_nhso_check B ON(A.CID = B.PERSON_ID)", "A.SEX = B.SEX,A.D_UPDATE = '" & Ryear & "', A.USER_REC = '" & vUSERID & "'", "  A.PID = '" & SqlLiteral(PID) & "' ")
            End If
        Next

        CheckSex()
        Showdata()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub opt2_Click(sender As Object, e As EventArgs) Handles opt2.Click
        ListView1.Items.Clear()
        cmdUpdate.Enabled = False
        Button1.Enabled = True
        cmdUpdateName.Enabled = False
        Button2.Enabled = False
        cmdDeath.Enabled = False
    End Sub

    ''' <summary>
    ''' opt3 is the option that enables cmdUpdateName.
    ''' </summary>
    Private Sub opt3_Click(sender As Object, e As EventArgs) Handles opt3.Click
        ListView1.Items.Clear()
        cmdUpdate.Enabled = False
        Button1.Enabled = False
        cmdUpdateName.Enabled = True
        Button2.Enabled = False
        cmdDeath.Enabled = False
    End Sub

    Private Sub opt4_Click(sender As Object, e As EventArgs) Handles opt4.Click
        ListView1.Items.Clear()
        cmdUpdate.Enabled = False
        Button1.Enabled = False
        cmdUpdateName.Enabled = False
        Button2.Enabled = True
        cmdDeath.Enabled = False
    End Sub

    Private Sub opt6_Click(sender As Object, e As EventArgs) Handles opt6.Click
        ListView1.Items.Clear()
        cmdUpdate.Enabled = False
        Button1.Enabled = False
        cmdUpdateName.Enabled = False
        Button2.Enabled = False
        cmdDeath.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets each list item's check box to chkAll's new state. Items added later by Showdata start
    ''' unticked.
    ''' </summary>
    Private Sub chkAll_Click(sender As Object, e As EventArgs) Handles chkAll.Click
        If chkAll.Checked = True Then
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = True
            Next
        Else
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' Turns a value into text for a single-quoted SQL literal. DBNull becomes an empty string;
    ''' anything else goes through CStr and then MySqlHelper.EscapeString, which escapes quotes and
    ''' backslashes. The callers add the surrounding quotes themselves.
    ''' </summary>
    Private Function SqlLiteral(value As Object) As String
        Return MySqlHelper.EscapeString(If(IsDBNull(value), "", CStr(value)))
    End Function

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
