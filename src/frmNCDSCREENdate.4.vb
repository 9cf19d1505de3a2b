' Rebuilds the r_pingpong_sum summary table from the screening records in r_pingpong, joined to
' m_person and m_home, with counts per village, combined CHANGWAT+AMPUR+TAMBON code and sex. The
' table is emptied first, then three grouped queries are run and each result row is inserted. The
' DMHT column tags each pass: '1' for records with DM = '1', '2' for HT = '1', and '3' for all
' records with waist-over and BMI-over counts added. Every row carries ModVariable.vHcode and the
' period in tmpDate1/tmpDate2, and each text value passes through SqlText before it is spliced
' into the insert.
Imports MySql.Data.MySqlClient

Partial Public Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

#Region "Method"


    ''' <summary>
    ''' Truncation comes before any insert, so each call replaces the whole table instead of
    ''' appending; running it twice leaves only the second run's rows.
    ''' </summary>
    Private Sub SuumaryData()
        ClsBusinessEntity.Lc_BusinessEntity.Turncate_table("r_pingpong_sum")

        ' Each conditional SUM counts the group's rows with one SCREEN_TYPE code. For example, a
        ' group holding types 1, 1 and 3 gives TYPE1 = 2, TYPE3 = 1 and C_COUNT = 3. WAIST counts
        ' type 1 or 2 rows whose WAIST_CM is above 0; IFNULL turns a missing waist into '0', so
        ' those rows add nothing.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,SEX,SUM(CASE WHEN SCREEN_TYPE = '1' THEN 1 ELSE 0 END) TYPE1,SUM(CASE WHEN SCREEN_TYPE = '2' THEN 1 ELSE 0 END) TYPE2,SUM(CASE WHEN SCREEN_TYPE = '3' THEN 1 ELSE 0 END) TYPE3,SUM(CASE WHEN SCREEN_TYPE = '4' THEN 1 ELSE 0 END) TYPE4,SUM(CASE WHEN SCREEN_TYPE = '5' THEN 1 ELSE 0 END) TYPE5,SUM(CASE WHEN SCREEN_TYPE = '6' THEN 1 ELSE 0 END) TYPE6,SUM(CASE WHEN SCREEN_TYPE = '7' THEN 1 ELSE 0 END) TYPE7,SUM(CASE WHEN (SCREEN_TYPE = '1' OR SCREEN_TYPE = '2') AND IFNULL(WAIST_CM,'0') > 0  THEN 1 ELSE 0 END) WAIST, COUNT(*) AS C_COUNT", _
         " r_pingpong A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID)", _
         " WHERE DM = '1' GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),SEX")
        ' Each pass uses its own set of variables, and the query results are assigned to String by
        ' implicit conversion, so the sums are stored as text.
        Dim Vill, Sex, TYPE1, TYPE2, Tmt_E2, Tmt_E3, Tmt_E4, Tmt_E5, Tmt_E6, Tmt_E7, Tmt_All, tmt_name As String

        Dim Tam, Vill1, Sex1, TYPE11, TYPE21, Tmt_E21, Tmt_E31, Tmt_E41, Tmt_E51, Tmt_E61, Tmt_E71, C_COUNT, Waist_over As String
        Dim Tam1, VILL2, Sex2, TYPE12, TYPE22, Tmt_E22, Tmt_E32, Tmt_E42, Tmt_E52, Tmt_E62, Tmt_E72, C_COUNT1, BMI_OVER, DATE1, DATE2, WAIST As String

        ' An empty result skips the inserts for this pass, and the later passes still run.
        If DS.Tables(0).Rows.Count > 0 Then
            For IDX_Person As Integer = 0 To DS.Tables(0).Rows.Count - 1
                Vill = DS.Tables(0).Rows(IDX_Person)("VILLAGE")
                tam = DS.Tables(0).Rows(IDX_Person)("TAMBON")
                Sex = DS.Tables(0).Rows(IDX_Person)("SEX")

                TYPE1 = DS.Tables(0).Rows(IDX_Person)("TYPE1")
                TYPE2 = DS.Tables(0).Rows(IDX_Person)("TYPE2")
                Tmt_E3 = DS.Tables(0).Rows(IDX_Person)("TYPE3")
                Tmt_E4 = DS.Tables(0).Rows(IDX_Person)("TYPE4")
                Tmt_E5 = DS.Tables(0).Rows(IDX_Person)("TYPE5")
                Tmt_E61 = DS.Tables(0).Rows(IDX_Person)("TYPE6")
                Tmt_E71 = DS.Tables(0).Rows(IDX_Person)("TYPE7")
                WAIST = DS.Tables(0).Rows(IDX_Person)("WAIST")
                C_COUNT = DS.Tables(0).Rows(IDX_Person)("C_COUNT")
                ' Every row gets the same start and end values, marking the period that this run
                ' of the summary covers.
                DATE1 = tmpDate1
                DATE2 = tmpDate2
                ' HOSPCODE is written unquoted, while every other value is wrapped in single
                ' quotes. C_COUNT goes into SUm_ALL, and the literal '1' marks these rows as the
                ' DM pass.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table _
                 ("r_pingpong_sum (HOSPCODE,VILLAGE,TAMBON,SEX,TYPE1,TYPE2,TYPE3,TYPE4,TYPE5,TYPE6,TYPE7,SUm_ALL,START_DATE,END_DATE,DMHT,WAIST)", _
                ("" & ModVariable.vHcode & "" & _
                ",'" & SqlText(Vill) & "', '" & SqlText(tam) & "', '" & SqlText(Sex) & "','" & SqlText(TYPE1) & "','" & SqlText(TYPE2) & "','" & SqlText(Tmt_E3) & "','" & SqlText(Tmt_E4) & "','" & SqlText(Tmt_E5) & "', '" & SqlText(Tmt_E61) & "','" & SqlText(Tmt_E71) & "','" & SqlText(C_COUNT) & "','" & SqlText(DATE1) & "','" & SqlText(DATE2) _
                & "','1','" & SqlText(WAIST) & "'"))
            Next
        End If

        ' This is the same query as the first pass, filtered on HT = '1' instead. A record with
        ' both DM and HT set to '1' is counted in both passes.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,SEX,SUM(CASE WHEN SCREEN_TYPE = '1' THEN 1 ELSE 0 END) TYPE1,SUM(CASE WHEN SCREEN_TYPE = '2' THEN 1 ELSE 0 END) TYPE2,SUM(CASE WHEN SCREEN_TYPE = '3' THEN 1 ELSE 0 END) TYPE3,SUM(CASE WHEN SCREEN_TYPE = '4' THEN 1 ELSE 0 END) TYPE4,SUM(CASE WHEN SCREEN_TYPE = '5' THEN 1 ELSE 0 END) TYPE5,SUM(CASE WHEN SCREEN_TYPE = '6' THEN 1 ELSE 0 END) TYPE6,SUM(CASE WHEN SCREEN_TYPE = '7' THEN 1 ELSE 0 END) TYPE7,SUM(CASE WHEN (SCREEN_TYPE = '1' OR SCREEN_TYPE = '2') AND IFNULL(WAIST_CM,'0') > 0  THEN 1 ELSE 0 END) WAIST,COUNT(*) AS C_COUNT", _
     " r_pingpong A JOIN m_person B ON(A.PID = B.PID)JOIN m_home C ON(B.HID = C.HID)", _
     " WHERE HT = '1' GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),SEX")

        If DS.Tables(0).Rows.Count > 0 Then
            For IDX_Person As Integer = 0 To DS.Tables(0).Rows.Count - 1
                Vill1 = DS.Tables(0).Rows(IDX_Person)("VILLAGE")
                tam1 = DS.Tables(0).Rows(IDX_Person)("TAMBON")
                Sex1 = DS.Tables(0).Rows(IDX_Person)("SEX")

                TYPE11 = DS.Tables(0).Rows(IDX_Person)("TYPE1")
                TYPE21 = DS.Tables(0).Rows(IDX_Person)("TYPE2")
                Tmt_E31 = DS.Tables(0).Rows(IDX_Person)("TYPE3")
                Tmt_E41 = DS.Tables(0).Rows(IDX_Person)("TYPE4")
                Tmt_E51 = DS.Tables(0).Rows(IDX_Person)("TYPE5")
                Tmt_E6 = DS.Tables(0).Rows(IDX_Person)("TYPE6")
                Tmt_E7 = DS.Tables(0).Rows(IDX_Person)("TYPE7")
                WAIST = DS.Tables(0).Rows(IDX_Person)("WAIST")
                C_COUNT1 = DS.Tables(0).Rows(IDX_Person)("C_COUNT")

                DATE1 = tmpDate1
                DATE2 = tmpDate2
                ' The column list matches the DM pass; only the DMHT literal '2' differs.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table _
                 ("r_pingpong_sum (HOSPCODE,VILLAGE,TAMBON,SEX,TYPE1,TYPE2,TYPE3,TYPE4,TYPE5,TYPE6,TYPE7,SUm_ALL,START_DATE,END_DATE,DMHT,WAIST)", _
                ("" & ModVariable.vHcode & "" & _
                ",'" & SqlText(Vill1) & "', '" & SqlText(tam1) & "', '" & SqlText(Sex1) & "','" & SqlText(TYPE11) & "','" & SqlText(TYPE21) & "','" & SqlText(Tmt_E31) & "','" & SqlText(Tmt_E41) & "','" & SqlText(Tmt_E51) & "', '" & SqlText(Tmt_E6) & "','" & SqlText(Tmt_E7) & "','" & SqlText(C_COUNT1) & "','" & SqlText(DATE1) & "','" & SqlText(DATE2) _
                & "','2','" & SqlText(WAIST) & "'"))
            Next
        End If

        ' With no WHERE clause, this pass groups every screening record. WAIST_OVER uses a cutoff
        ' that depends on sex: a WAIST_CM of 85 counts for sex '2' (over 80) but not for sex '1'
        ' (needs over 90). BMI_OVER counts BMI above 23. A null WAIST_CM or BMI fails these
        ' comparisons and adds 0.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,SEX,SUM(CASE WHEN SCREEN_TYPE = '1' THEN 1 ELSE 0 END) TYPE1,SUM(CASE WHEN SCREEN_TYPE = '2' THEN 1 ELSE 0 END) TYPE2,SUM(CASE WHEN SCREEN_TYPE = '3' THEN 1 ELSE 0 END) TYPE3,SUM(CASE WHEN SCREEN_TYPE = '4' THEN 1 ELSE 0 END) TYPE4,SUM(CASE WHEN SCREEN_TYPE = '5' THEN 1 ELSE 0 END) TYPE5,SUM(CASE WHEN SCREEN_TYPE = '6' THEN 1 ELSE 0 END) TYPE6,SUM(CASE WHEN SCREEN_TYPE = '7' THEN 1 ELSE 0 END) TYPE7,SUM(CASE WHEN (SCREEN_TYPE = '1' OR SCREEN_TYPE = '2') AND IFNULL(WAIST_CM,'0') > 0  THEN 1 ELSE 0 END) AS WAIST, COUNT(*) AS C_COUNT,SUM(CASE WHEN (SEX = '1' AND WAIST_CM > 90) OR (SEX = '2' AND WAIST_CM > 80) THEN 1 ELSE 0 END) AS WAIST_OVER, SUM(CASE WHEN BMI > 23 THEN 1 ELSE 0 END) AS BMI_OVER ", _
      " r_pingpong A JOIN m_person B ON(A.PID = B.PID)JOIN m_home C ON(B.HID = C.HID)", _
      " GROUP BY C.VILLAGE,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON),SEX")


        If DS.Tables(0).Rows.Count > 0 Then
            For IDX_Person As Integer = 0 To DS.Tables(0).Rows.Count - 1
                Vill2 = DS.Tables(0).Rows(IDX_Person)("VILLAGE")
                ' tam1 is shared with the HT pass, but it is overwritten on every row, so no value
                ' carries over between passes.
                tam1 = DS.Tables(0).Rows(IDX_Person)("TAMBON")
                Sex2 = DS.Tables(0).Rows(IDX_Person)("SEX")

                TYPE12 = DS.Tables(0).Rows(IDX_Person)("TYPE1")
                TYPE22 = DS.Tables(0).Rows(IDX_Person)("TYPE2")
                Tmt_E32 = DS.Tables(0).Rows(IDX_Person)("TYPE3")
                Tmt_E42 = DS.Tables(0).Rows(IDX_Person)("TYPE4")
                Tmt_E52 = DS.Tables(0).Rows(IDX_Person)("TYPE5")
                Tmt_E62 = DS.Tables(0).Rows(IDX_Person)("TYPE6")
                Tmt_E72 = DS.Tables(0).Rows(IDX_Person)("TYPE7")
                WAIST = DS.Tables(0).Rows(IDX_Person)("WAIST")
                Waist_over = DS.Tables(0).Rows(IDX_Person)("WAIST_OVER")
                BMI_OVER = DS.Tables(0).Rows(IDX_Person)("BMI_OVER")
                C_COUNT1 = DS.Tables(0).Rows(IDX_Person)("C_COUNT")
                DATE1 = tmpDate1
                DATE2 = tmpDate2
                ' Only this pass fills WAIST_OVER and BMI_OVER, so rows from the DM and HT passes
                ' leave those two columns to the table's defaults.
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table _
                 ("r_pingpong_sum (HOSPCODE,VILLAGE,TAMBON,SEX,TYPE1,TYPE2,TYPE3,TYPE4,TYPE5,TYPE6,TYPE7,SUm_ALL,START_DATE,END_DATE,DMHT,WAIST,WAIST_OVER,BMI_OVER)", _
                ("" & ModVariable.vHcode & "" & _
                ",'" & SqlText(Vill2) & "', '" & SqlText(tam1) & "', '" & SqlText(Sex2) & "','" & SqlText(TYPE12) & "','" & SqlText(TYPE22) & "','" & SqlText(Tmt_E32) & "','" & SqlText(Tmt_E42) & "','" & SqlText(Tmt_E52) & "', '" & SqlText(Tmt_E62) & "','" & SqlText(Tmt_E72) & "','" & SqlText(C_COUNT1) & "','" & SqlText(DATE1) & "','" & SqlText(DATE2) _
                & "','3','" & SqlText(WAIST) & "','" & SqlText(Waist_over) & "','" & SqlText(BMI_OVER) & "'"))
            Next
        End If


    End Sub

    ''' <summary>
    ''' A Nothing value becomes an empty string, so the insert gets '' instead of failing on a null.
    ''' Any other value goes through MySqlHelper.EscapeString, which escapes quotes and backslashes
    ''' so that the value can sit inside the single quotes built in SuumaryData.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function
#End Region

End Class
