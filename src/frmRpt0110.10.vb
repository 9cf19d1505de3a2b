' Fills the section '4' rows of the r_0110 report table for the month in tmpMonth and shows the
' section '1' rows in ListView1. Each Count method builds one aggregate SELECT from field, table
' and WHERE fragments, runs it through ClsBusiness.Lc_Business.SELECT_TABLE, and hands the first
' result row to Updatem_table. Each update condition names an r_0110 row by tmpMonth, SECTION '4'
' and an INSTYPE_TYPE row code. The date range always comes from DateTimePicker1 and
' DateTimePicker2, so the pickers, tmpMonth and vHmain must hold their intended values before any
' of these methods runs.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts distinct persons with a matching OPD diagnosis in the picked date range, once per
    ''' insurance group. It writes two figures per row: F1 for diagnosis codes 'Z124' or 'Z014', and
    ''' F2 for 'Z123'.
    ''' </summary>
    Private Sub CountCA()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        ' Each CASE yields A.PID only when its diagnosis and group tests hold, and NULL otherwise.
        ' COUNT skips NULLs, so every alias counts distinct persons in one group. Group '03' is
        ' split by A.MAIN: rows equal to vHmain go to UC1 and all other rows go to UC2.
        Dim strField As String = "COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z124','Z014') AND B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW,COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z123') AND B.INSTYPE_TYPE = '01' THEN A.PID END)) AS OFC_NEW2" & _
                                  ",COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z124','Z014') AND B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW,COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z123') AND B.INSTYPE_TYPE = '02' THEN A.PID END)) AS SSS_NEW2" & _
                                  ",COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z124','Z014') AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END)) AS UC1_NEW,COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z123') AND B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END)) AS UC1_NEW2" & _
                                  ",COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z124','Z014') AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "'THEN A.PID END)) AS UC2_NEW,COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z123') AND B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "'THEN A.PID END)) AS UC2_NEW2" & _
                                  ",COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z124','Z014') AND B.INSTYPE_TYPE = '06' THEN A.PID END)) AS OTH_NEW,COUNT(DISTINCT(CASE WHEN C.DIAGCODE IN('Z123') AND B.INSTYPE_TYPE = '06' THEN A.PID END)) AS OTH_NEW2"

        Dim strTable As String = "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_diagnosis_opd C ON(A.SEQ = C.SEQ)" & _
                                 " JOIN m_person D ON(A.PID = D.PID)"
        ' The formatted year has 543 subtracted before it is joined back to the month and day. For
        ' example, a picker text of 25670315 becomes 2024 followed by 0315, which gives 20240315.
        ' Both ends are inclusive, and the result is compared to DATE_SERV unquoted.
        Dim strWhere As String = " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        ' An aggregate query without GROUP BY returns one row even when nothing matches, so this
        ' test normally passes and zero counts are written rather than skipped.
        If ds.Tables(0).Rows.Count > 0 Then
            ' The row codes map as follows: group '01' goes to 4100, '02' to 4200, '03' with
            ' A.MAIN equal to vHmain to 4301, the other '03' rows to 4302, and '06' to 4400. Each
            ' value is wrapped in quotes inside the SET fragment.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "',F2 = '" & ds.Tables(0).Rows(0)("OFC_NEW2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0)("SSS_NEW") & "',F2 = '" & ds.Tables(0).Rows(0)("SSS_NEW2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0)("UC1_NEW") & "',F2 = '" & ds.Tables(0).Rows(0)("UC1_NEW2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0)("UC2_NEW") & "',F2 = '" & ds.Tables(0).Rows(0)("UC2_NEW2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F1 = '" & ds.Tables(0).Rows(0)("OTH_NEW") & "',F2 = '" & ds.Tables(0).Rows(0)("OTH_NEW2") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub

    ''' <summary>
    ''' Counts rehabilitation records per insurance group in the date range and writes them to F10
    ''' of the same five section '4' rows that CountCA fills.
    ''' </summary>
    Private Sub CountREHAB()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        ' There is no DISTINCT here, so a person with three matching m_rehabilitation rows in the
        ' range adds 3, not 1.
        Dim strField As String = "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' THEN A.PID END) AS OFC_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '02' THEN A.PID END) AS SSS_NEW" & _
                                 ",COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END) AS UC1_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "'THEN A.PID END) AS UC2_NEW" & _
                                 ",COUNT(CASE WHEN B.INSTYPE_TYPE = '06' THEN A.PID END) AS OTH_NEW"

        Dim strTable As String = "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_rehabilitation C ON(A.SEQ = C.SEQ)" & _
                                 " JOIN m_person D ON(A.PID = D.PID)"
        Dim strWhere As String = " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0)("SSS_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0)("UC1_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0)("UC2_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F10 = '" & ds.Tables(0).Rows(0)("OTH_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub

    ''' <summary>
    ''' Counts distinct households (HID) of persons with a community service whose COMSERVICE starts
    ''' with '1A'. The figure is written only to F11 of row 4400. The alias OFC_NEW is reused even
    ''' though the count is not split by group.
    ''' </summary>
    Private Sub CountHOME_VISIT()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        Dim strField As String = "COUNT(DISTINCT(B.HID)) AS OFC_NEW"

        Dim strTable As String = "m_community_service A JOIN m_person B ON(A.PID = B.PID) JOIN m_home C ON(B.HID = C.HID) "
        ' The COMSERVICE column is not qualified by a table alias, so the prefix filter depends on
        ' it resolving to a single joined table.
        Dim strWhere As String = " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND SUBSTR(COMSERVICE,1,2) = '1A' "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F11 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")

        End If

    End Sub
    ''' <summary>
    ''' Performs the same per-group split as CountREHAB, but it joins m_community_service, keeps
    ''' only COMSERVICE codes starting with '1A', and writes the non-distinct counts to F12.
    ''' </summary>
    Private Sub CountHOME_VISIT2()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        Dim strField As String = "COUNT(CASE WHEN B.INSTYPE_TYPE = '01' THEN A.PID END) AS OFC_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '02' THEN A.PID END) AS SSS_NEW" & _
                                  ",COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN = '" & vHmain & "' THEN A.PID END) AS UC1_NEW,COUNT(CASE WHEN B.INSTYPE_TYPE = '03' AND A.MAIN <> '" & vHmain & "'THEN A.PID END) AS UC2_NEW" & _
                                  ",COUNT(CASE WHEN B.INSTYPE_TYPE = '06' THEN A.PID END) AS OTH_NEW"

        Dim strTable As String = "m_service A JOIN l_instype_new B ON(A.INSTYPE = B.INSTYPE_CODE) JOIN m_community_service C ON(A.SEQ = C.SEQ)" & _
                                 " JOIN m_person D ON(A.PID = D.PID)"
        Dim strWhere As String = " WHERE (A.DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND A.DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND SUBSTR(COMSERVICE,1,2) = '1A' "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4100' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & ds.Tables(0).Rows(0)("SSS_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4200' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & ds.Tables(0).Rows(0)("UC1_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4301' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & ds.Tables(0).Rows(0)("UC2_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4302' ")
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F12 = '" & ds.Tables(0).Rows(0)("OTH_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub
    ''' <summary>
    ''' Counts the distinct service dates with a COMSERVICE code starting with '1H' and writes that
    ''' number of days to F13 of row 4400. Several services on one day count once.
    ''' </summary>
    Private Sub CountHOME_VISIT3()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        Dim strField As String = "COUNT(DISTINCT(DATE_SERV)) AS OFC_NEW"

        Dim strTable As String = "m_community_service "
        Dim strWhere As String = " WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND SUBSTR(COMSERVICE,1,2) = '1H' "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F13 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub
    ''' <summary>
    ''' Counts distinct persons with a COMSERVICE code starting with '1H' in the range. The result
    ''' goes to F14 of row 4400.
    ''' </summary>
    Private Sub CountHOME_VISIT4()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        Dim strField As String = "COUNT(DISTINCT(PID)) AS OFC_NEW"

        Dim strTable As String = "m_community_service "
        Dim strWhere As String = " WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND SUBSTR(COMSERVICE,1,2) = '1H' "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F14 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub
    ''' <summary>
    ''' Counts distinct service dates whose COMSERVICE prefix is neither '1H' nor '1A' and writes
    ''' the result to F15 of row 4400.
    ''' </summary>
    Private Sub CountHOME_VISIT5()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        Dim strField As String = "COUNT(DISTINCT(DATE_SERV)) AS OFC_NEW"

        Dim strTable As String = "m_community_service "
        ' Rows with a NULL COMSERVICE fail both <> tests in SQL, so they are not counted.
        Dim strWhere As String = " WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND (SUBSTR(COMSERVICE,1,2) <> '1H' AND SUBSTR(COMSERVICE,1,2) <> '1A') "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F15 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub
    ''' <summary>
    ''' Counts distinct persons with a COMSERVICE prefix of '1H' in the range and writes the result
    ''' to F16 of row 4400. Under this condition the &lt;&gt; '1A' test can never exclude a row that
    ''' the = '1H' test kept.
    ''' </summary>
    Private Sub CountHOME_VISIT6()
        Dim bo As ClsBusiness = ClsBusiness.Lc_Business
        Dim ds As DataSet
        Dim strField As String = "COUNT(DISTINCT(PID)) AS OFC_NEW"

        Dim strTable As String = "m_community_service "
        Dim strWhere As String = " WHERE (DATE_SERV >= " & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4) & " AND DATE_SERV <= " & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ") AND (SUBSTR(COMSERVICE,1,2) = '1H' AND SUBSTR(COMSERVICE,1,2) <> '1A') "

        ds = bo.SELECT_TABLE(strField, strTable, strWhere)
        If ds.Tables(0).Rows.Count > 0 Then
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("r_0110", " F16 = '" & ds.Tables(0).Rows(0)("OFC_NEW") & "'", " MONTH_SERV = '" & tmpMonth & "' AND SECTION = '4' AND INSTYPE_TYPE = '4400' ")
        End If

    End Sub

    ''' <summary>
    ''' Loads the section '1' rows of r_0110 for tmpMonth, joined to l_0110 on the row code and
    ''' sorted by INSTYPE_TYPE. DisplayData renders these rows.
    ''' </summary>
    Private Sub ShowPart1()
        Dim ds As DataSet = New DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_0110 A JOIN l_0110 B ON(A.INSTYPE_TYPE = B.INSTYPE_CODE) ", " WHERE MONTH_SERV = '" & tmpMonth & "' AND A.SECTION = '1' ORDER BY  INSTYPE_TYPE")

        ' The print button follows the result: it is enabled only when rows were found. On an
        ' empty result the list is cleared, so rows from an earlier month are not left on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            cmdPrintReport1.Enabled = True
        Else
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
        End If
    End Sub

End Class
