' Builds an outpatient surveillance summary for the year chosen in cbo1, or for one month of it.
' For each hospital code it counts visits whose diagnosis is in the surveillance list, how many of
' those visits have a surveillance record, and how many have an m_ep2main record with the same
' code. ClsBusiness3.Lc_Business3.SELECT_TABLE returns the counts as a DataSet. Each row is
' formatted into the form's shared VALUE1, VALUE2 and VALUE5 fields and added as an HTML row to
' tmpHospName, while tmpReportName holds the title. Both fields are set before the DataSet goes to
' XML_WRITE_MULTI3, or before XML_WRITE_NULL runs when no rows come back.
Imports System.Data.OleDb
Imports System.Math

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' str1 picks the period. "0" covers the whole selected year, and "1" to "12" add a month
    ''' filter. For any other value no branch runs, and dtSum stays the empty DataSet created below,
    ''' with no table loaded.
    ''' </summary>
    Private Sub surveil_04(ByVal str1 As String)
        Dim dtSum As New DataSet
        Dim strSum As String
        Dim i As Integer
        Dim valSum As Integer
        Dim tmpColor As String
        ' The selected year is put directly inside a quoted SQL literal. Backslashes are doubled
        ' and single quotes are doubled so the value cannot end the literal early. The trailing &
        ' "" turns a Nothing selection into an empty string.
        Dim selYear As String = Replace(Replace(cbo1.SelectedValue & "", "\", "\\"), "'", "''")
        ' Every branch uses the same SELECT, FROM and GROUP BY text. The branches differ only in
        ' the title suffix and the extra month condition, so a change to the query must be
        ' repeated in all thirteen branches.
        If str1 = "0" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำปี " & cbo1.SelectedValue
            ' The inner join to l_surveillance keeps only diagnoses whose code appears in that
            ' list. COUNT(DISTINCT) skips the NULL SEQ values that the LEFT JOINs produce, so
            ' VALUE2 and VALUE3 count only matched visits and can never exceed VALUE1. The year
            ' test adds 543 to the first four characters of DATE_SERV, so a stored 2020 matches a
            ' selection of 2563.
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "1" Then
            ' Branches "1" to "12" also compare characters 5 and 6 of DATE_SERV with a zero-padded
            ' month. For example, str1 "1" matches '01', so DATE_SERV must hold the year first and
            ' then a two-digit month.
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ม.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '01' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "2" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ก.พ. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '02' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "3" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน มี.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '03' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "4" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน เม.ย. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '04' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "5" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน พ.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '05' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "6" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน มิ.ย. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '06' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "7" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ก.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '07' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "8" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ส.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '08' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "9" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ก.ย. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '09' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "10" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ต.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '10' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "11" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน พ.ย. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '11' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        ElseIf str1 = "12" Then
            tmpReportName = "แผนภูมิแสดงจำนวนการบันทึกและส่งข้อมูลผู้ป่วยโรคที่ต้องเฝ้าระวัง ในผู้ป่วยนอก<br>ประจำเดือน ธ.ค. " & cbo1.SelectedValue
            dtSum = ClsBusiness3.Lc_Business3.SELECT_TABLE("A.HOSPCODE AS LABEL,COUNT(DISTINCT(A.SEQ)) VALUE1,COUNT(DISTINCT(C.SEQ)) VALUE2,COUNT(DISTINCT(D.SEQ)) VALUE3", "m_diagnosis_opd A JOIN l_surveillance B ON(A.DIAGCODE = B.CODE) LEFT JOIN m_surveillance C ON(A.HOSPCODE = C.HOSPCODE AND A.PID = C.PID AND A.SEQ = C.SEQ) LEFT JOIN m_ep2main D ON(A.HOSPCODE = D.HOSPCODE AND A.PID = D.PID AND A.SEQ = D.SEQ AND A.DIAGCODE = D.ICD10)", " WHERE SUBSTR(A.DATE_SERV,1,4)+543 = '" & selYear & "' AND  SUBSTR(A.DATE_SERV,5,2) = '12' GROUP BY A.HOSPCODE ORDER BY A.HOSPCODE ")
        End If

        ' Rows arrive ordered by HOSPCODE, and the row index i decides both the row shading and
        ' whether tmpHospName is started over.
        If dtSum.Tables(0).Rows.Count > 0 Then
            For i = 0 To dtSum.Tables(0).Rows.Count - 1
                ' The row label combines the hospital code with the name returned by
                ' SELECT_NAME_HOSPITAL for that code, for example "code : name".
                strSum = dtSum.Tables(0).Rows(i)("LABEL") & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dtSum.Tables(0).Rows(i)("LABEL"))

                ' Each count is converted to Integer before formatting. "#,##0" adds thousands
                ' separators and shows zero as "0", so 1234 becomes "1,234".
                valSum = dtSum.Tables(0).Rows(i)("VALUE1")
                VALUE1 = valSum.ToString("#,##0")

                valSum = dtSum.Tables(0).Rows(i)("VALUE2")
                VALUE2 = valSum.ToString("#,##0")

                valSum = dtSum.Tables(0).Rows(i)("VALUE3")
                ' The third count, from the m_ep2main join, is stored in VALUE5, not VALUE3. The
                ' HTML built below reads VALUE5 for the online column.
                VALUE5 = valSum.ToString("#,##0")
                tmpColor = ""
                ' Odd indexes (1, 3, 5 and so on) get a light blue background, which gives
                ' alternate row shading. The first data row is at index 0, so it is never shaded.
                If i Mod 2 <> 0 Then
                    tmpColor = " bgcolor ='#99CCFF' "
                Else
                    tmpColor = ""
                End If

                ' The first row assigns tmpHospName instead of appending to it. This replaces any
                ' table left from an earlier report, and the header row with its four column
                ' captions is written together with the first data row.
                If i = 0 Then
                    tmpHospName = "<table width='80%' border='1' align='center' cellspacing='0'><tr bgcolor='#CCCCCC'><td align='center'>" & "หน่วยบริการ" & "</td>" & "<td align='center'>" & "ข้อมูล SERVICE" & "</td>" & "<td align='center'>" & "ข้อมูล SURVEILLANCE" & "</td>" & "<td align='center'>" & "ข้อมูลส่ง Online" & "</td>" & "</tr>" & "<td align='left'>" & strSum & " </td>" & "<td align='right'>" & VALUE1 & "</td>" & "<td align='right'>" & VALUE2 & "</td>" & "<td align='right'>" & VALUE5 & "</td>" & "</tr>"
                Else
                    ' Later rows are appended in query order. The first column is left-aligned and
                    ' the three counts are right-aligned.
                    tmpHospName = tmpHospName & "<tr" & tmpColor & ">" & "<td align='left'>" & strSum & " </td>" & "<td align='right'>" & VALUE1 & "</td>" & "<td align='right'>" & VALUE2 & "</td>" & "<td align='right'>" & VALUE5 & "</td>" & "</tr>"
                End If
            Next
        End If
        ' The row count is checked again so that a result with no rows produces the empty-report
        ' output. When rows exist, the DataSet and three series captions go to XML_WRITE_MULTI3.
        If dtSum.Tables(0).Rows.Count > 0 Then
            XML_WRITE_MULTI3(dtSum, "แฟ้ม SERVICE", "แฟ้ม SURVEILLANCE", "การส่ง Online") '<----- เขียน XML และ แสดงรายงาน
        Else
            ' When no rows come back, tmpHospName is not changed here and keeps whatever the last
            ' report left in it.
            XML_WRITE_NULL() '<----- เขียน XML และ แสดงรายงาน

        End If
    End Sub

End Class
