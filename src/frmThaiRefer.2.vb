' Sets up the Thai Refer form when it loads: reads database settings from an XML file, tests the
' connection, fills the lookup combo boxes and list view columns, then gets the refer numbers and
' loads service, drug and procedure data. The load handler stores the decoded settings in shared
' fields on ClsDataAccess4, and the connection test and every later lookup read those fields.
' SearchData reads one person by PID into form-level fields and works out an age string from the
' birth date. The XML read and the connection test each have their own Try, so a failure in one
' does not stop the rest of the load.
Imports System.Xml
Imports System.Globalization

Partial Public Class frmThaiRefer
    Inherits System.Windows.Forms.Form

    Private Sub frmThaiRefer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' These controls start hidden or disabled, and the rest of the form's code is what turns
        ' them on.
        cboClinicSub.Visible = False
        Label26.Visible = False
        eet_mask.Enabled = False
        eet_no.Enabled = False
        Label23.Visible = False
        DateTimePicker1.Visible = False
        load_time.Visible = False

        Dim dsDepartment, dsSpclty, dsLevel, dsPttype, dsClinic, dsTypept, dsCause_referout, dsLoads, dsConscious As DataSet


        Dim DBIPServer As String = ""
        Dim DBPortServer As String = ""
        Dim DBUserName As String = ""
        Dim DBPassword As String = ""
        Dim DBName As String = ""
        Dim status_connect As Boolean


        Try

            Dim xmlDoc As New XmlDocument
            xmlDoc.Load(ClsVariableShare.XmlConfigDbPath4)

            Dim Nodelist As XmlNodeList
            ' Only the first DBMS node is used, and its children are read by position, not by
            ' name. Children 2 to 6 must be, in order, server, user, password, port and database
            ' name. Each value is passed through ModEnCrypt.Decode before use.
            Nodelist = xmlDoc.SelectNodes("/Configuration/Configurations/DBMS")

            DBIPServer = ModEnCrypt.Decode(Nodelist(0).ChildNodes(2).InnerText.ToString)
            DBUserName = ModEnCrypt.Decode(Nodelist(0).ChildNodes(3).InnerText.ToString)
            DBPassword = ModEnCrypt.Decode(Nodelist(0).ChildNodes(4).InnerText.ToString)
            DBPortServer = ModEnCrypt.Decode(Nodelist(0).ChildNodes(5).InnerText.ToString)
            DBName = ModEnCrypt.Decode(Nodelist(0).ChildNodes(6).InnerText.ToString)

            ' These shared fields are what getDB_Conn_db4 and the ClsBusiness4 lookups below
            ' depend on, so they must be set before either runs.
            ClsDataAccess4.G_DBIPServer4 = DBIPServer
            ClsDataAccess4.G_DBPortServer4 = DBPortServer
            ClsDataAccess4.G_DBUserName4 = DBUserName
            ClsDataAccess4.G_DBPassword4 = DBPassword
            ClsDataAccess4.G_DBName4 = DBName
        Catch ex As Exception

            Label25.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล Thai Refer ได้"
            cmdThaiRefer.Enabled = False

        End Try

        Try

            ' This test runs even if reading the XML failed. Its result decides the final status
            ' label and whether cmdThaiRefer is enabled.
            status_connect = ClsDataAccess4.Lc_DataAcc4.getDB_Conn_db4

            If status_connect = True Then
                Label25.Text = "เชื้อมต่อฐานข้อมูล Thai Refer ได้"
                cmdThaiRefer.Enabled = True

            Else
                Label25.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล Thai Refer ได้"
                cmdThaiRefer.Enabled = False
            End If

        Catch ex As Exception

            Label25.Text = "ไม่สามารถเชื้อมต่อฐานข้อมูล Thai Refer ได้"
            cmdThaiRefer.Enabled = False
        End Try


        'Combo แผนก
        dsDepartment = ClsBusiness4.Lc_Business4.SELECT_TABLE("dep_id,dep_name", "department", " ")
        ' Each lookup follows the same pattern: query two columns, bind the table, show the name
        ' column and keep the id as the value. If the table comes back with no rows, the combo is
        ' left unbound. The lookups run whatever the connection status above was.
        If dsDepartment.Tables(0).Rows.Count > 0 Then
            With cboDepartment
                .DataSource = dsDepartment.Tables(0)
                .DisplayMember = "dep_name"
                .ValueMember = "dep_id"
                ' Clearing Text after binding makes the box start blank instead of showing the
                ' first row.
                .Text = ""
            End With
        End If

        'ความเชี่ยวชาญ
        dsSpclty = ClsBusiness4.Lc_Business4.SELECT_TABLE("spclty_id,spclty_name", "spclty", " ")
        If dsSpclty.Tables(0).Rows.Count > 0 Then
            With cboSpclty
                .DataSource = dsSpclty.Tables(0)
                .DisplayMember = "spclty_name"
                .ValueMember = "spclty_id"
                .Text = ""
            End With
        End If

        ' ระดับความเร่งค่วน
        dsLevel = ClsBusiness4.Lc_Business4.SELECT_TABLE("level_id,level_name", "level", " ")
        If dsLevel.Tables(0).Rows.Count > 0 Then
            With cboLevel
                .DataSource = dsLevel.Tables(0)
                .DisplayMember = "level_name"
                .ValueMember = "level_id"
                .Text = ""
            End With
        End If

        ' สิทธิ์ /Pttype
        dsPttype = ClsBusiness4.Lc_Business4.SELECT_TABLE("pttype_id,pttype_name", "pttype", " ")
        If dsPttype.Tables(0).Rows.Count > 0 Then
            With cboPttype
                .DataSource = dsPttype.Tables(0)
                .DisplayMember = "pttype_name"
                .ValueMember = "pttype_id"
                .Text = ""
            End With
        End If


        ' แผนกคลินิก
        dsClinic = ClsBusiness4.Lc_Business4.SELECT_TABLE("ClinicGroup_id,ClinicGroup_name", "clinicgroup", " ")
        If dsClinic.Tables(0).Rows.Count > 0 Then
            With cboClinic
                .DataSource = dsClinic.Tables(0)
                .DisplayMember = "ClinicGroup_name"
                .ValueMember = "ClinicGroup_id"
                .Text = ""
            End With
        End If


        ' ประเภทผู้ป่วย
        dsTypept = ClsBusiness4.Lc_Business4.SELECT_TABLE("typept_id,typept_name", "typept", " ")
        If dsTypept.Tables(0).Rows.Count > 0 Then
            With cboTypept
                .DataSource = dsTypept.Tables(0)
                .DisplayMember = "typept_name"
                .ValueMember = "typept_id"
                .Text = ""
            End With
        End If


        ' สาเหตุการส่งต่อ
        dsCause_referout = ClsBusiness4.Lc_Business4.SELECT_TABLE("cause_referout_id,cause_referout_name", "cause_referout", " ")
        If dsCause_referout.Tables(0).Rows.Count > 0 Then
            With cboCause
                .DataSource = dsCause_referout.Tables(0)
                .DisplayMember = "cause_referout_name"
                .ValueMember = "cause_referout_id"
                .Text = ""
            End With
        End If

        ' การส่งต่อ
        dsLoads = ClsBusiness4.Lc_Business4.SELECT_TABLE("loads_id,loads_name", "loads", " ")
        If dsLoads.Tables(0).Rows.Count > 0 Then
            With cboLoads
                .DataSource = dsLoads.Tables(0)
                .DisplayMember = "loads_name"
                .ValueMember = "loads_id"
                .Text = ""
            End With
        End If

        ' รู้สึกตัวดี
        dsConscious = ClsBusiness4.Lc_Business4.SELECT_TABLE("conscious_id,conscious_name", "conscious", " ")
        If dsConscious.Tables(0).Rows.Count > 0 Then
            With cboConscious
                .DataSource = dsConscious.Tables(0)
                .DisplayMember = "conscious_name"
                .ValueMember = "conscious_id"
                .Text = ""
            End With
        End If


        ' ListView1 and ListView3 share a layout: a narrow blank first column, then a service-date
        ' column.
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True


        'ชื่อยา
        With ListView2
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("วิธีใช้", 120, HorizontalAlignment.Right)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


        With ListView3
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With ListView4
            .Columns.Add("คำอธิบาย", 300, HorizontalAlignment.Left)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True

        ' ReferID is called before Refer_ID and Refer_ID2 are copied into the label and text box.
        Call ReferID()
        lblRefer_no.Text = Refer_ID
        txtReferno.Text = Refer_ID2
        ' These loaders run last, after all columns have been added, so the list views already
        ' have their layout when rows arrive.
        SearchService()
        SearchDrug()
        SearchProced()

    End Sub


    ''' <summary>
    ''' Fills tmpCid, tmpHn, name, sex and age from the first m_person row that matches
    ''' ModVariable.pPID. If no row matches, the fields keep whatever values they held before.
    ''' </summary>
    Private Sub SearchData()
        Dim dsSearchPerson As DataSet

        ' Backslashes and single quotes in the PID are doubled so the value stays inside the
        ' quoted SQL literal. Rows whose STATUS_AF is '8' are excluded.
        dsSearchPerson = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & Replace(Replace(ModVariable.pPID, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'")

        If dsSearchPerson.Tables(0).Rows.Count > 0 Then
            ' CID, NAME and LNAME are stored encoded and are decoded here. PRENAME is a code that
            ' is turned into display text through SELECT_NAME_PRENAME.
            tmpCid = ModEnCrypt.Decode(dsSearchPerson.Tables(0).Rows(0).Item("CID")).ToString
            tmpHn = dsSearchPerson.Tables(0).Rows(0).Item("PID")
            tmpPrename = dsSearchPerson.Tables(0).Rows(0).Item("PRENAME").ToString
            tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
            tmpFname = ModEnCrypt.Decode(dsSearchPerson.Tables(0).Rows(0).Item("NAME")).ToString
            tmpLname = ModEnCrypt.Decode(dsSearchPerson.Tables(0).Rows(0).Item("LNAME")).ToString
            ' Only "1" gives the first label. Any other SEX value, including empty, gives the
            ' second.
            If dsSearchPerson.Tables(0).Rows(0).Item("SEX") = "1" Then
                tmpsex = "ชาย"
            Else : tmpsex = "หญิง" : End If
            Dim pBIRTH As String = ""
            ' BIRTH must be yyyyMMdd with at least eight characters, because both Substring calls
            ' below need them. If BIRTH is null or empty, tmpAge is left unchanged.
            If Not IsDBNull(dsSearchPerson.Tables(0).Rows(0).Item("BIRTH")) AndAlso _
                dsSearchPerson.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' Adds 543 to the year and keeps the month and day. For example, "19900515"
                ' becomes 1990 + 543 = 2533, giving "25330515", which ParseExact then reads under
                ' the current culture's calendar.
                pBIRTH = CType(dsSearchPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4), Double) + 543 & dsSearchPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)

                Dim dtDate As Date = Date.ParseExact(pBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)
                ' The age is only worked out when CheckDate accepts the date as dd/MM/yyyy.
                ' Otherwise tmpAge keeps its earlier value.
                Dim isDateOK As Boolean = ModEnCrypt.CheckDate(dtDate.ToString("dd/MM/yyyy"))
                If isDateOK = True Then

                    Dim dtBirth As Date = Date.ParseExact(pBIRTH, "yyyyMMdd", CultureInfo.CurrentCulture)
                    Dim ObjBubbleValue As Integer
                    Dim ObjBubbleValue1 As Integer
                    Dim ObjBubbleValue2 As Integer
                    Dim objDate As Date = Nothing

                    If dtBirth < DateTime.Now Then
                        Dim DateSpan As TimeSpan = DateTime.Now - dtBirth
                        ' Turns the time elapsed since birth into a date counted from 1 January of
                        ' year 1. Subtracting 1 from its year, month and day gives the whole
                        ' years, months and days. For example, a span of 10 days gives 0001-01-11,
                        ' which becomes 0 years, 0 months and 10 days.
                        objDate = New Date(DateSpan.Ticks)
                        ObjBubbleValue = objDate.Year - 1
                        ObjBubbleValue1 = objDate.Month - 1
                        ObjBubbleValue2 = objDate.Day - 1
                        ' The age is zero-padded as years-months-days. For example, 35 years, 2
                        ' months and 10 days becomes "035-02-10".
                        tmpAge = ObjBubbleValue.ToString("000") & "-" & ObjBubbleValue1.ToString("00") & "-" & ObjBubbleValue2.ToString("00")
                    Else
                        ' A birth date that is not before now gives "0-0-0". This is not padded
                        ' like the computed form.
                        tmpAge = "0-0-0"
                    End If

                End If
            End If
        End If

    End Sub

End Class
