' Answers the program's reads from the his43 database, either as DataSets or as single strings.
' Every query goes through Fill, which runs it on ClsDataAccess.Conn() or on a connection it is
' given. Fill turns any failure into a message box and an empty table, so even a failed query
' leaves a Tables(0) to index. FirstValue narrows a result to one string and is the base of the
' many code-to-name lookups. PersonName, TambonAddress and HomeAddress build names and addresses
' from several columns, and HomeAddress calls TambonAddress for its tail. Nothing is cached and no
' state passes between calls, so each lookup is a fresh round trip to the server.
#Region "Imports"

Imports MySql.Data.MySqlClient


#End Region

''' <summary>
''' The reads of his43. Every member is Shared, so the forms reach them through the shared
''' instance (Lc_Business.SELECT_TABLE), through the class (ClsBusiness.SELECT_TABLE) or, where the
''' class is imported, unqualified. Queries that fail show the message and answer an empty table.
''' The SELECT_NAME_ family answers the name for a code from its lookup table, or "" when none.
''' </summary>
Public Class ClsBusiness

    ''' <summary>
    ''' Shared instance for callers that reach the members through an object. Since every member is
    ''' Shared, it carries no state and using it changes no result.
    ''' </summary>
    Public Shared Lc_Business As ClsBusiness = New ClsBusiness

#Region "Query helpers"

    ''' <summary>Runs a query on a connection; an error shows the message and answers an empty table.</summary>
    Friend Shared Function Fill(ByVal conn As MySqlConnection, ByVal sql As String, ByVal ParamArray values() As Object) As DataSet
        ' Any exception from the query ends here, not only a database error. The user sees the
        ' message and the caller still receives a DataSet.
        Try
            ' Each caller writes its values into the SQL as @p0, @p1 and so on, in the order it
            ' passes them. The ParamArray is handed on as it came.
            Return ClsDataAccess.Query(conn, sql, values)
        Catch ex As Exception
            MsgBox(ex.Message)
            Dim ds As New DataSet
            ' One empty table is added so that a caller's ds.Tables(0).Rows.Count reads 0 instead
            ' of failing. Callers therefore cannot tell a failed query from one that found
            ' nothing.
            ds.Tables.Add()
            Return ds
        End Try
    End Function

    ''' <summary>The first column of the first row of a his43 query as text, or "".</summary>
    Private Shared Function FirstValue(ByVal sql As String, ByVal ParamArray values() As Object) As String
        Dim ds As DataSet = Fill(ClsDataAccess.Conn(), sql, values)
        ' A missing row, a NULL in the first column and a failed query (after its message) all
        ' answer "". The callers that fall back to another value treat all three alike:
        ' SELECT_NAME_PARENT, SELECT_NAME_DRUGDOSE_MAP, SELECT_NAME_LABEl_nation2 and
        ' SELECT_NAME_LABRESULT. Extra rows are ignored, so without an ORDER BY the server decides
        ' which row wins.
        If ds.Tables(0).Rows.Count = 0 OrElse IsDBNull(ds.Tables(0).Rows(0)(0)) Then Return ""
        ' Columns that are not text are turned into text by their ToString.
        Return ds.Tables(0).Rows(0)(0).ToString
    End Function

    ''' <summary>Prename, name and last name of the first m_person row that fits the condition (names stored encoded).</summary>
    Private Shared Function PersonName(ByVal where As String, ByVal ParamArray values() As Object) As String
        ' The caller's condition, including its WHERE keyword, sits between the join and LIMIT 1,
        ' and it refers to the person as A. The LEFT JOIN keeps a person whose prename code has no
        ' match, and IFNULL turns that missing prename into ''.
        Dim ds As DataSet = Fill(ClsDataAccess.Conn(), "SELECT IFNULL(B.PRENAME,'') AS PRENAME,A.NAME,A.LNAME FROM m_person A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) " & where & " LIMIT 1", values)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Dim r As DataRow = ds.Tables(0).Rows(0)
        ' The prename is joined to the first name with no space, and a space goes between first
        ' and last name: prename P, name N and last name L give "PN L". Only NAME and LNAME pass
        ' through ModEnCrypt.Decode. A DBNull name becomes "" through ToString before it is
        ' decoded.
        Return r("PRENAME").ToString & ModEnCrypt.Decode(r("NAME").ToString) & " " & ModEnCrypt.Decode(r("LNAME").ToString)
    End Function

    ''' <summary>"ต.x อ.y จ.z" for a six-digit changwat, ampur and tambon code.</summary>
    Private Shared Function TambonAddress(ByVal code As String) As String
        ' The code is compared with the CONCAT of the three l_cat ids as stored, so ids "10", "01"
        ' and "02" match only "100102". A NULL in any id makes the CONCAT NULL, and that row can
        ' never match.
        Dim ds As DataSet = Fill(ClsDataAccess.Conn(), "SELECT TAMBOL_NAME,AMPHUR_NAME,PROVINCE_NAME FROM l_cat WHERE CONCAT(PROVINCE_ID,AMPHUR_ID,TAMBOL_ID) = @p0 LIMIT 1", code)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Dim r As DataRow = ds.Tables(0).Rows(0)
        Return "ต." & r("TAMBOL_NAME").ToString & " อ." & r("AMPHUR_NAME").ToString & " จ." & r("PROVINCE_NAME").ToString
    End Function

    ''' <summary>"บ้านเลขที่ h หมู่ v ต.x อ.y จ.z" of the first m_home row that fits the condition.</summary>
    Private Shared Function HomeAddress(ByVal from As String, ByVal where As String, ByVal ParamArray values() As Object) As String
        ' The caller's FROM clause must name m_home as C, because the select list reads C.HOUSE,
        ' C.VILLAGE and the three area ids. Those ids are joined into the six-digit form that
        ' TambonAddress expects.
        Dim ds As DataSet = Fill(ClsDataAccess.Conn(), "SELECT C.HOUSE,C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON FROM " & from & " " & where & " LIMIT 1", values)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Dim r As DataRow = ds.Tables(0).Rows(0)
        Dim village As String = r("VILLAGE").ToString
        ' A numeric village loses its leading zeros, so "03" becomes "3". Text that is not numeric
        ' is kept as it is.
        If IsNumeric(village) Then village = CInt(village).ToString
        ' When TambonAddress finds nothing, the result ends with the village followed by a single
        ' space.
        Return "บ้านเลขที่ " & r("HOUSE").ToString & " หมู่ " & village & " " & TambonAddress(r("TAMBON").ToString)
    End Function

#End Region

#Region "Tables and statements"

    ''' <summary>
    ''' Builds "SELECT fields FROM table where" as plain text, so where must carry its own WHERE,
    ''' ORDER BY or LIMIT words, or be empty. For example, ("PID,HID", "m_person", "WHERE HID =
    ''' '1'") runs SELECT PID,HID FROM m_person WHERE HID = '1'. Nothing is bound as a parameter, so
    ''' any quoting of values is up to the caller.
    ''' </summary>
    Public Shared Function SELECT_TABLE(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    ''' <summary>
    ''' Same as SELECT_TABLE with every column, and where appended after one space.
    ''' </summary>
    Public Shared Function SELECT_DATA(ByVal table As String, ByVal where As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), "SELECT * FROM " & table & " " & where)
    End Function

    ''' <summary>
    ''' Every row and column of the table, with no filter or order.
    ''' </summary>
    Public Shared Function SelectAll(ByVal table As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), "SELECT * FROM " & table)
    End Function

    ''' <summary>
    ''' Runs the caller's whole statement text unchanged through Fill.
    ''' </summary>
    Public Shared Function SELECT_SQL(ByVal sql As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), sql)
    End Function

    ''' <summary>
    ''' Does exactly what SELECT_SQL does.
    ''' </summary>
    Public Shared Function SelectSQL(ByVal sql As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), sql)
    End Function

    ''' <summary>
    ''' Builds the same statement as SELECT_TABLE, so the two answer alike for the same arguments.
    ''' </summary>
    Public Shared Function Select_EXPORT_TEXT(ByVal fields As String, ByVal table As String, ByVal where As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), "SELECT " & fields & " FROM " & table & " " & where)
    End Function

    ''' <summary>
    ''' The condition follows SHOW TABLES directly, for example "LIKE 'm_%'". An empty condition
    ''' lists every table of the connection's database.
    ''' </summary>
    Public Shared Function SHOW_TABLE(ByVal condition As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), "SHOW TABLES " & condition)
    End Function

    ''' <summary>
    ''' The argument starts with the table name and may go on with a filter: "m_person LIKE 'PID'"
    ''' lists only that column.
    ''' </summary>
    Public Shared Function SHOW_TABLE_COLUMN(ByVal tableAndCondition As String) As DataSet
        Return Fill(ClsDataAccess.Conn(), "SHOW COLUMNS FROM " & tableAndCondition)
    End Function

    ''' <summary>The users that may sign in (l_user), filtered by the given WHERE clause.</summary>
    Public Shared Function SELECT_USER(ByVal where As String) As DataSet
        ' The clause is appended after l_user, so it must start with WHERE, or be empty to get
        ' every user.
        Return Fill(ClsDataAccess.Conn(), "SELECT * FROM l_user " & where)
    End Function

    Public Shared Function SELECT_PRENAME(ByVal where As String) As DataSet
        ' Rows of l_prename, with the clause following the table name as in SELECT_USER.
        Return Fill(ClsDataAccess.Conn(), "SELECT * FROM l_prename " & where)
    End Function

    ''' <summary>Rows of one upload run (FILE_ID) in a table, as C_AMOUNT.</summary>
    Public Shared Function countm_upload(ByVal table As String, ByVal uploadId As String) As DataSet
        ' Only the upload id is bound; the table name is pasted into the text. The answer is one
        ' row whose C_AMOUNT counts that run's rows (0 when there are none), or an empty table
        ' when the query fails.
        Return Fill(ClsDataAccess.Conn(), "SELECT COUNT(*) AS C_AMOUNT FROM " & table & " WHERE FILE_ID = @p0", uploadId)
    End Function

#End Region

#Region "Server clock"

    ''' <summary>The server's clock as yyyyMMddHHmmss with the Buddhist-era year.</summary>
    Public Shared Function MySQL_Sysdate() As String
        ' Zero minutes gives the clock as it stands, read through SysdateOn on the shared
        ' connection.
        Return SysdateOn(ClsDataAccess.Conn(), 0)
    End Function

    ''' <summary>The server's clock the given number of minutes on, as MySQL_Sysdate gives it.</summary>
    Public Shared Function MySQL_Sysdate_add(ByVal minutes As Integer) As String
        ' Negative minutes move the time back, and the year is taken from the moved time as well.
        Return SysdateOn(ClsDataAccess.Conn(), minutes)
    End Function

    ''' <summary>
    ''' Takes its connection from the caller, so code inside the assembly can read the clock on a
    ''' connection other than ClsDataAccess.Conn().
    ''' </summary>
    Friend Shared Function SysdateOn(ByVal conn As MySqlConnection, ByVal minutes As Integer) As String
        ' The year comes from YEAR() plus 543 and the rest from DATE_FORMAT, both on the same
        ' moved time, since @p0 takes the one minutes value in both places. NOW() keeps one value
        ' within a statement, so the two halves cannot straddle a second. Year Y, month MM, day DD
        ' and time hh:mm:ss give (Y+543)MMDDhhmmss, which is 14 characters for a four-digit year.
        Dim ds As DataSet = Fill(conn, "SELECT CONCAT(YEAR(NOW() + INTERVAL @p0 MINUTE) + 543,DATE_FORMAT(NOW() + INTERVAL @p0 MINUTE,'%m%d%H%i%s'))", minutes)
        ' Only a failed query leaves no row, and then the answer is "".
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Return ds.Tables(0).Rows(0)(0).ToString
    End Function

#End Region

#Region "Person, home and address"

    Public Shared Function SELECT_NAME_PID(ByVal pid As String) As String
        ' Matches the internal person id as stored. The answer comes from PersonName, or is ""
        ' when no person has that PID.
        Return PersonName("WHERE A.PID = @p0", pid)
    End Function

    Public Shared Function SELECT_NAME_PERSON(ByVal pid As String) As String
        ' Same query and answer as SELECT_NAME_PID.
        Return PersonName("WHERE A.PID = @p0", pid)
    End Function

    Public Shared Function SELECT_NAME_CID(ByVal cid As String) As String
        ' The plain CID is encoded before comparing, because A.CID is compared in its stored
        ' encoded form.
        Return PersonName("WHERE A.CID = @p0", ModEnCrypt.Encode(cid))
    End Function

    Public Shared Function SELECT_NAME_PAT506(ByVal cid As String) As String
        ' Same query and answer as SELECT_NAME_CID.
        Return PersonName("WHERE A.CID = @p0", ModEnCrypt.Encode(cid))
    End Function

    Public Shared Function SELECT_NAME_FATHER(ByVal pid As String) As String
        ' The subquery reads the FATHER value of the person's row, and the outer query compares it
        ' with A.CID without encoding, so FATHER must hold the CID in the same stored form. A
        ' missing person or a NULL FATHER makes the comparison NULL and the answer "".
        Return PersonName("WHERE A.CID = (SELECT FATHER FROM m_person WHERE PID = @p0 LIMIT 1)", pid)
    End Function

    Public Shared Function SELECT_NAME_MOTHER(ByVal pid As String) As String
        ' Same path as SELECT_NAME_FATHER, through the MOTHER column.
        Return PersonName("WHERE A.CID = (SELECT MOTHER FROM m_person WHERE PID = @p0 LIMIT 1)", pid)
    End Function

    Public Shared Function SELECT_NAME_COUPLE(ByVal pid As String) As String
        ' Same path as SELECT_NAME_FATHER, through the COUPLE column.
        Return PersonName("WHERE A.CID = (SELECT COUPLE FROM m_person WHERE PID = @p0 LIMIT 1)", pid)
    End Function

    ''' <summary>The father's name, else the mother's.</summary>
    Public Shared Function SELECT_NAME_PARENT(ByVal pid As String) As String
        Dim name As String = SELECT_NAME_FATHER(pid)
        ' The mother is looked up only when the father's lookup answered "", which also happens
        ' when that query failed. Two "" answers give "".
        If name = "" Then name = SELECT_NAME_MOTHER(pid)
        Return name
    End Function

    Public Shared Function SELECT_PID_CID(ByVal cid As String) As String
        ' Rows with STATUS_AF '8' are skipped, and so are rows whose STATUS_AF is NULL, since NULL
        ' <> '8' is not true. The plain CID is encoded to match the stored column.
        Return FirstValue("SELECT PID FROM m_person WHERE CID = @p0 AND STATUS_AF <> '8'", ModEnCrypt.Encode(cid))
    End Function

    Public Shared Function SELECT_NAME_PID_CID(ByVal cid As String) As String
        ' Answers the PID, not a name: the same value as SELECT_PID_CID.
        Return SELECT_PID_CID(cid)
    End Function

    Public Shared Function SELECT_CID_PID(ByVal pid As String) As String
        ' Reads the stored CID and decodes it. Unlike SELECT_PID_CID, it does not skip rows with
        ' STATUS_AF '8'.
        Return ModEnCrypt.Decode(FirstValue("SELECT CID FROM m_person WHERE PID = @p0", pid))
    End Function

    Public Shared Function SELECT_HID_PID(ByVal pid As String) As String
        ' The household id of the person's row, as stored.
        Return FirstValue("SELECT HID FROM m_person WHERE PID = @p0", pid)
    End Function

    Public Shared Function SELECT_NAME_TEL(ByVal pid As String) As String
        ' NULLIF turns an empty phone into NULL, which CONCAT_WS skips, so no stray space is left.
        ' Telephone T and mobile M give "T M", only M gives "M", and neither gives "".
        Return FirstValue("SELECT CONCAT_WS(' ',NULLIF(TELEPHONE,''),NULLIF(MOBILE,'')) FROM m_person WHERE PID = @p0", pid)
    End Function

    Public Shared Function SELECT_NAME_CARD_PID(ByVal pid As String) As String
        ' Takes the newest card first by D_UPDATE and names its insurance type through the LEFT
        ' JOIN. A type code missing from l_instype_new answers "".
        Return FirstValue("SELECT B.INSTYPE_DESC FROM m_card A LEFT JOIN l_instype_new B ON(A.INSTYPE_NEW = B.INSTYPE_CODE) WHERE A.PID = @p0 ORDER BY A.D_UPDATE DESC", pid)
    End Function

    Public Shared Function SELECT_NAME_DRUGALLERGY_PID(ByVal pid As String) As String
        ' GROUP_CONCAT makes one row from all of the person's live allergy rows; drugs A and B
        ' give "A,B". With no rows the result is NULL and the answer is "".
        Return FirstValue("SELECT GROUP_CONCAT(DNAME SEPARATOR ',') FROM m_drugallergy WHERE PID = @p0 AND STATUS_AF <> '8'", pid)
    End Function

    Public Shared Function SELECT_BWEIGHT(ByVal pid As String) As String
        ' The weight from the most recently updated newborn row that is not marked '8'.
        Return FirstValue("SELECT BWEIGHT FROM m_newborn WHERE PID = @p0 AND STATUS_AF <> '8' ORDER BY D_UPDATE DESC", pid)
    End Function

    Public Shared Function SELECT_BASPHYXIA(ByVal pid As String) As String
        ' The asphyxia value from the same newest newborn row that SELECT_BWEIGHT reads.
        Return FirstValue("SELECT ASPHYXIA FROM m_newborn WHERE PID = @p0 AND STATUS_AF <> '8' ORDER BY D_UPDATE DESC", pid)
    End Function

    Public Shared Function SELECT_NAME_ADDRESS(ByVal tambon As String) As String
        ' Expects the six-digit joined code that TambonAddress compares.
        Return TambonAddress(tambon)
    End Function

    Public Shared Function SELECT_NAME_ADDRESS_TAMBON(ByVal tambon As String) As String
        ' Same as SELECT_NAME_ADDRESS.
        Return TambonAddress(tambon)
    End Function

    Public Shared Function SELECT_NAME_TAMBON_ADDRESS(ByVal tambon As String) As String
        ' Same as SELECT_NAME_ADDRESS.
        Return TambonAddress(tambon)
    End Function

    Public Shared Function SELECT_NAME_ADDRESS_PID(ByVal pid As String) As String
        ' The inner JOIN needs the person's HID to exist in m_home, so a person without a home row
        ' answers "".
        Return HomeAddress("m_person A JOIN m_home C ON(A.HID = C.HID)", "WHERE A.PID = @p0", pid)
    End Function

    Public Shared Function SELECT_NAME_ADDRESS_PID_2(ByVal pid As String) As String
        ' Same query as SELECT_NAME_ADDRESS_PID.
        Return HomeAddress("m_person A JOIN m_home C ON(A.HID = C.HID)", "WHERE A.PID = @p0", pid)
    End Function

    Public Shared Function SELECT_NAME_ADDRESS_HID(ByVal hid As String) As String
        ' Reads the home directly by HID, so no person row is needed.
        Return HomeAddress("m_home C", "WHERE C.HID = @p0", hid)
    End Function

    Public Shared Function SELECT_NAME_TAMBOL(ByVal changwat As String, ByVal ampur As String, ByVal tambon As String) As String
        ' Each part is compared on its own column, unlike TambonAddress, which takes the three
        ' joined.
        Return FirstValue("SELECT TAMBOL_NAME FROM l_cat WHERE PROVINCE_ID = @p0 AND AMPHUR_ID = @p1 AND TAMBOL_ID = @p2", changwat, ampur, tambon)
    End Function

    Public Shared Function SELECT_NAME_AMPHUR(ByVal changwat As String, ByVal ampur As String) As String
        ' Several l_cat rows can share a province and amphur; the first one found gives the name.
        Return FirstValue("SELECT AMPHUR_NAME FROM l_cat WHERE PROVINCE_ID = @p0 AND AMPHUR_ID = @p1", changwat, ampur)
    End Function

    Public Shared Function SELECT_NAME_PROVINCE(ByVal changwat As String) As String
        ' Same approach, by province alone.
        Return FirstValue("SELECT PROVINCE_NAME FROM l_cat WHERE PROVINCE_ID = @p0", changwat)
    End Function

#End Region

#Region "Hospitals, providers and users"

    Public Shared Function SELECT_NAME_HOSPITAL(ByVal hospcode As String) As String
        ' Hospital name by HOSPCODE.
        Return FirstValue("SELECT HOSPNAME FROM l_hospitals WHERE HOSPCODE = @p0", hospcode)
    End Function

    Public Shared Function SELECT_NAME_HCODE(ByVal hospcode As String) As String
        ' Same as SELECT_NAME_HOSPITAL.
        Return SELECT_NAME_HOSPITAL(hospcode)
    End Function

    ''' <summary>The six-digit changwat, ampur and tambon code of a hospital, as report 506 names the serving unit's area.</summary>
    Public Shared Function SELECT_NAME_HCODE506(ByVal hospcode As String) As String
        ' CONCAT answers NULL when any of the three parts is NULL, so a hospital with a missing
        ' area id answers "". The result has the form TambonAddress compares.
        Return FirstValue("SELECT CONCAT(PROVINCE_ID,AMP,TAM) FROM l_hospitals WHERE HOSPCODE = @p0", hospcode)
    End Function

    Public Shared Function SELECT_NAME_HCODE_ADDRESS(ByVal hospcode As String) As String
        Dim ds As DataSet = Fill(ClsDataAccess.Conn(), "SELECT HOSPNAME,MOO,CONCAT(PROVINCE_ID,AMP,TAM) AS TAMBON FROM l_hospitals WHERE HOSPCODE = @p0", hospcode)
        If ds.Tables(0).Rows.Count = 0 Then Return ""
        Dim r As DataRow = ds.Tables(0).Rows(0)
        ' Joins the name and MOO with the tambon text of the hospital's six-digit code. Name H,
        ' moo 2 and a found tambon give "H หมู่ 2 ต.x อ.y จ.z"; a NULL MOO leaves nothing after
        ' "หมู่ ".
        Return r("HOSPNAME").ToString & " หมู่ " & r("MOO").ToString & " " & TambonAddress(r("TAMBON").ToString)
    End Function

    Public Shared Function SELECT_NAME_HOSPITAL_DEPARTMENT(ByVal clinic As String) As String
        ' Clinic name from l_hospital_department by its code.
        Return FirstValue("SELECT CLINIC_NAME FROM l_hospital_department WHERE CLINIC = @p0", clinic)
    End Function

    Public Shared Function SELECT_NAME_PROVIDER(ByVal provider As String) As String
        ' CONCAT is NULL if NAME or LNAME is NULL, so such a provider answers "". Provider names
        ' are used as stored, without the Decode step that PersonName applies.
        Return FirstValue("SELECT CONCAT(IFNULL(B.PRENAME,''),A.NAME,' ',A.LNAME) FROM m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) WHERE A.PROVIDER = @p0", provider)
    End Function

    Public Shared Function SELECT_NAME_PROVIDER_CID(ByVal provider As String) As String
        ' The provider's CID as stored, without decoding.
        Return FirstValue("SELECT CID FROM m_provider WHERE PROVIDER = @p0", provider)
    End Function

    Public Shared Function SELECT_NAME_POSITION(ByVal provider As String) As String
        ' Position text of the provider row.
        Return FirstValue("SELECT POSITION FROM m_provider WHERE PROVIDER = @p0", provider)
    End Function

    Public Shared Function SELECT_NAME_POSITION_ID(ByVal provider As String) As String
        ' REGISTERNO of the provider row.
        Return FirstValue("SELECT REGISTERNO FROM m_provider WHERE PROVIDER = @p0", provider)
    End Function

    Public Shared Function SELECT_PROVIDERTYPE(ByVal code As String) As String
        ' Description of a provider type code.
        Return FirstValue("SELECT PROVIDER_DESC FROM l_providertype WHERE PROVIDER_CODE = @p0", code)
    End Function

    ''' <summary>The name of the provider who served a visit (the provider of its first diagnosis).</summary>
    Public Shared Function SELECT_NAME_PROVIDER_NO(ByVal seq As String) As String
        ' Delegates to SELECT_NAME_PROVIDER_NO2, so both answer alike.
        Return SELECT_NAME_PROVIDER_NO2(seq)
    End Function

    ''' <summary>The name of the provider of the visit's first diagnosis (m_diagnosis_opd.PROVIDER).</summary>
    Public Shared Function SELECT_NAME_PROVIDER_NO2(ByVal seq As String) As String
        ' Takes two round trips. First it reads the PROVIDER of the first diagnosis row in
        ' DIAGTYPE order, then it names that provider through SELECT_NAME_PROVIDER.
        Return SELECT_NAME_PROVIDER(FirstValue("SELECT PROVIDER FROM m_diagnosis_opd WHERE SEQ = @p0 ORDER BY DIAGTYPE", seq))
    End Function

    ''' <summary>The council registration number of the provider who served a visit.</summary>
    Public Shared Function SELECT_NAME_PROVIDER_NO_CHI(ByVal seq As String) As String
        ' The inner JOIN drops diagnoses whose provider is not in m_provider. The first row here
        ' can therefore belong to a later diagnosis than the one SELECT_NAME_PROVIDER_NO2 uses.
        Return FirstValue("SELECT B.REGISTERNO FROM m_diagnosis_opd A JOIN m_provider B ON(A.PROVIDER = B.PROVIDER) WHERE A.SEQ = @p0 ORDER BY A.DIAGTYPE", seq)
    End Function

    Public Shared Function SELECT_NAME_USERID(ByVal userId As String) As String
        ' User names are read from FNAME and LNAME as stored. A NULL part makes the whole CONCAT
        ' NULL and the answer "".
        Return FirstValue("SELECT CONCAT(IFNULL(B.PRENAME,''),A.FNAME,' ',A.LNAME) FROM l_user A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) WHERE A.USER_ID = @p0", userId)
    End Function

    Public Shared Function SELECT_NAME_USER_CID(ByVal cid As String) As String
        ' The CID is encoded before comparing with l_user.CID, as for persons.
        Return FirstValue("SELECT CONCAT(IFNULL(B.PRENAME,''),A.FNAME,' ',A.LNAME) FROM l_user A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE) WHERE A.CID = @p0", ModEnCrypt.Encode(cid))
    End Function

#End Region

#Region "Person lookups"

    Public Shared Function SELECT_NAME_PRENAME(ByVal code As String) As String
        ' Short prename text of a prename code.
        Return FirstValue("SELECT PRENAME FROM l_prename WHERE PRENAME_CODE = @p0", code)
    End Function

    ''' <summary>The prename as spoken: its long form where the table has one.</summary>
    Public Shared Function SELECT_NAME_PRENAME3(ByVal code As String) As String
        ' NULLIF turns an empty PRENAME_NAME into NULL, so IFNULL falls back to the short PRENAME.
        Return FirstValue("SELECT IFNULL(NULLIF(PRENAME_NAME,''),PRENAME) FROM l_prename WHERE PRENAME_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_SEX(ByVal prename As String) As String
        ' The argument is a prename code, and the answer is the sex stored on that prename.
        Return FirstValue("SELECT SEX FROM l_prename WHERE PRENAME_CODE = @p0", prename)
    End Function

    Public Shared Function SELECT_NAME_NATION(ByVal code As String) As String
        ' Nationality description by code.
        Return FirstValue("SELECT NATION_DESC FROM l_nation WHERE NATION_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_RELIGION(ByVal code As String) As String
        ' Religion description by code.
        Return FirstValue("SELECT RELIGION_DESC FROM l_religion WHERE RELIGION_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_EDUCATION(ByVal code As String) As String
        ' Education description by code.
        Return FirstValue("SELECT EDUCATION_DESC FROM l_education WHERE EDUCATION_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_OCCUPATION_OLD(ByVal code As String) As String
        ' Description from the old occupation list.
        Return FirstValue("SELECT OCCUPATION_DESC FROM l_occupation_old WHERE OCCUPATION_CODE = @p0", code)
    End Function

    ''' <summary>The report-506 occupation code for an old occupation code.</summary>
    Public Shared Function SELECT_NAME_OCCU506(ByVal code As String) As String
        Return FirstValue("SELECT OCCU506 FROM l_occupation_old WHERE OCCUPATION_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_DISCHARGE(ByVal code As String) As String
        ' Discharge description by code.
        Return FirstValue("SELECT DISCHARGE_DESC FROM l_discharge WHERE DISCHARGE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_VSTATUS(ByVal code As String) As String
        ' Description of a VSTATUS code.
        Return FirstValue("SELECT VSTATUS_DESC FROM l_vstatus WHERE VSTATUS_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_DISABTYPE(ByVal code As String) As String
        ' Disability type description by code.
        Return FirstValue("SELECT DISABTYPE_DESC FROM l_disabtype WHERE DISABTYPE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_SCHOOL_TYPE(ByVal code As String) As String
        ' School type description by code.
        Return FirstValue("SELECT SCHOOLTYPE_DESC FROM l_schooltype WHERE SCHOOLTYPE_CODE = @p0", code)
    End Function

#End Region

#Region "Service lookups"

    Public Shared Function SELECT_NAME_INSTYPE_NEW(ByVal code As String) As String
        ' Description from the new insurance-type list.
        Return FirstValue("SELECT INSTYPE_DESC FROM l_instype_new WHERE INSTYPE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_INSTYPE_NEW2(ByVal code As String) As String
        ' The code is always written first, even when the description is "", so a code X with no
        ' row gives "X : ".
        Return code & " : " & SELECT_NAME_INSTYPE_NEW(code)
    End Function

    Public Shared Function SELECT_NAME_INSTYPE_OLD(ByVal code As String) As String
        ' Description from the old insurance-type list.
        Return FirstValue("SELECT INSTYPE_DESC FROM l_instype_old WHERE INSTYPE_CODE = @p0", code)
    End Function

    ''' <summary>The new right code that an old right code maps to (l_instype_old.INSTYPE_MAIN).</summary>
    Public Shared Function SELECT_NAME_INSTYPE_OLD_NEW(ByVal code As String) As String
        ' Answers a code, not a description; pass it to SELECT_NAME_INSTYPE_NEW to get the name.
        Return FirstValue("SELECT INSTYPE_MAIN FROM l_instype_old WHERE INSTYPE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_INSCL_NHSO(ByVal code As String) As String
        ' Description of an INSCL code from l_inscl.
        Return FirstValue("SELECT INSCL_DESC FROM l_inscl WHERE INSCL_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NHSO_STATUS(ByVal code As String) As String
        ' Description of a status code from l_status.
        Return FirstValue("SELECT STATUS_DESC FROM l_status WHERE STATUS_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_CLINIC(ByVal code As String) As String
        ' Clinic description from l_clinic, a different table from l_hospital_department.
        Return FirstValue("SELECT CLINIC_DESC FROM l_clinic WHERE CLINIC_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_DIAGTYPE(ByVal code As String) As String
        ' Diagnosis type description by code.
        Return FirstValue("SELECT DIAGTYPE_DESC FROM l_diagtype WHERE DIAGTYPE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_APTYPE(ByVal code As String) As String
        ' Thai appointment type description by code.
        Return FirstValue("SELECT APTYPE_DESC_T FROM l_aptype WHERE APTYPE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_APTYPE_REMARK(ByVal code As String) As String
        ' The REMARK column of the same l_aptype row.
        Return FirstValue("SELECT REMARK FROM l_aptype WHERE APTYPE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_CHARGEITEM(ByVal code As String) As String
        ' Charge item description by code.
        Return FirstValue("SELECT CHARGEITEM_DESC FROM l_chargeitem WHERE CHARGEITEM_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_SERVICE_OTHER(ByVal code As String) As String
        ' Description from l_otherprice.
        Return FirstValue("SELECT OTHER_DESC FROM l_otherprice WHERE OTHER_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_PPSPECIAL(ByVal code As String) As String
        ' Description of a PPSPECIAL code.
        Return FirstValue("SELECT PPSPECIAL_DESC FROM l_ppspecial WHERE PPSPECIAL_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_VACCINETYPE(ByVal code As String) As String
        ' Vaccine description by code.
        Return FirstValue("SELECT VACCINE_DESC FROM l_vaccinetype WHERE VACCINE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_COMSERVICE(ByVal code As String) As String
        ' Description of a community service code.
        Return FirstValue("SELECT COMSERVICE_DESC FROM l_comservice WHERE COMSERVICE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_COMACTIVITY(ByVal code As String) As String
        ' Description of a community activity code.
        Return FirstValue("SELECT COMACTIVITY_DESC FROM l_comactivity WHERE COMACTIVITY_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_REHAB(ByVal code As String) As String
        ' Thai description of a rehabilitation code.
        Return FirstValue("SELECT REHABCODE_DESC_T FROM l_rehabcode WHERE REHABCODE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_at_DEVICE(ByVal code As String) As String
        ' Thai description of an at_DEVICE code.
        Return FirstValue("SELECT at_DEVICE_DESC_T FROM l_at_device WHERE at_DEVICE_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_ICF(ByVal code As String) As String
        ' ICF description by code.
        Return FirstValue("SELECT ICF_DESC FROM l_icf WHERE ICF_CODE = @p0", code)
    End Function

    ''' <summary>The qualifier part of an ICF code: the digits after its point.</summary>
    Public Shared Function SELECT_NAME_QUALIFIER(ByVal icf As String) As String
        ' Only the first point counts: "b1100.2" gives "2" and "d450.12" gives "12". A code
        ' without a point answers "", and no database call is made.
        Dim i As Integer = icf.IndexOf(".")
        If i < 0 Then Return ""
        Return icf.Substring(i + 1)
    End Function

    Public Shared Function SELECT_NAME_QUALIFIER_DESC(ByVal code As String) As String
        ' Qualifier text of the part that SELECT_NAME_QUALIFIER cuts out.
        Return FirstValue("SELECT QUALIFIER_DESC FROM l_qualifier WHERE QUALIFIER_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_SUB_FUNCTIONAL(ByVal code As String) As String
        ' Functional description by code.
        Return FirstValue("SELECT FUNCTIONAL_DESC FROM l_functional_sub WHERE FUNCTIONAL_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_TYPEDX(ByVal code As String) As String
        ' TYPEDX description by code.
        Return FirstValue("SELECT TYPEDX_DESC FROM l_typedx WHERE TYPEDX_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_ALEVEL(ByVal code As String) As String
        ' ALEVEL description by code.
        Return FirstValue("SELECT ALEVEL_DESC FROM l_alevel WHERE ALEVEL_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_BANK(ByVal id As String) As String
        ' Answers "BANK (BANK_NO)". A NULL in either column makes the whole text NULL and the
        ' answer "".
        Return FirstValue("SELECT CONCAT(BANK,' (',BANK_NO,')') FROM acc_bank WHERE ROWID = @p0", id)
    End Function

    Public Shared Function SELECT_NAME_STORE_TYPE(ByVal id As String) As String
        ' Store name of a d_drug_store row by its ROWID.
        Return FirstValue("SELECT STORE_NAME FROM d_drug_store WHERE ROWID = @p0", id)
    End Function

    Public Shared Function SELECT_NAME_SSS_STATION(ByVal code As String) As String
        ' Answers the HMAIN of the station, not a name.
        Return FirstValue("SELECT HMAIN FROM l_sso_station WHERE STATION = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_ERRORCODE(ByVal code As String) As String
        ' Error description by code from l_configcheck.
        Return FirstValue("SELECT ERROR_DESC FROM l_configcheck WHERE ERROR_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_ERRORCODE_REMARK(ByVal code As String) As String
        ' The ERROR_REMARK of the same l_configcheck row.
        Return FirstValue("SELECT ERROR_REMARK FROM l_configcheck WHERE ERROR_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_VERCODE(ByVal seq As String) As String
        ' VERCODE of a visit by its SEQ.
        Return FirstValue("SELECT VERCODE FROM m_service WHERE SEQ = @p0", seq)
    End Function

#End Region

#Region "Diagnoses and procedures"

    ''' <summary>The ICD-10 name, in Thai when the second argument is "1" (or True), else in English; "xxx" for a code not in the list.</summary>
    Public Shared Function SELECT_NAME_ICD10(ByVal code As String, ByVal thai As String) As String
        ' The inner SELECT yields NULL both when the code is missing and when the chosen
        ' description is NULL, and IFNULL turns either into 'xxx'. The language test compares
        ' text: "1" or "True" choose DESC_THAI, and anything else, such as "0" or "False", chooses
        ' DESC_ENG.
        Return FirstValue("SELECT IFNULL((SELECT IF(@p1 IN ('1','True'),DESC_THAI,DESC_ENG) FROM l_icd10 WHERE CODE = @p0 LIMIT 1),'xxx')", code, thai)
    End Function

    Public Shared Function SELECT_NAME_ICD10_DETAIL(ByVal code As String, ByVal thai As String) As String
        ' Answers "CODE : description". Unlike SELECT_NAME_ICD10, a missing code gives "" rather
        ' than 'xxx', and a NULL description makes the whole CONCAT NULL.
        Return FirstValue("SELECT CONCAT(CODE,' : ',IF(@p1 IN ('1','True'),DESC_THAI,DESC_ENG)) FROM l_icd10 WHERE CODE = @p0", code, thai)
    End Function

    Public Shared Function SELECT_NAME_CHRONIC(ByVal code As String, ByVal thai As String) As String
        ' In Thai, an empty or NULL DESC_THAI falls back to DESC_ENG. In English no fallback is
        ' made.
        Return FirstValue("SELECT IF(@p1 IN ('1','True'),IFNULL(NULLIF(DESC_THAI,''),DESC_ENG),DESC_ENG) FROM l_chronic WHERE CODE = @p0", code, thai)
    End Function

    Public Shared Function SELECT_NAME_ICD9(ByVal code As String, ByVal thai As String) As String
        ' The Thai column of l_icd9 is DESC_THA. The language test is the same as for ICD-10, but
        ' there is no 'xxx' fallback.
        Return FirstValue("SELECT IF(@p1 IN ('1','True'),DESC_THA,DESC_ENG) FROM l_icd9 WHERE CODE = @p0", code, thai)
    End Function

    Public Shared Function SELECT_NAME_ICD9_DETAIL(ByVal code As String, ByVal thai As String) As String
        ' Works like SELECT_NAME_ICD10_DETAIL, on l_icd9 and its DESC_THA column.
        Return FirstValue("SELECT CONCAT(CODE,' : ',IF(@p1 IN ('1','True'),DESC_THA,DESC_ENG)) FROM l_icd9 WHERE CODE = @p0", code, thai)
    End Function

    Public Shared Function SELECT_NAME_ICD9_PRICE(ByVal code As String) As String
        ' Service price of a procedure code from l_procedprice.
        Return FirstValue("SELECT SERVICEPRICE FROM l_procedprice WHERE PROCEDCODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_ICD9_COST(ByVal code As String) As String
        ' Service cost from the same l_procedprice row.
        Return FirstValue("SELECT SERVICECOST FROM l_procedprice WHERE PROCEDCODE = @p0", code)
    End Function

    Public Shared Function SELECT_PROCED_CHARGEITEM(ByVal code As String) As String
        ' Charge item code of the procedure, not its description.
        Return FirstValue("SELECT CHARGEITEM FROM l_procedprice WHERE PROCEDCODE = @p0", code)
    End Function

    Public Shared Function SELECT_CSMBS_CODE(ByVal code As String) As String
        ' CSMBS value of the procedure.
        Return FirstValue("SELECT CSMBS FROM l_procedprice WHERE PROCEDCODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_CSMBS(ByVal code As String) As String
        ' Same query as SELECT_CSMBS_CODE.
        Return FirstValue("SELECT CSMBS FROM l_procedprice WHERE PROCEDCODE = @p0", code)
    End Function

    ''' <summary>The report-506 code of a diagnosis (l_surveillance).</summary>
    Public Shared Function SELECT_NAME_CODE506(ByVal diagcode As String) As String
        Return FirstValue("SELECT CODE506 FROM l_surveillance WHERE CODE = @p0", diagcode)
    End Function

    Public Shared Function SELECT_NAME_506(ByVal diagcode As String) As String
        ' Same query as SELECT_NAME_CODE506.
        Return FirstValue("SELECT CODE506 FROM l_surveillance WHERE CODE = @p0", diagcode)
    End Function

    Public Shared Function SELECT_NAME_SYNDROME_CODE(ByVal diagcode As String) As String
        ' Answers the syndrome code; SELECT_NAME_SYNDROME_NAME turns it into its text.
        Return FirstValue("SELECT SYNDROME FROM l_surveillance WHERE CODE = @p0", diagcode)
    End Function

    Public Shared Function SELECT_NAME_SYNDROME_NAME(ByVal code As String) As String
        ' Syndrome text by syndrome code.
        Return FirstValue("SELECT SYNDROME_DESC FROM l_syndrome WHERE SYNDROME_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_ORGANISM(ByVal code As String) As String
        ' Organism name from l_surveillance_orga.
        Return FirstValue("SELECT NAMEORG FROM l_surveillance_orga WHERE CODE = @p0", code)
    End Function

#End Region

#Region "Drugs and laboratory"

    Public Shared Function SELECT_NAME_UNIT(ByVal code As String) As String
        ' Unit description by code.
        Return FirstValue("SELECT UNIT_DESC FROM l_unit WHERE UNIT_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_DRUG_UNIT(ByVal didstd As String) As String
        ' Uses a LEFT JOIN, so a drug whose unit code is missing from l_unit answers "", just as
        ' an unknown drug does.
        Return FirstValue("SELECT B.UNIT_DESC FROM l_drugprice A LEFT JOIN l_unit B ON(A.UNIT = B.UNIT_CODE) WHERE A.DIDSTD = @p0", didstd)
    End Function

    Public Shared Function SELECT_NAME_DRUG_PRICE(ByVal didstd As String) As String
        ' Price of the drug by DIDSTD.
        Return FirstValue("SELECT DRUGPRICE FROM l_drugprice WHERE DIDSTD = @p0", didstd)
    End Function

    Public Shared Function SELECT_NAME_DRUG_COST(ByVal didstd As String) As String
        ' Cost of the drug by DIDSTD.
        Return FirstValue("SELECT DRUGCOST FROM l_drugprice WHERE DIDSTD = @p0", didstd)
    End Function

    Public Shared Function SELECT_NAME_DRUG_ACTION(ByVal didstd As String) As String
        ' INDICATION text of the drug.
        Return FirstValue("SELECT INDICATION FROM l_drugprice WHERE DIDSTD = @p0", didstd)
    End Function

    Public Shared Function SELECT_NAME_DRUG_WARNING(ByVal didstd As String) As String
        ' WARNING text of the drug.
        Return FirstValue("SELECT WARNING FROM l_drugprice WHERE DIDSTD = @p0", didstd)
    End Function

    Public Shared Function SELECT_TMT_CODE(ByVal didstd As String) As String
        ' TMT code stored on the drug.
        Return FirstValue("SELECT TMT FROM l_drugprice WHERE DIDSTD = @p0", didstd)
    End Function

    Public Shared Function SELECT_DRUG_CAT_CODE(ByVal didstd As String) As String
        ' DRUG_CODE stored on the drug row.
        Return FirstValue("SELECT DRUG_CODE FROM l_drugprice WHERE DIDSTD = @p0", didstd)
    End Function

    ''' <summary>The dose text (d_drug_dose.DRUG_DOSE) for a dose code.</summary>
    Public Shared Function SELECT_NAME_DRUGDOSE(ByVal code As String) As String
        Return FirstValue("SELECT DRUG_DOSE FROM d_drug_dose WHERE DRUG_ID = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_DRUG_DOSE(ByVal code As String) As String
        ' Same query as SELECT_NAME_DRUGDOSE.
        Return FirstValue("SELECT DRUG_DOSE FROM d_drug_dose WHERE DRUG_ID = @p0", code)
    End Function

    ''' <summary>The dose text as printed on the label, with its prefix.</summary>
    Public Shared Function SELECT_NAME_DRUG_DOSE2(ByVal code As String) As String
        ' A NULL prefix becomes '' but the space stays, so a dose without a prefix starts with a
        ' space. A NULL DRUG_DOSE makes the whole text NULL and the answer "".
        Return FirstValue("SELECT CONCAT(IFNULL(DOSE_PREFIX,''),' ',DRUG_DOSE) FROM d_drug_dose WHERE DRUG_ID = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_DRUG_DOSE_CODE(ByVal code As String) As String
        ' Answers only the prefix. A NULL prefix and an unknown code both answer "".
        Return FirstValue("SELECT IFNULL(DOSE_PREFIX,'') FROM d_drug_dose WHERE DRUG_ID = @p0", code)
    End Function

    ''' <summary>The dose code whose old code (OLD_CODE) is the imported dose; the imported dose when none.</summary>
    Public Shared Function SELECT_NAME_DRUGDOSE_MAP(ByVal didstd As String, ByVal dose As String) As String
        ' Looks up by OLD_CODE only. Old code A stored with DRUG_ID B gives "B", and an unmapped
        ' dose C comes back as "C".
        Dim code As String = FirstValue("SELECT DRUG_ID FROM d_drug_dose WHERE OLD_CODE = @p0", dose)
        If code = "" Then Return dose
        Return code
    End Function

    ''' <summary>The expiry date of a drug lot (d_drug_in), or "" when the lot is unknown.</summary>
    Public Shared Function SELECT_NAME_DRUG_Exprie(ByVal drugId As String, ByVal lotNo As String) As String
        ' Takes the first matching lot row, in whatever order the server returns it.
        Return FirstValue("SELECT DATE_EXPIRE FROM d_drug_in WHERE DRUG_ID = @p0 AND LOT_NO = @p1", drugId, lotNo)
    End Function

    Public Shared Function SELECT_NAME_DRUG_LOT_DATE_OUT(ByVal lotNo As String, ByVal withdrawNo As String) As String
        ' The expiry stored on the withdraw row for that lot and withdraw number.
        Return FirstValue("SELECT DATE_EXPIRE FROM d_drug_withdraw WHERE LOT_NO = @p0 AND WITHDRAW_NO = @p1", lotNo, withdrawNo)
    End Function

    ''' <summary>The label word in the patient's language (l_label_nation, column LABEL1 ... by the given number).</summary>
    Public Shared Function SELECT_NAME_LABEl_nation(ByVal nation As String, ByVal line As String) As String
        ' The number picks the row through LINE_NO, and the word comes from the TEXT_LABEL of that
        ' row.
        Return FirstValue("SELECT TEXT_LABEL FROM l_label_nation WHERE NATION = @p0 AND LINE_NO = @p1", nation, line)
    End Function

    ''' <summary>A Thai label text in the patient's language; the Thai text when there is no translation.</summary>
    Public Shared Function SELECT_NAME_LABEl_nation2(ByVal nation As String, ByVal text As String) As String
        ' Matches the Thai text exactly for that nation. Any difference in spelling or spaces
        ' leaves the Thai text as the answer.
        Dim t As String = FirstValue("SELECT TEXT_NATION FROM l_label_translate WHERE NATION = @p0 AND TEXT_THAI = @p1", nation, text)
        If t = "" Then Return text
        Return t
    End Function

    Public Shared Function SELECT_NAME_LABEl_nation_UNIT(ByVal nation As String, ByVal unit As String) As String
        ' A unit name goes through the same translation table as other label texts.
        Return SELECT_NAME_LABEl_nation2(nation, unit)
    End Function

    Public Shared Function SELECT_NAME_LAB(ByVal code As String) As String
        ' Lab description from l_labprice.
        Return FirstValue("SELECT LAB_DESC FROM l_labprice WHERE LAB_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_LAB_UNIT(ByVal code As String) As String
        ' Unit of a lab code from l_labprice.
        Return FirstValue("SELECT UNIT FROM l_labprice WHERE LAB_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_LAB_RESULT_TYPE(ByVal code As String) As String
        ' RESULT_TYPE of a lab code.
        Return FirstValue("SELECT RESULT_TYPE FROM l_labprice WHERE LAB_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_LABFU(ByVal code As String) As String
        ' Answers the LABFU code of a lab code, not a name.
        Return FirstValue("SELECT LABFU_CODE FROM l_labprice WHERE LAB_CODE = @p0", code)
    End Function

    Public Shared Function SELECT_NAME_LABFU_NAME(ByVal labtest As String) As String
        ' Reads l_lab, a different table from the l_labprice that SELECT_NAME_LAB reads.
        Return FirstValue("SELECT LAB_DESC FROM l_lab WHERE LAB_CODE = @p0", labtest)
    End Function

    Public Shared Function SELECT_NAME_LABFU_UNIT(ByVal labtest As String) As String
        ' Looks up by LABFU_CODE, so the first l_labprice row carrying that code answers.
        Return FirstValue("SELECT UNIT FROM l_labprice WHERE LABFU_CODE = @p0", labtest)
    End Function

    ''' <summary>The text of a coded lab result (l_lab_result); the result itself when it is not coded.</summary>
    Public Shared Function SELECT_NAME_LABRESULT(ByVal code As String, ByVal result As String) As String
        Dim t As String = FirstValue("SELECT LAB_DESC FROM l_lab_result WHERE LAB_CODE = @p0 AND LAB_VALUE = @p1", code, result)
        ' A result with no coded text comes back unchanged: a value V with no l_lab_result row
        ' answers "V".
        If t = "" Then Return result
        Return t
    End Function

    Public Shared Function SELECT_NAME_LABFURESULT(ByVal labtest As String, ByVal result As String) As String
        ' Goes from the LABFU code to the lab codes in l_labprice and then to their coded results.
        ' When several lab codes share the LABFU code, the first joined row answers, and a result
        ' with no match comes back unchanged.
        Dim t As String = FirstValue("SELECT B.LAB_DESC FROM l_labprice A JOIN l_lab_result B ON(A.LAB_CODE = B.LAB_CODE) WHERE A.LABFU_CODE = @p0 AND B.LAB_VALUE = @p1", labtest, result)
        If t = "" Then Return result
        Return t
    End Function

#End Region

#Region "Reports"

    ''' <summary>Living population per unit: by sex, in area (TYPEAREA 1, 3), out of area (2, 4) and per TYPEAREA 1 to 5.</summary>
    Public Shared Function SELECT_POP() As DataSet
        ' A comparison such as SEX = '1' is 1 or 0 in MySQL, so SUM counts the rows that fit.
        ' POP_ALL counts TYPEAREA 1 to 4 and equals POP_IN plus POP_OUT, while type 5 appears only
        ' in POP5. Types 1, 1, 2, 3, 5 give POP_IN 3, POP_OUT 1, POP_ALL 4 and POP5 1. A sex other
        ' than '1' or '2' is in neither sex count.
        Return Fill(ClsDataAccess.Conn(), "SELECT HOSPCODE,SUM(SEX = '1') AS POP_MALE,SUM(SEX = '2') AS POP_FEMALE," & _
                    "SUM(TYPEAREA IN ('1','3')) AS POP_IN,SUM(TYPEAREA IN ('2','4')) AS POP_OUT,SUM(TYPEAREA IN ('1','2','3','4')) AS POP_ALL," & _
                    "SUM(TYPEAREA = '1') AS POP1,SUM(TYPEAREA = '2') AS POP2,SUM(TYPEAREA = '3') AS POP3,SUM(TYPEAREA = '4') AS POP4,SUM(TYPEAREA = '5') AS POP5 " & _
                    "FROM m_person WHERE STATUS_AF <> '8' AND DISCHARGE = '9' GROUP BY HOSPCODE")
    End Function

    ''' <summary>Visits per day: all, OP (those that fit the given condition on m_service), the persons among them, and the DM/HT ones (main diagnosis E10-E14, I10-I15).</summary>
    Public Shared Function SELECT_OP_VISIT_DAY(ByVal opCondition As String, ByVal where As String) As DataSet
        ' A blank condition becomes "1", which is true for every row, so OP_VISIT then equals
        ' VISIT and P_OP_VISIT equals P_VISIT. A condition is raw SQL on m_service columns and is
        ' wrapped in parentheses wherever it is used.
        Dim op As String = If(Trim(opCondition) = "", "1", opCondition)
        ' Compared as text on the first three characters of PDX: "E119" gives "E11" and counts,
        ' while "E150" gives "E15" and does not.
        Const dmht As String = "(LEFT(PDX,3) BETWEEN 'E10' AND 'E14' OR LEFT(PDX,3) BETWEEN 'I10' AND 'I15')"
        ' where is appended after the STATUS_AF filter, so it must start with AND, for example
        ' "AND HOSPCODE = 'X'", or be empty. Rows group by hospital and the first eight characters
        ' of DATE_SERV. COUNT(DISTINCT CASE ...) counts each person once and leaves out rows whose
        ' CASE gives NULL.
        Return Fill(ClsDataAccess.Conn(), "SELECT HOSPCODE,SUBSTR(DATE_SERV,1,4) AS CYEAR,SUBSTR(DATE_SERV,5,2) AS MYEAR,SUBSTR(DATE_SERV,1,6) AS MONTH_SERV,SUBSTR(DATE_SERV,1,8) AS DATE_SERV," & _
                    "COUNT(*) AS VISIT,SUM(CASE WHEN (" & op & ") THEN 1 ELSE 0 END) AS OP_VISIT,COUNT(DISTINCT PID) AS P_VISIT," & _
                    "COUNT(DISTINCT CASE WHEN (" & op & ") THEN PID END) AS P_OP_VISIT,COUNT(DISTINCT CASE WHEN " & dmht & " THEN PID END) AS P_DMHT_VISIT," & _
                    "SUM(CASE WHEN " & dmht & " THEN 1 ELSE 0 END) AS DMHT_VISIT FROM m_service WHERE STATUS_AF <> '8' " & where & " GROUP BY HOSPCODE,SUBSTR(DATE_SERV,1,8)")
    End Function

    ''' <summary>Visits per month of the persons in area (TYPEAREA 1, 3) and out of it, all and OP (those that fit the condition).</summary>
    Public Shared Function SELECT_OP_VISIT_MONTH_UR(ByVal opCondition As String, ByVal where As String) As DataSet
        ' A blank condition becomes "1" here too, so op_visit_in then equals visit_in. With
        ' m_person joined, a column name that both tables carry must be written with A. or B. in
        ' the condition and in where.
        Dim op As String = If(Trim(opCondition) = "", "1", opCondition)
        ' The LEFT JOIN on HOSPCODE and PID keeps visits that have no person row. Their TYPEAREA
        ' is NULL, IFNULL makes it '', and they count as out of area, so visit_in plus visit_out
        ' covers every counted row of the month. max_date is the latest day served in the month.
        ' Ordering is by month only, so hospitals within one month come in no set order.
        Return Fill(ClsDataAccess.Conn(), "SELECT A.HOSPCODE,SUBSTR(A.DATE_SERV,1,4) AS GYEAR,SUBSTR(A.DATE_SERV,5,2) AS MYEAR,SUBSTR(A.DATE_SERV,1,6) AS MONTH_SERV,MAX(SUBSTR(A.DATE_SERV,1,8)) AS max_date," & _
                    "SUM(IFNULL(B.TYPEAREA,'') IN ('1','3')) AS visit_in,SUM(IFNULL(B.TYPEAREA,'') IN ('1','3') AND (" & op & ")) AS op_visit_in," & _
                    "SUM(IFNULL(B.TYPEAREA,'') NOT IN ('1','3')) AS visit_out,SUM(IFNULL(B.TYPEAREA,'') NOT IN ('1','3') AND (" & op & ")) AS op_visit_out " & _
                    "FROM m_service A LEFT JOIN m_person B ON(A.HOSPCODE = B.HOSPCODE AND A.PID = B.PID) WHERE A.STATUS_AF <> '8' " & where & _
                    " GROUP BY A.HOSPCODE,SUBSTR(A.DATE_SERV,1,6) ORDER BY SUBSTR(A.DATE_SERV,1,6)")
    End Function

#End Region

End Class
