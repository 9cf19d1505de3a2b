' Counts distinct patients for a date range and writes the totals into section 2 of table r_0110
' for the month in tmpMonth. CountFP reads m_service joined to m_fp and fills F13 to F17, while
' CountDENTAL reads m_service joined to m_procedure_opd and fills F18. Both take their bounds from
' DateTimePicker1 and DateTimePicker2 and use the same insurance groups, with type '03' split by
' whether A.MAIN equals ModVariable.vHmain. Both update the same five rows, coded 2100, 2200,
' 2301, 2302 and 2400. They write separate columns, so either can run first.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one row of counts, one per insurance group and FPTYPE, and copies them into the
    ''' matching r_0110 rows.
    ''' </summary>
    Private Sub CountFP()
        ' The select list, the join and the WHERE clause are passed to SELECT_TABLE as three
        ' separate strings.
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        ' Each CASE has no ELSE, so it yields NULL when it does not match, and COUNT(DISTINCT)
        ' skips NULLs. Each column is therefore the number of different PIDs meeting its
        ' condition, and one PID can count in several columns. COUNT3 takes FPTYPE '3' or '5' for
        ' groups 01, 02 and 06, but only '3' for both UC groups. For the bounds, the four-digit
        ' year text has 543 subtracted and is joined to MMdd, so "25670115" becomes 2024 & "0115"
        ' = 20240115. That value goes into the SQL without quotes, as a number.
        Dim ds As DataSet = bo.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '01' AND FPTYPE = '4' THEN A.PID END)) AS OFC_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '01' AND FPTYPE = '1' THEN A.PID END)) AS OFC_COUNT1," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '01' AND FPTYPE = '2' THEN A.PID END)) AS OFC_COUNT2," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '01' AND (FPTYPE = '3' OR FPTYPE = '5') THEN A.PID END)) AS OFC_COUNT3," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '02' AND FPTYPE = '4' THEN A.PID END)) AS SSS_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '02' AND FPTYPE = '1' THEN A.PID END)) AS SSS_COUNT1," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '02' AND FPTYPE = '2' THEN A.PID END)) AS SSS_COUNT2," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '02' AND (FPTYPE = '3' OR FPTYPE = '5') THEN A.PID END)) AS SSS_COUNT3," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & ModVariable.vHmain & "' AND FPTYPE = '4' THEN A.PID END)) AS UC1_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & ModVariable.vHmain & "' AND FPTYPE = '1' THEN A.PID END)) AS UC1_COUNT1," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & ModVariable.vHmain & "' AND FPTYPE = '2' THEN A.PID END)) AS UC1_COUNT2," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & ModVariable.vHmain & "' AND FPTYPE = '3' THEN A.PID END)) AS UC1_COUNT3," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <>'" & ModVariable.vHmain & "' AND FPTYPE = '4' THEN A.PID END)) AS UC2_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & ModVariable.vHmain & "' AND FPTYPE = '1' THEN A.PID END)) AS UC2_COUNT1," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & ModVariable.vHmain & "' AND FPTYPE = '2' THEN A.PID END)) AS UC2_COUNT2," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & ModVariable.vHmain & "' AND FPTYPE = '3' THEN A.PID END)) AS UC2_COUNT3," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '06' AND FPTYPE = '4' THEN A.PID END)) AS OTH_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '06' AND FPTYPE = '1' THEN A.PID END)) AS OTH_COUNT1," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '06' AND FPTYPE = '2' THEN A.PID END)) AS OTH_COUNT2," &
                                            "COUNT(DISTINCT(CASE WHEN B.INSTYPE_TYPE = '06' AND (FPTYPE = '3' OR FPTYPE = '5') THEN A.PID END)) AS OTH_COUNT3",
                                            "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_fp C ON(A.SEQ = C.SEQ)",
                                            " WHERE (A.DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ")")
        ' An aggregate query without GROUP BY returns one row even when nothing matches, with
        ' every count 0. In that case the r_0110 rows are still overwritten, with zeros.
        If ds.Tables(0).Rows.Count > 0 Then
            ' For group 01 (row 2100), NEW goes to F15, COUNT1 to F13, COUNT2 to F14 and COUNT3 to
            ' F17. F16 joins COUNT1 and COUNT2 with a slash, so 5 and 3 give '5/3'. The counts are
            ' written as quoted text.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F15 = '" & ds.Tables(0).Rows(0).Item("OFC_NEW") & "',F13 = '" & ds.Tables(0).Rows(0).Item("OFC_COUNT1") & "',F14 = '" & ds.Tables(0).Rows(0).Item("OFC_COUNT2") & "',F16 =  CONCAT('" & ds.Tables(0).Rows(0).Item("OFC_COUNT1") & "','/','" & ds.Tables(0).Rows(0).Item("OFC_COUNT2") & "'),F17 = '" & ds.Tables(0).Rows(0).Item("OFC_COUNT3") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2100' ")
            ' Group 02 goes to row 2200, with the same column layout as row 2100.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F15 = '" & ds.Tables(0).Rows(0).Item("SSS_NEW") & "',F13 = '" & ds.Tables(0).Rows(0).Item("SSS_COUNT1") & "',F14 = '" & ds.Tables(0).Rows(0).Item("SSS_COUNT2") & "',F16 = CONCAT('" & ds.Tables(0).Rows(0).Item("SSS_COUNT1") & "','/','" & ds.Tables(0).Rows(0).Item("SSS_COUNT2") & "'),F17 = '" & ds.Tables(0).Rows(0).Item("SSS_COUNT3") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2200' ")
            ' Type 03 with A.MAIN equal to ModVariable.vHmain goes to row 2301.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F15 = '" & ds.Tables(0).Rows(0).Item("UC1_NEW") & "',F13 = '" & ds.Tables(0).Rows(0).Item("UC1_COUNT1") & "',F14 = '" & ds.Tables(0).Rows(0).Item("UC1_COUNT2") & "',F16 = CONCAT('" & ds.Tables(0).Rows(0).Item("UC1_COUNT1") & "','/','" & ds.Tables(0).Rows(0).Item("UC1_COUNT2") & "'),F17 = '" & ds.Tables(0).Rows(0).Item("UC1_COUNT3") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2301' ")
            ' Type 03 with any other A.MAIN goes to row 2302. Together, 2301 and 2302 cover all
            ' type 03 services that have a non-null MAIN.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F15 = '" & ds.Tables(0).Rows(0).Item("UC2_NEW") & "',F13 = '" & ds.Tables(0).Rows(0).Item("UC2_COUNT1") & "',F14 = '" & ds.Tables(0).Rows(0).Item("UC2_COUNT2") & "',F16 = CONCAT('" & ds.Tables(0).Rows(0).Item("UC2_COUNT1") & "','/','" & ds.Tables(0).Rows(0).Item("UC2_COUNT2") & "'),F17 = '" & ds.Tables(0).Rows(0).Item("UC2_COUNT3") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2302' ")
            ' Group 06 goes to row 2400. In this method, type 05 is not counted anywhere.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F15 = '" & ds.Tables(0).Rows(0).Item("OTH_NEW") & "',F13 = '" & ds.Tables(0).Rows(0).Item("OTH_COUNT1") & "',F14 = '" & ds.Tables(0).Rows(0).Item("OTH_COUNT2") & "',F16 = CONCAT('" & ds.Tables(0).Rows(0).Item("OTH_COUNT1") & "','/','" & ds.Tables(0).Rows(0).Item("OTH_COUNT2") & "'),F17 = '" & ds.Tables(0).Rows(0).Item("OTH_COUNT3") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2400' ")
        End If
    End Sub

    ''' <summary>
    ''' Counts distinct patients with CHARGEITEM '13' in m_procedure_opd for each group and stores
    ''' them in F18 of the same five rows that CountFP fills.
    ''' </summary>
    Private Sub CountDENTAL()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        ' The groups are the same as in CountFP, except that OTH here takes both type 05 and type
        ' 06. The date bounds are built the same way: year minus 543, followed by MMdd.
        Dim ds As DataSet = bo.SELECT_TABLE("COUNT(DISTINCT(CASE WHEN CHARGEITEM = '13' AND B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN CHARGEITEM = '13' AND B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN CHARGEITEM = '13' AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & ModVariable.vHmain & "' THEN A.PID END)) AS UC1_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN CHARGEITEM = '13' AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & ModVariable.vHmain & "' THEN A.PID END)) AS UC2_NEW," &
                                            "COUNT(DISTINCT(CASE WHEN CHARGEITEM = '13' AND (B.INSTYPE_TYPE = '06' OR B.INSTYPE_TYPE = '05') THEN A.PID END)) AS OTH_NEW",
                                            "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_procedure_opd C ON(A.SEQ = C.SEQ)",
                                            " WHERE (A.DATE_SERV >= " & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & Me.DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") ")
        ' As in CountFP, the single aggregate row is always present, so F18 is set to 0 when no
        ' charge item matches.
        If ds.Tables(0).Rows.Count > 0 Then
            ' Only F18 is set, so this update leaves F13 to F17, written by CountFP, unchanged.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F18 = '" & ds.Tables(0).Rows(0).Item("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F18= '" & ds.Tables(0).Rows(0).Item("SSS_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F18 = '" & ds.Tables(0).Rows(0).Item("UC1_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F18 = '" & ds.Tables(0).Rows(0).Item("UC2_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F18 = '" & ds.Tables(0).Rows(0).Item("OTH_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '2' AND INSTYPE_TYPE = '2400' ")
        End If
    End Sub

End Class
