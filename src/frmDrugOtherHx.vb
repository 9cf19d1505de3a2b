' Shows a person's service history recorded at other facilities: drug-dispensing visits,
' vaccinations and lab tests, read from a second database whose connection settings come from a
' local config table. Load builds the list columns and starts a timer whose first tick calls
' ShowData. ShowData picks config row '01' or '02' based on RadioButton7, writes those settings
' into ClsDataAccess3, logs the lookup, and fills the visit, vaccine and lab-code lists. Selecting
' a visit in ListView2 loads its drugs into ListView1, and clicking a lab code in ListView4 loads
' its results into ListView5; both rely on hidden zero-width columns that hold raw codes and
' dates. The radio buttons rerun ShowData to reload the lists from the chosen source.
Imports System.Data
Imports System.Globalization
Imports System.Data.OleDb
Imports System.Data.OleDb.OleDbParameter
Imports System.Data.SqlTypes
Imports MySql.Data.MySqlClient
Imports MySql.Data.MySqlClient.MySqlParameter
Imports System.Text.RegularExpressions
Imports System.Xml.XPath

Public Class frmDrugOtherHx
    ''' <summary>
    ''' Last lab code picked in ListView4; ListView4Action reads it for the results query, so when
    ''' nothing is selected the previously picked code is queried again.
    ''' </summary>
    Private tmpSEQ As String = ""
    ''' <summary>
    ''' Escapes text for use inside single-quoted MySQL literals and turns Nothing into an empty
    ''' string; each value concatenated into a WHERE clause or insert below goes through it.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function
    Private Sub frmDrugOtherHx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With Me.ListView2

            ' The zero-width columns keep the raw hospital code and the yyyyMMdd date out of
            ' sight; Listview2Action reads them back as SubItems(0) and (1) to query that visit's
            ' drugs.
            .Columns.Add("HCODE", 0, HorizontalAlignment.Left)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("รับบริการที่", 200, HorizontalAlignment.Left)

        End With
        Me.ListView2.View = View.Details
        Me.ListView2.GridLines = True

        With Me.ListView1

            .Columns.Add("รายการยา", 350, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้", 250, HorizontalAlignment.Center)

        End With
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        With Me.ListView3

            ' Hidden raw date as the item text; the final zero-width column keeps the raw place
            ' code beside the visible "code : name" text.
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 100, HorizontalAlignment.Center)
            .Columns.Add("รหัสวัคซีน", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 200, HorizontalAlignment.Left)
            .Columns.Add("สถานที่รับบริการ", 280, HorizontalAlignment.Left)
            .Columns.Add("VACCINEPLACE", 0, HorizontalAlignment.Left)

        End With
        Me.ListView3.View = View.Details
        Me.ListView3.GridLines = True

        With Me.ListView4

            ' Hidden lab code; ListView4Action reads it from SubItems(0) to fetch the results.
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("รายการตรวจ", 600, HorizontalAlignment.Left)

        End With
        Me.ListView4.View = View.Details
        Me.ListView4.GridLines = True

        With Me.ListView5

            ' ListView5 puts each result's lab code in this zero-width column.
            .Columns.Add("รหัส", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ตรวจ", 100, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 100, HorizontalAlignment.Right)
            .Columns.Add("ตรวจที่", 200, HorizontalAlignment.Left)

        End With
        Me.ListView5.View = View.Details
        Me.ListView5.GridLines = True

        ' RadioButton6 is enabled only when more than one config row has ROWID '01'; otherwise it
        ' keeps its designer state.
        Dim objDataSet2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
        If objDataSet2.Tables(0).Rows.Count > 1 Then
            Me.RadioButton6.Enabled = True

        End If
        ' The first ShowData is deferred to the timer, so the form appears before the remote
        ' queries run.
        Me.Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs once, because the timer is switched off at the end of the first tick; later reloads
    ''' come only from the radio buttons.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Me.Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
        Me.Timer1.Enabled = False

    End Sub
    Private Sub ShowData()

        Dim strIPServer3, strUserName3, strPassword3, strPort3, strDatabaseName3 As String
        Dim objDataSet As DataSet
        Dim objDataSet2 As DataSet
        Dim objDataSet3 As DataSet
        Dim objDataSet5 As DataSet
        ' The person ID is encoded the same way as the stored CID values, so the queries compare
        ' encoded with encoded; the log row decodes it back.
        Dim strCID As String = ModEnCrypt.Encode(vCID)


        strIPServer3 = ""
        strUserName3 = ""
        strPassword3 = ""
        strPort3 = ""
        strDatabaseName3 = ""
        Me.ListView1.Items.Clear()
        Me.ListView2.Items.Clear()
        Me.ListView3.Items.Clear()
        Me.ListView4.Items.Clear()
        Me.ListView5.Items.Clear()
        Me.Label2.Text = ""
        Me.Label3.Text = ""
        Me.Label4.Text = ""
        ' A checked RadioButton7 selects config row '01' and anything else selects row '02'. The
        ' chosen host, port, user, password and database name are copied into ClsDataAccess3
        ' before the ClsBusiness3 calls below. If the row is missing, those fields keep whatever
        ' values they held before.
        If Me.RadioButton7.Checked = True Then
            objDataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '01' ")
            If objDataSet2.Tables(0).Rows.Count > 0 Then
                strIPServer3 = objDataSet2.Tables(0).Rows(0).Item("HOST")
                strUserName3 = objDataSet2.Tables(0).Rows(0).Item("USERNAME")
                strPassword3 = objDataSet2.Tables(0).Rows(0).Item("PASSWORD")
                strPort3 = objDataSet2.Tables(0).Rows(0).Item("PORT")
                strDatabaseName3 = objDataSet2.Tables(0).Rows(0).Item("DATABASENAME")
                ClsDataAccess3.G_DBIPServer3 = strIPServer3
                ClsDataAccess3.G_DBPortServer3 = strPort3
                ClsDataAccess3.G_DBUserName3 = strUserName3
                ClsDataAccess3.G_DBPassword3 = strPassword3
                ClsDataAccess3.G_DBName3 = strDatabaseName3

            End If
        Else
            objDataSet2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '02' ")
            If objDataSet2.Tables(0).Rows.Count > 0 Then
                strIPServer3 = objDataSet2.Tables(0).Rows(0).Item("HOST")
                strUserName3 = objDataSet2.Tables(0).Rows(0).Item("USERNAME")
                strPassword3 = objDataSet2.Tables(0).Rows(0).Item("PASSWORD")
                strPort3 = objDataSet2.Tables(0).Rows(0).Item("PORT")
                strDatabaseName3 = objDataSet2.Tables(0).Rows(0).Item("DATABASENAME")
                ClsDataAccess3.G_DBIPServer3 = strIPServer3
                ClsDataAccess3.G_DBPortServer3 = strPort3
                ClsDataAccess3.G_DBUserName3 = strUserName3
                ClsDataAccess3.G_DBPassword3 = strPassword3
                ClsDataAccess3.G_DBName3 = strDatabaseName3

            End If


        End If
        Try
            Dim strPROVIDERNAME = ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER_CID(vPROVIDER_ID)
            Dim tmpYear3 As String = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543
            Dim strDate3 As String = tmpYear3 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' Records who looked up which CID and when; this happens before any history is read.
            ClsBusinessEntity3.Lc_BusinessEntity3.Insertm_table("r_log_check_service (HOSPCODE,PROVIDER,CID,D_UPDATE)", "'" & SqlText(vHcode) & "','" & SqlText(strPROVIDERNAME) & "','" & SqlText(ModEnCrypt.Decode(strCID)) & "','" & SqlText(strDate3) & "'")

            ' Returns one row per service date and facility where the person received drugs,
            ' excluding this facility, newest first.
            objDataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE,A.DATE_SERV", "m_drug_opd A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE)", " WHERE CID = '" & SqlText(strCID) & "' AND A.HOSPCODE <> '" & SqlText(vHcode) & "' " & " GROUP BY DATE_SERV,A.HOSPCODE ORDER BY A.DATE_SERV DESC")
            If objDataSet.Tables(0).Rows.Count > 0 Then
                Call DisplayData(objDataSet)
                ' Produces label text such as "จำนวน 1,234 รายการ", using the #,##0 grouping.
                Me.Label2.Text = "จำนวน " & objDataSet.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
            Else
                Me.ListView2.Items.Clear()
                Me.Label2.Text = "จำนวน 0 รายการ"
            End If
            ' Vaccinations come from every facility, this one included, oldest first, together
            ' with the birth date used for the age column.
            objDataSet3 = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.DATE_SERV,A.VACCINETYPE,A.VACCINEPLACE,BIRTH", "m_epi A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE) ", " WHERE B.CID = '" & SqlText(strCID) & "' " & " ORDER BY A.DATE_SERV ")
            If objDataSet3.Tables(0).Rows.Count > 0 Then
                Call DisplayData3(objDataSet3)
                Me.Label4.Text = "จำนวน " & objDataSet3.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            Else
                Me.ListView3.Items.Clear()
                Me.Label4.Text = "จำนวน 0 รายการ"
            End If
            ' Fetches only the distinct lab test codes for the person; the results themselves load
            ' when a code is clicked.
            objDataSet5 = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.LABTEST", " m_labfu A JOIN m_person C ON(A.PID = C.PID AND A.HOSPCODE = C.HOSPCODE) ", "WHERE C.CID = '" & SqlText(ModEnCrypt.Encode(vCID)) & "' " & " GROUP BY A.LABTEST ORDER BY A.LABTEST")
            If objDataSet5.Tables(0).Rows.Count > 0 Then
                Call DisplayData4(objDataSet5)
            Else
                Me.ListView4.Items.Clear()
            End If

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills ListView2 from the visit query with a hidden code, a hidden raw date, a display date,
    ''' and a facility name looked up per row.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim itm As ListViewItem
        Dim str() As String = Nothing
        Dim tmpDATE_DEAD As String = ""
        Dim tmpMnc_CODE As String = ""
        Dim tmpMnc_NAME As String = ""
        Dim tmpPHCODE As String = ""
        Dim tmpPHCOD3 As String = ""
        Dim tmpPHN_NO As String = ""
        Dim tmpHOSPCODE As String = ""
        Dim tmpHOSPNAME As String = ""
        Dim tmpDATE_SERV As String = ""
        Try
            Me.ListView2.Items.Clear()
            Me.ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim Rds As DataRow = ds.Tables(0).Rows(i)
                itm = Me.ListView2.Items.Add(Rds("HOSPCODE"))
                If Not IsDBNull(Rds("DATE_SERV")) Then
                    itm.SubItems.Add(Rds("DATE_SERV"))
                    ' Adds 543 to the four-digit year, then parses the result as yyyyMMdd with the
                    ' current culture. For example, 20230115 becomes 25660115 and is shown in d
                    ' MMM yyyy form.
                    itm.SubItems.Add(Date.ParseExact((CDbl(Rds("DATE_SERV").ToString.Substring(0, 4)) + 543) & Rds("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    ' A null date stores "-" in the hidden date column, and Listview2Action later
                    ' passes that value as the date in its query.
                    itm.SubItems.Add("-")
                    itm.SubItems.Add("")
                End If
                tmpHOSPNAME = ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Rds("HOSPCODE"))
                itm.SubItems.Add(tmpHOSPNAME)

                ' Even-indexed rows get a MintCream background to stripe the list.
                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.MintCream

                End If
            Next
            Me.ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & tmpDATE_DEAD & tmpHOSPCODE, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Fills ListView3 with one vaccination per row: hidden raw date, display date, age at service,
    ''' vaccine code and name, place as "code : name", and hidden place code.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)

        Dim itm As ListViewItem
        Dim str() As String = Nothing
        Dim tmpAge As String = ""
        Dim tmpNation As String = ""
        Dim BirthYear As String
        Dim ServYear As String
        Dim strBirth As DateTime
        Dim datbirth As Date
        Dim datserv As Date
        Dim tmpBirth As String
        Dim tmpServ As String
        Dim myage As TimeSpan
        Dim ege As New DateTime
        Dim calY As Integer = 0
        Dim calM As Integer = 0
        Dim calD As Integer = 0
        Dim MyYear As String
        Dim Myday As String
        Try
            Me.ListView3.Items.Clear()
            Me.ListView3.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim Rds As DataRow = ds.Tables(0).Rows(i)
                ' An empty DATE_SERV leaves both date columns blank for that row.
                If (Rds("DATE_SERV") <> "") Then

                    itm = Me.ListView3.Items.Add(Rds("DATE_SERV"))
                    itm.SubItems.Add(Date.ParseExact((CDbl(Rds("DATE_SERV").ToString.Substring(0, 4)) + 543) & Rds("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                Else
                    itm = Me.ListView3.Items.Add("")
                    itm.SubItems.Add("")
                End If


                If IsDBNull(Rds("BIRTH")) Then

                    itm.SubItems.Add("")
                ElseIf Rds("BIRTH") <> "" Then
                    ' The birth date gets the same +543 year shift as the service dates, and
                    ' CheckDate then validates it in dd/MM/yyyy form; only a valid date produces
                    ' an age.
                    BirthYear = (CDbl(Rds("BIRTH").ToString.Substring(0, 4)) + 543) & Rds("BIRTH").ToString.Substring(4, 4)

                    If ModEnCrypt.CheckDate(Date.ParseExact(BirthYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        ServYear = (CDbl(Rds("DATE_SERV").ToString.Substring(0, 4)) + 543) & Rds("DATE_SERV").ToString.Substring(4, 4)
                        datserv = Date.ParseExact(ServYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        datbirth = Date.ParseExact(BirthYear, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        calY = 0
                        calM = 0
                        calD = 0
                        MyYear = Nothing
                        ' The service date minus the birth date is turned into a DateTime counted
                        ' from 1 January of year 1, so subtracting one from its year, month and
                        ' day gives y/m/d. A gap of 400 days lands on 5 February of year 2 and is
                        ' shown as 1/1/4.
                        If datbirth < datserv Then
                            myage = datserv - datbirth
                            ege = New DateTime(myage.Ticks)

                            calY = ege.Year - 1
                            calM = ege.Month - 1
                            calD = ege.Day - 1
                            tmpAge = calY.ToString & "/" & calM.ToString & "/" & calD.ToString
                        Else
                            ' A birth date on or after the service date shows as 0/0/0.
                            tmpAge = "0/0/0"
                        End If
                        itm.SubItems.Add(tmpAge)

                    Else
                        itm.SubItems.Add("")
                        tmpAge = ""
                    End If

                Else
                    ' An empty birth string sets tmpAge here, but the age column itself stays
                    ' blank.
                    tmpAge = "ไม่มีข้อมูล"
                    itm.SubItems.Add("")

                End If


                If Not IsDBNull(Rds("VACCINETYPE")) Then
                    itm.SubItems.Add(Rds("VACCINETYPE"))
                    ' Looks up the vaccine name from its code to fill the meaning column.
                    itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_VACCINETYPE(Rds("VACCINETYPE")))
                Else

                    itm.SubItems.Add("")
                    itm.SubItems.Add("")

                End If
                If Not IsDBNull(Rds("VACCINEPLACE")) Then
                    ' The visible place column shows "code : name", and the raw code follows in
                    ' the hidden last column.
                    itm.SubItems.Add(Rds("VACCINEPLACE") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Rds("VACCINEPLACE")))
                    itm.SubItems.Add(Rds("VACCINEPLACE"))

                Else
                    itm.SubItems.Add("")
                    itm.SubItems.Add("")
                End If

                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.MintCream

                End If
            Next
            Me.ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Loads the drugs dispensed at the selected visit into ListView1, sets the heading in Label1,
    ''' and sets the count in Label3.
    ''' </summary>
    Private Sub Listview2Action()
        Dim objDataSet As DataSet
        Dim tmpDATE_SERV As String = ""
        Dim tmpHOSPCODE As String = ""
        Dim idx As Integer = 0
        Dim maxidx As Integer = 0
        Dim itm As ListViewItem
        Dim i As Integer

        ' With several items selected, the last one wins. With none selected, the loop doesn't
        ' run, Label1 keeps its old text, and the query runs with an empty facility and date.
        maxidx = ListView2.SelectedItems.Count
        For i = idx To maxidx - 1 Step 1
            itm = Me.ListView2.SelectedItems(i)
            Me.Label1.Text = "รายการยาที่ได้รับจาก " & itm.SubItems(3).Text & " เมื่อวันที่ " & itm.SubItems(2).Text
            tmpHOSPCODE = itm.SubItems(0).Text
            tmpDATE_SERV = itm.SubItems(1).Text
        Next
        ' Dose text comes from d_drug_dose when the visit's DRUG_DOSE matches a row there with
        ' non-empty text; otherwise the visit's own DRUG_DOSE is used. GROUP BY A.DIDSTD gives one
        ' row per drug code.
        objDataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("DNAME,AMOUNT,UNIT," & _
        "IF(IFNULL(C.DRUG_DOSE,'') = '',IFNULL(A.DRUG_DOSE,''),IFNULL(C.DRUG_DOSE,'')) AS DRUG_DOSE", _
        "m_drug_opd A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE) " & _
        "LEFT JOIN d_drug_dose C ON(A.DRUG_DOSE = C.ROWID AND A.HOSPCODE = C.HOSPCODE) ", " WHERE CID = '" & SqlText(ModEnCrypt.Encode(vCID)) & "' AND A.HOSPCODE = '" & SqlText(tmpHOSPCODE) & "'  " & " AND DATE_SERV = '" & SqlText(tmpDATE_SERV) & "' GROUP BY A.DIDSTD ")
        If objDataSet.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(objDataSet)
            Me.Label3.Text = "จำนวน " & objDataSet.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"
        Else

            Me.ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Both Click and ItemSelectionChanged call Listview2Action, so a single click can run the drug
    ''' query more than once.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Call Listview2Action()

    End Sub
    ''' <summary>
    ''' Fills ListView1 with the drug name, the amount (0 when null), the unit name looked up from
    ''' the unit code, and the dose text.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim itm As ListViewItem
        Dim str() As String = Nothing
        Dim tmpCODE As String = ""
        Try
            Me.ListView1.Items.Clear()
            Me.ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1

                Dim Rds As DataRow = ds.Tables(0).Rows(i)
                itm = Me.ListView1.Items.Add(Rds("DNAME"))
                If Not IsDBNull(Rds("AMOUNT")) Then
                    itm.SubItems.Add(Rds("AMOUNT"))
                Else
                    itm.SubItems.Add("0")

                End If
                If Not IsDBNull(Rds("UNIT")) Then
                    itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_UNIT(Rds("UNIT")))
                Else

                    itm.SubItems.Add("")
                End If

                itm.SubItems.Add(Rds("DRUG_DOSE"))

                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.MintCream

                End If

            Next
            Me.ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the lab history form modally; this handler waits until that form closes.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim frmLabHxOther As New frmLabHxOther
        frmLabHxOther.ShowDialog()
    End Sub

    Private Sub ListView2_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView2.ItemSelectionChanged
        Call Listview2Action()
    End Sub


    ''' <summary>
    ''' Both radio buttons rerun ShowData, so all lists reload from the source chosen by
    ''' RadioButton7.
    ''' </summary>
    Private Sub RadioButton6_Click(sender As Object, e As EventArgs) Handles RadioButton6.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub RadioButton7_Click(sender As Object, e As EventArgs) Handles RadioButton7.Click
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fills ListView4 with each distinct lab code in the hidden column and its looked-up name in
    ''' the visible one.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)

        Dim itm As ListViewItem
        Dim str() As String = Nothing
        Dim tmpSEQ As String = ""
        Try
            Me.ListView4.Items.Clear()
            Me.ListView4.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim Rds As DataRow = ds.Tables(0).Rows(i)
                If (Rds("LABTEST") <> "") Then
                    itm = Me.ListView4.Items.Add(Rds("LABTEST"))
                Else
                    itm = Me.ListView4.Items.Add("")
                End If
                ' The name is looked up only for non-null codes; a null code gets a blank name.
                If Not IsDBNull(Rds("LABTEST")) Then
                    itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_LABFU_NAME(Rds("LABTEST")))
                Else
                    itm.SubItems.Add("")
                End If

                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.MintCream

                End If
            Next
            Me.ListView4.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Loads every result for the selected lab code into ListView5, newest first, across all
    ''' facilities for this person.
    ''' </summary>
    Private Sub ListView4Action()
        Dim objDataSet As DataSet
        Dim strSeq As String = ""
        Dim rsSeq As String = ""
        Dim tmpLABTEST As String = ""
        Dim tmpPID As String = ""
        Dim idx As Integer = 0
        Dim maxidx As Integer = 0
        Dim itm4 As ListViewItem
        Dim i As Integer
        ' Stores the last selected code in the tmpSEQ field; when nothing is selected, the field
        ' keeps the previous code.
        maxidx = ListView4.SelectedItems.Count
        For i = idx To maxidx - 1 Step 1
            itm4 = Me.ListView4.SelectedItems(i)
            Me.tmpSEQ = itm4.SubItems(0).Text

        Next
        objDataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", " m_labfu A JOIN m_person B ON(A.PID = B.PID AND A.HOSPCODE = B.HOSPCODE)  ", " WHERE LABTEST = '" & SqlText(tmpSEQ) & "' AND CID = '" & SqlText(ModEnCrypt.Encode(vCID)) & "'  ORDER BY DATE_SERV DESC ")
        If objDataSet.Tables(0).Rows.Count > 0 Then
            Call DisplayData5(objDataSet)
        Else
            Me.ListView5.Items.Clear()
        End If

    End Sub

    Private Sub ListView4_Click(sender As Object, e As EventArgs) Handles ListView4.Click
        Call ListView4Action()
    End Sub
    ''' <summary>
    ''' Fills ListView5 with the hidden lab code ("-" when null), the test date with the +543 year
    ''' shift, the result text, and the facility name.
    ''' </summary>
    Private Sub DisplayData5(ByVal ds As DataSet)
        Cursor.Current = Cursors.WaitCursor

        Dim itm As ListViewItem
        Dim str() As String = Nothing
        Dim tmpHOSPCODE As String = ""
        Try
            Me.ListView5.Items.Clear()

            Me.ListView5.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
                Dim Rds As DataRow = ds.Tables(0).Rows(i)
                tmpHOSPCODE = ""
                If Not IsDBNull(Rds("LABTEST")) Then
                    itm = Me.ListView5.Items.Add(Rds("LABTEST"))
                Else
                    itm = Me.ListView5.Items.Add("-")
                End If
                If Not IsDBNull(Rds("DATE_SERV")) Then
                    itm.SubItems.Add(Date.ParseExact((CDbl(Rds("DATE_SERV").ToString.Substring(0, 4)) + 543) & Rds("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))

                Else
                    itm.SubItems.Add("")

                End If
                If Not IsDBNull(Rds("LABRESULT")) Then
                    itm.SubItems.Add(Rds("LABRESULT"))

                Else
                    itm.SubItems.Add("")
                End If
                itm.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(Rds("HOSPCODE")))
                ' Even-indexed rows here are striped with Ivory rather than MintCream.
                If (itm.Index Mod 2 = 0) Then
                    itm.BackColor = Color.Ivory
                End If
            Next
            Me.ListView5.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class
