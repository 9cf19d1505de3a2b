' Computes antenatal, postnatal and newborn counts for a date range and writes them into the
' section '2' rows of table r_0110 for the month in tmpMonth, one row per insurance group (2100,
' 2200, 2301, 2302, 2400). ANC1 first numbers each pregnancy's antenatal visits in date order, and
' CountANC calls it so that FIRST_ANC is current before counting. CountANC fills F7/F8,
' CountPOSTNATAL fills F9/F10 and CountNewborn fills F11/F12. All three take their range from
' DateTimePicker1 and DateTimePicker2, and they split insurance type '03' by whether MAIN equals
' vHmain. tmpMonth and vHmain must therefore be set before any of them runs.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form


    Private Sub ANC1()
        Dim ds, ds2 As DataSet
        Dim ID As String
        Dim ID1 As Integer
        Dim ANC_PID As String
        ' A pregnancy is keyed by PID and GRAVIDA joined with a dash, so one person with two
        ' pregnancies gets two separate visit sequences.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(PID,'-',GRAVIDA) AS ANC_PID", "m_anc", " ORDER BY PID")
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ANC_PID = ""
                ANC_PID = ds.Tables(0).Rows(i)("ANC_PID")
                ' Fetches every visit of one pregnancy ordered by DATE_SERV, so the loop below
                ' sees them oldest first.
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("ROWID,CONCAT(PID,'-',GRAVIDA) AS ANC_PID,DATE_SERV", "m_anc", " WHERE CONCAT(PID,'-',GRAVIDA) = '" + MySql.Data.MySqlClient.MySqlHelper.EscapeString(ANC_PID) + "' ORDER BY DATE_SERV")
                If ds2.Tables(0).Rows.Count > 0 Then
                    For j As Integer = 0 To ds2.Tables(0).Rows.Count - 1
                        ID = ""
                        ID = ds2.Tables(0).Rows(j)("ROWID")
                        ' Gives each visit its 1-based position in date order. For example, visits
                        ' on 0105, 0210 and 0320 get FIRST_ANC 1, 2 and 3, so only the earliest
                        ' visit is marked '1'.
                        ID1 = j + 1
                        ' Each row is updated through its ROWID, and FIRST_ANC is overwritten on
                        ' every run, so the numbering is rebuilt from the current data each time.
                        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_anc", "FIRST_ANC = '" & ID1.ToString & "'", "ROWID = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(ID) & "'")
                    Next
                End If
            Next
        End If
    End Sub

    Private Sub CountANC()
        ' Must run before the count query, because the query reads FIRST_ANC = '1' to pick out
        ' first visits.
        ANC1()
        Dim ds As DataSet
        ' Only first antenatal visits (FIRST_ANC = '1') are counted. Each *_NEW column counts
        ' distinct PIDs, and each *_COUNT column counts every matching row. Type '03' is split
        ' into UC1 (MAIN = vHmain) and UC2 (any other MAIN), and types '05' and '06' are merged
        ' into OTH. The range bounds come from each picker's yyyyMMdd text with 543 taken from its
        ' year: '25670115' gives 2567 − 543 = 2024, then '2024' & '0115' gives 20240115, which is
        ' compared unquoted against DATE_SERV.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW,COUNT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '01' THEN A.PID END) AS OFC_COUNT,COUNT(DISTINCT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW,COUNT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '02' THEN A.PID END) AS SSS_COUNT,COUNT(DISTINCT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END)) AS UC1_NEW,COUNT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END) AS UC1_COUNT,COUNT(DISTINCT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' THEN A.PID END)) AS UC2_NEW,COUNT(CASE WHEN FIRST_ANC = '1' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' THEN A.PID END) AS UC2_COUNT,COUNT(DISTINCT(CASE WHEN FIRST_ANC = '1' AND (B.INSTYPE_TYPE = '06' OR B.INSTYPE_TYPE = '05') THEN A.PID END)) AS OTH_NEW,COUNT(CASE WHEN FIRST_ANC = '1' AND (B.INSTYPE_TYPE = '06' OR B.INSTYPE_TYPE = '05') THEN A.PID END) AS OTH_COUNT", "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_anc C ON(A.SEQ = C.SEQ)", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ")
        ' The query aggregates with no GROUP BY, so it returns one row even when nothing matches,
        ' and then every count is 0.
        If ds.Tables(0).Rows.Count > 0 Then
            ' Each statement targets one r_0110 row, selected by tmpMonth, SECTION '2' and that
            ' group's INSTYPE_TYPE code, and sets F7 to the distinct-person count and F8 to the
            ' visit count.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F7 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "',F8 = '" & ds.Tables(0).Rows(0)("OFC_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F7 = '" & ds.Tables(0).Rows(0)("SSS_NEW") & "',F8 = '" & ds.Tables(0).Rows(0)("SSS_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2200' ")
            ' 2301 receives the UC1 counts (MAIN equal to vHmain), and 2302 below receives the UC2
            ' counts (any other MAIN).
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F7 = '" & ds.Tables(0).Rows(0)("UC1_NEW") & "',F8 = '" & ds.Tables(0).Rows(0)("UC1_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F7 = '" & ds.Tables(0).Rows(0)("UC2_NEW") & "',F8 = '" & ds.Tables(0).Rows(0)("UC2_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F7 = '" & ds.Tables(0).Rows(0)("OTH_NEW") & "',F8 = '" & ds.Tables(0).Rows(0)("OTH_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2400' ")
        End If
    End Sub

    Private Sub CountPOSTNATAL()
        Dim ds As DataSet
        ' Uses the same insurance split and date conversion as CountANC, but joins m_postnatal and
        ' has no first-visit condition. So *_NEW is the number of distinct people seen postnatally
        ' in the range, and *_COUNT is every matching service row.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '01' THEN A.PID END) AS OFC_COUNT,COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '02' THEN A.PID END) AS SSS_COUNT,COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END)) AS UC1_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END) AS UC1_COUNT,COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' THEN A.PID END)) AS UC2_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "' THEN A.PID END) AS UC2_COUNT,COUNT(DISTINCT(CASE WHEN (B.INSTYPE_TYPE = '06' OR B.INSTYPE_TYPE = '05') THEN A.PID END)) AS OTH_NEW,COUNT(CASE WHEN (B.INSTYPE_TYPE = '06' OR B.INSTYPE_TYPE = '05') THEN A.PID END) AS OTH_COUNT", "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_postnatal C ON(A.SEQ = C.SEQ)", " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")")
        If ds.Tables(0).Rows.Count > 0 Then
            ' Postnatal results go into F9/F10 of the same five rows that CountANC fills in F7/F8.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "',F10 = '" & ds.Tables(0).Rows(0)("OFC_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & ds.Tables(0).Rows(0)("SSS_NEW") & "',F10 = '" & ds.Tables(0).Rows(0)("SSS_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & ds.Tables(0).Rows(0)("UC1_NEW") & "',F10 = '" & ds.Tables(0).Rows(0)("UC1_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & ds.Tables(0).Rows(0)("UC2_NEW") & "',F10 = '" & ds.Tables(0).Rows(0)("UC2_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F9 = '" & ds.Tables(0).Rows(0)("OTH_NEW") & "',F10 = '" & ds.Tables(0).Rows(0)("OTH_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2400' ")
        End If
    End Sub

    Private Sub CountNewborn()
        Dim ds As DataSet
        ' Filters on the birth date BDATE rather than a service date, and takes insurance type and
        ' MAIN from the person's m_card row through INSTYPE_NEW. Both columns of each pair are
        ' distinct PID counts: *_NEW counts BTYPE = '1' and *_COUNT counts any other BTYPE. A row
        ' whose BTYPE is NULL fails both tests, so it is counted in neither column.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '01' AND BTYPE = '1' THEN A.PID END)) AS OFC_NEW,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '01' AND BTYPE <> '1' THEN A.PID END)) AS OFC_COUNT,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '02' AND BTYPE = '1' THEN A.PID END)) AS SSS_NEW,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '02' AND BTYPE <> '1' THEN A.PID END)) AS SSS_COUNT,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '03' AND BTYPE = '1' AND B.MAIN = '" & vHmain & "' THEN A.PID END)) AS UC1_NEW,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '03' AND BTYPE <> '1' AND B.MAIN = '" & vHmain & "' THEN A.PID END)) AS UC1_COUNT,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '03' AND BTYPE = '1' AND B.MAIN <> '" & vHmain & "' THEN A.PID END)) AS UC2_NEW,COUNT(DISTINCT(CASE WHEN C.INSTYPE_TYPE = '03' AND BTYPE <> '1' AND B.MAIN <> '" & vHmain & "' THEN A.PID END)) AS UC2_COUNT,COUNT(DISTINCT(CASE WHEN (C.INSTYPE_TYPE = '06' OR C.INSTYPE_TYPE = '05') AND BTYPE = '1' THEN A.PID END)) AS OTH_NEW,COUNT(DISTINCT(CASE WHEN (C.INSTYPE_TYPE = '06' OR C.INSTYPE_TYPE = '05') AND BTYPE <> '1' THEN A.PID END)) AS OTH_COUNT", "m_newborn A JOIN m_card B ON(A.PID = B.PID) JOIN l_instype_new C ON(B.INSTYPE_NEW = C.INSTYPE_CODE)", " WHERE (A.BDATE >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.BDATE <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")")
        If ds.Tables(0).Rows.Count > 0 Then
            ' F11 receives the BTYPE = '1' count and F12 the count for all other BTYPE values, in
            ' the same five group rows.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F11 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "',F12 = '" & ds.Tables(0).Rows(0)("OFC_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F11 = '" & ds.Tables(0).Rows(0)("SSS_NEW") & "',F12 = '" & ds.Tables(0).Rows(0)("SSS_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F11 = '" & ds.Tables(0).Rows(0)("UC1_NEW") & "',F12 = '" & ds.Tables(0).Rows(0)("UC1_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F11 = '" & ds.Tables(0).Rows(0)("UC2_NEW") & "',F12 = '" & ds.Tables(0).Rows(0)("UC2_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F11 = '" & ds.Tables(0).Rows(0)("OTH_NEW") & "',F12 = '" & ds.Tables(0).Rows(0)("OTH_COUNT") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2400' ")
        End If
    End Sub

End Class
