' Builds an HTML table for one of six follow-up indicators for the year chosen in cbo1.
' chronic_monitor first reads a processing timestamp from l_reports_pro and turns it into a
' caption. It then queries r_ht_fu_mis per hospital, writes one row per hospital into tmpHospName
' and sets tmpReportName. The same per-hospital data set goes to XML_WRITE_SINGLE, or
' XML_WRITE_NULL is called when it is empty. A second, aggregated query appends a grey total row,
' so tmpHospName is complete only after the method returns.
Imports FenvaTro.ClsBusiness3
Imports System.Globalization
Imports ICSharpCode.SharpZipLib.Zip
Imports MySql.Data.MySqlClient
Imports System.Resources
Imports Microsoft.Reporting.WinForms
Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' str picks the indicator, "1" to "6", and chooses both the per-hospital query and the
    ''' matching total query further down. The results go into the form fields tmpReportName and
    ''' tmpHospName instead of a return value.
    ''' </summary>
    Private Sub chronic_monitor(ByVal str As String)
        Dim ds1 As New DataSet
        Dim ds2 As New DataSet
        ' Header text for the fifth table column, set by each case below. It stays empty when str
        ' matches no case.
        Dim str6 As String = ""

        ' Only D_UPDATE from this fixed row is used below. DATE_START and DATE_END are fetched but
        ' not read.
        ds1 = Lc_Business3.SELECT_TABLE( _
                                       "DATE_START,DATE_END,D_UPDATE", _
                                       "l_reports_pro", _
                                       " WHERE ROWID = '36'  ")
        ' The code below needs D_UPDATE to be at least 14 characters: four year digits, then
        ' MMddHHmmss. A shorter value makes Substring throw.
        Dim str1 As String = (ds1.Tables(0).Rows(0).Item("D_UPDATE"))
        ' Adds 543 to the four-digit year before parsing. For example, "20240115083000" becomes
        ' "25670115083000", which parses as year 2567 and is then formatted with the current
        ' culture as a date and time.
        Dim tmpProcessTime As String = ("<br>(ประมวลผลครั้งล่าสุดเมือ " + _
            Date.ParseExact((CDbl(str1.ToString.Substring(0, 4)) + 543) & _
                            str1.ToString.Substring(4, 10), "yyyyMMddHHmmss", _
                            System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy HH:mm:ss") & _
                    ")")
        ' Doubles backslashes first, then single quotes, so the year text can sit inside the
        ' quoted GYEAR literal in every query below.
        Dim strYear As String = Replace(Replace(CStr(cbo1.SelectedValue), "\", "\\"), "'", "''")

        ' For any str outside "1" to "6", ds1 still holds the l_reports_pro row when the loop
        ' runs.
        Select Case str
            Case "1"

                ' Every case uses the same aliases. VALUE1 is the count done, TARGET is the
                ' denominator, and VALUE is VALUE1*100/TARGET to two decimals. VALUE3 is a
                ' sub-count, and VALUE4 is VALUE3*100/VALUE1. For example, BP_HT=45, HT=60 and
                ' BP2=30 give VALUE "75.00" and VALUE4 "66.67". In MySQL, division by zero yields
                ' NULL, so IFNULL turns those percentages into an empty string.
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "IFNULL(BP_HT,0) AS VALUE1," & _
                            "IFNULL(FORMAT((BP_HT)*100/HT,2),'') AS VALUE," & _
                            "IFNULL(BP2,0) AS VALUE3," & _
                            "IFNULL(FORMAT((BP2)*100/BP_HT,2),'') AS VALUE4," & _
                            "IFNULL(HT,0) AS TARGET", _
                                                "r_ht_fu_mis ", _
                                          " WHERE GYEAR = '" & strYear & "'")
                tmpReportName = "ร้อยละการติดตามการวัดความดันในผู้ป่วยความดันโลหติสูง<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpProcessTime
                str6 = "BP<140/90 ใน HT"

            Case "2"
                ' Same shape as case "1", but it uses the DMHT target, and VALUE4 is taken
                ' relative to BP_DMHT.
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "IFNULL(BP_DMHT,0) AS VALUE1," & _
                            "IFNULL(FORMAT((BP_DMHT)*100/DMHT,2),'') AS VALUE," & _
                            "IFNULL(BP1,0) AS VALUE3," & _
                            "IFNULL(FORMAT((BP1)*100/BP_DMHT,2),'') AS VALUE4," & _
                            "IFNULL(DMHT,0) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
                tmpReportName = "ร้อยละการติดตามการวัดความดันในผู้ป่วยเบาหวานที่มีความดันโลหิตสูง<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpProcessTime
                str6 = "BP<140/80 ใน DMHT"
            Case "3"
                ' Cases "3" to "6" all use Dm_ALL as TARGET. Their VALUE4 divides the sub-count
                ' (FPG_1, HBA1C_1, EYE_1, FOOT_1) by its own parent count, not by Dm_ALL.
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "IFNULL(FPG,0) AS VALUE1," & _
                            "IFNULL(FORMAT((FPG)*100/Dm_ALL,2),'') AS VALUE," & _
                            "IFNULL(FPG_1,0) AS VALUE3," & _
                            "IFNULL(FORMAT((FPG_1)*100/FPG,2),'') AS VALUE4," & _
                            "IFNULL(Dm_ALL,0) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
                tmpReportName = "ร้อยละการติดตามระดับน้ำตาลในผู้ป่วยเบาหวาน<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpProcessTime
                str6 = "FPG 70-130"
            Case "4"
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "IFNULL(HBA1C,0) AS VALUE1," & _
                            "IFNULL(FORMAT((HBA1C)*100/Dm_ALL,2),'') AS VALUE," & _
                            "IFNULL(HBA1C_1,0) AS VALUE3," & _
                            "IFNULL(FORMAT((HBA1C_1)*100/HBA1C,2),'') AS VALUE4," & _
                            "IFNULL(Dm_ALL,0) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
                tmpReportName = "ร้อยละการติดตามการตรวจ HbA1C ในผู้ป่วยเบาหวาน<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpProcessTime
                str6 = " HbA1C >= 7 "
            Case "5"

                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "IFNULL(EYE,0) AS VALUE1," & _
                            "IFNULL(FORMAT((EYE)*100/Dm_ALL,2),'') AS VALUE," & _
                            "IFNULL(EYE_1,0) AS VALUE3," & _
                            "IFNULL(FORMAT((EYE_1)*100/EYE,2),'') AS VALUE4," & _
                            "IFNULL(Dm_ALL,0) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
                tmpReportName = "ร้อยละการติดตามการตรวจตาในผู้ป่วยเบาหวาน<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpProcessTime
                str6 = "ผิดปกติ"
            Case "6"

                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "IFNULL(FOOT,0) AS VALUE1," & _
                            "IFNULL(FORMAT((FOOT)*100/Dm_ALL,2),'') AS VALUE," & _
                            "IFNULL(FOOT_1,0) AS VALUE3," & _
                            "IFNULL(FORMAT((FOOT_1)*100/FOOT,2),'') AS VALUE4," & _
                            "IFNULL(Dm_ALL,0) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
                tmpReportName = "ร้อยละการติดตามการตรวจเท้าในผู้ป่วยเบาหวาน<br> ปีงบประมาณ " & cbo1.SelectedValue & tmpProcessTime
                str6 = "ผิดปกติ"
        End Select

        ' Turns each per-hospital row into one table row. The rows come out in the order the query
        ' returns them.
        If ds1.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds1.Tables(0).Rows.Count - 1
                Dim LABEL, VALUE, VALUE1, VALUE3, VALUE4 As String
                Dim TARGET As String
                Dim strHospName As String

                ' Joins the hospital code with the text that SELECT_NAME_HOSPITAL returns for it,
                ' for example "code : name".
                LABEL = ds1.Tables(0).Rows(i).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds1.Tables(0).Rows(i).Item("LABEL"))
                ' Each column is wrapped in IFNULL in the query, so these implicit String
                ' conversions never meet DBNull.
                TARGET = ds1.Tables(0).Rows(i).Item("TARGET")
                VALUE1 = ds1.Tables(0).Rows(i).Item("VALUE1")
                VALUE = ds1.Tables(0).Rows(i).Item("VALUE")
                VALUE3 = ds1.Tables(0).Rows(i).Item("VALUE3")
                VALUE4 = ds1.Tables(0).Rows(i).Item("VALUE4")


                strHospName = ""
                ' Shades rows 1, 3, 5 and so on in light blue, so the table alternates starting
                ' from the second hospital.
                If i Mod 2 <> 0 Then
                    strHospName = " bgcolor ='#99CCFF' "
                Else
                    strHospName = ""
                End If

                ' The first row assigns tmpHospName instead of appending to it. This drops
                ' whatever an earlier call left there and adds the grey header row in front of the
                ' first hospital.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'>" & _
                                        "<td align='center'>หน่วยบริการ</td>" & _
                                        "<td align='center'>เป้าหมาย</td>" & _
                                        "<td align='center'>ดำเนินการ</td>" & _
                                        "<td align='center'>ร้อยละ</td>" & _
                                        "<td align='center'>" & str6 & "</td>" & _
                                        "<td align='center'>ร้อยละ</td></tr>" & _
                                        "<td align='left'>" & LABEL & " </td>" & _
                                        "<td align='right'>" & TARGET & "</td>" & _
                                        "<td align='right'>" & VALUE1 & "</td>" & _
                                        "<td align='center'>" & VALUE & "</td>" & _
                                        "<td align='right'>" & VALUE3 & "</td>" & _
                                        "<td align='center'>" & VALUE4 & "</td></tr>"
                Else
                    ' Later rows are appended with the shading chosen above.
                    tmpHospName = tmpHospName & "<tr" & strHospName & ">" & _
                                        "<td align='left'>" & LABEL & " </td>" & _
                                        "<td align='right'>" & TARGET & "</td>" & _
                                        "<td align='right'>" & VALUE1 & "</td>" & _
                                        "<td align='center'>" & VALUE & "</td>" & _
                                        "<td align='right'>" & VALUE3 & "</td>" & _
                                        "<td align='center'>" & VALUE4 & "</td></tr>"
                End If

            Next
        End If
        ' The XML writers receive the per-hospital ds1. This call must come before the total query
        ' below, because that query replaces ds1.
        If ds1.Tables(0).Rows.Count > 0 Then
            XML_WRITE_SINGLE(ds1)
        Else
            XML_WRITE_NULL()
        End If
        ' These queries use SUM without GROUP BY, so each returns exactly one row covering every
        ' hospital in the year. That is why Rows(0) is read below without a count check.
        Select Case str
            Case "1"
                ' Same column layout as the per-hospital query for this case. Here the percentages
                ' are ratios of the totals, not averages of each hospital's percentage. For
                ' example, hospitals with 45/60 and 10/40 give 55*100/100 = "55.00".
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "SUM(BP_HT) AS VALUE1," & _
                            "IFNULL(FORMAT(SUM(BP_HT)*100/SUM(HT),2),'') AS VALUE," & _
                            "SUM(BP2) AS VALUE3," & _
                            "IFNULL(FORMAT(SUM(BP2)*100/SUM(BP_HT),2),'') AS VALUE4," & _
                            "SUM(HT) AS TARGET", _
                                                "r_ht_fu_mis ", _
                                          " WHERE GYEAR = '" & strYear & "'")
            Case "2"
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "SUM(BP_DMHT) AS VALUE1," & _
                            "IFNULL(FORMAT(SUM(BP_DMHT)*100/SUM(DMHT),2),'') AS VALUE," & _
                            "SUM(BP1) AS VALUE3," & _
                            "IFNULL(FORMAT(SUM(BP1)*100/SUM(BP_DMHT),2),'') AS VALUE4," & _
                            "SUM(DMHT) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
            Case "3"
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "SUM(FPG) AS VALUE1," & _
                            "IFNULL(FORMAT(SUM(FPG)*100/SUM(Dm_ALL),2),'') AS VALUE," & _
                            "SUM(FPG_1) AS VALUE3," & _
                            "IFNULL(FORMAT(SUM(FPG_1)*100/SUM(FPG),2),'') AS VALUE4," & _
                            "SUM(Dm_ALL) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
            Case "4"
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "SUM(HBA1C) AS VALUE1," & _
                            "IFNULL(FORMAT(SUM(HBA1C)*100/SUM(Dm_ALL),2),'') AS VALUE," & _
                            "SUM(HBA1C_1) AS VALUE3," & _
                            "IFNULL(FORMAT(SUM(HBA1C_1)*100/SUM(HBA1C),2),'') AS VALUE4," & _
                            "SUM(Dm_ALL) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
            Case "5"
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "SUM(EYE) AS VALUE1," & _
                            "IFNULL(FORMAT(SUM(EYE)*100/SUM(Dm_ALL),2),'') AS VALUE," & _
                            "SUM(EYE_1) AS VALUE3," & _
                            "IFNULL(FORMAT(SUM(EYE_1)*100/SUM(EYE),2),'') AS VALUE4," & _
                            "SUM(Dm_ALL) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")
            Case "6"
                ds1 = Lc_Business3.SELECT_TABLE( _
                             "HOSPCODE AS LABEL," & _
                            "SUM(FOOT) AS VALUE1," & _
                            "IFNULL(FORMAT(SUM(FOOT)*100/SUM(Dm_ALL),2),'') AS VALUE," & _
                            "SUM(FOOT_1) AS VALUE3," & _
                            "IFNULL(FORMAT(SUM(FOOT_1)*100/SUM(FOOT),2),'') AS VALUE4," & _
                            "SUM(Dm_ALL) AS TARGET", _
                                                 "r_ht_fu_mis ", _
                                         " WHERE GYEAR = '" & strYear & "'")

        End Select
        ' Reads the single aggregate row. Only the target, the counts and the percentages end up
        ' in the table.
        Dim sumLabel, sumValue, sumValue1, sumValue3, sumValue4 As String
        Dim sumTarget As String
        sumLabel = ds1.Tables(0).Rows(0).Item("LABEL") & " : " & Lc_Business.SELECT_NAME_HOSPITAL(ds1.Tables(0).Rows(0).Item("LABEL"))
        sumTarget = ds1.Tables(0).Rows(0).Item("TARGET")
        sumValue1 = ds1.Tables(0).Rows(0).Item("VALUE1")
        sumValue = ds1.Tables(0).Rows(0).Item("VALUE")
        sumValue3 = ds1.Tables(0).Rows(0).Item("VALUE3")
        sumValue4 = ds1.Tables(0).Rows(0).Item("VALUE4")


        ' Appends a total row labelled "รวม" in the same grey as the header. tmpHospName holds a
        ' finished table body only after this line.
        tmpHospName = tmpHospName & "<tr bgcolor='#CCCCCC'>" & _
        "<td align='right'>รวม</td>" & _
        "<td align='right'>" & sumTarget & "</td>" & _
        "<td align='right'>" & sumValue1 & "</td>" & _
        "<td align='center'>" & sumValue & "</td>" & _
        "<td align='right'>" & sumValue3 & "</td>" & _
        "<td align='center'>" & sumValue4 & "</td></tr>"


    End Sub

End Class
