' Builds a per-village nutrition report for one age band and shows it in the form's list view.
' ShowData_3 first rebuilds the list view's columns, then sends one grouped MySQL query through
' ClsBusiness.Lc_Business.SELECT_TABLE, passing the select list, the joined tables and the
' WHERE/GROUP BY/ORDER BY tail as three separate strings. The age band comes from the form fields
' tmpAge1 and tmpAge2 and the reference date from DateTimePicker2, so all three must hold the
' intended values before the call. When rows come back they go to DisplayData and both print
' buttons are enabled; otherwise the list is emptied and the buttons are disabled.
Imports MySql.Data.MySqlClient
Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

#Region "CONDITION 3 LEVEL"
    ''' <summary>
    ''' Rebuilds the report columns, runs the aggregate query for persons aged tmpAge1 to tmpAge2
    ''' (both inclusive) at the date in DateTimePicker2, and sets the print buttons from whether any
    ''' village row was returned.
    ''' </summary>
    Private Sub ShowData_3()
        ' Existing columns are cleared first so that calling this again replaces the headers
        ' instead of appending a second set after the first.
        Me.ListView1.Columns.Clear()
        With Me.ListView1
            ' A width of 0 hides the TAMBON and VILLAGE columns while keeping them in the column
            ' collection, so the visible headers begin at the third column.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            ' The count and ratio columns are right-aligned; only the village label column and the
            ' two hidden columns are centred.
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            ' Eight percentage headers follow, the same number as the NLEVEL1 to NLEVEL8 counts in
            ' the query; the query itself returns only counts, not percentages.
            .Columns.Add("% ผอม", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างผอม", 100, HorizontalAlignment.Right)
            .Columns.Add("% สมส่วน", 100, HorizontalAlignment.Right)
            .Columns.Add("% ท้วม", 100, HorizontalAlignment.Right)
            .Columns.Add("% เริ่มอ้วน", 100, HorizontalAlignment.Right)
            .Columns.Add("% อ้วน", 100, HorizontalAlignment.Right)
            .Columns.Add("% อ้วนอันตราย", 100, HorizontalAlignment.Right)
            .Columns.Add("% สูงและสมส่วน", 100, HorizontalAlignment.Right)
        End With

        ' Column headers and grid lines are displayed only in Details view, so the view is set
        ' after the columns are defined.
        Me.ListView1.View = View.Details
        Me.ListView1.GridLines = True

        Dim objPacthone As DataSet
        ' The wait cursor stays shown while the query below runs on the UI thread, and it is put
        ' back after the result is handled.
        Cursor.Current = Cursors.WaitCursor
        With ClsBusiness.Lc_Business
            ' The picker date is rebuilt as yyyyMMdd with 543 subtracted from the year: for
            ' 25670930 the string "2567" minus 543 gives 2024, and joining "0930" yields the
            ' literal 20240930 inside DATE_FORMAT. Age is the year difference minus 1 when the
            ' reference month-day sorts before the birth month-day, e.g. birth 2020-10-15 gives
            ' 2024-2020=4, then '00-09-30'<'00-10-15' is 1, so age 3. COUNT(DISTINCT A.PID) counts
            ' each person once even when the LEFT JOIN yields several nutrition rows. TAGET1
            ' counts everyone in the band, NUTRI1 adds REMARK='1', NLEVEL1 to NLEVEL7 add NLEVEL_3
            ' '1' to '7', and NLEVEL8 needs both NLEVEL_3='3' and NLEVEL_2='3'. Persons without
            ' any nutrition row still reach TAGET1 because IFNULL turns their null STATUS_AF into
            ' '', which passes both tests, while the inner join on m_home drops persons without a
            ' matching home. Rows are grouped per hospital, tambon and village, and VILLANAME+0
            ' sorts it numerically within equal tambon and village values.
            objPacthone = .SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) " & _
            "THEN A.PID END)) AS TAGET1," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NUTRI1," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '1' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL1," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '2' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL2," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '3' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL3," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '4' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL4," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '5' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL5," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '6' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL6," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '7' AND REMARK = '1' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL7," & _
            "COUNT(DISTINCT(CASE WHEN  " & _
            "((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & " " & _
            " AND (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_3 = '3' AND REMARK = '1' AND NLEVEL_2 = '3' " & _
            "THEN A.PID END)) " & _
            " AS NLEVEL8" _
            , "m_person A " & _
            "LEFT JOIN m_nutrition B ON(A.PID = B.PID) " & _
            "JOIN m_home C ON(A.HID = C.HID) ", _
            "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3') " & _
            " GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME" & _
            " ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
            ' Only the first table of the returned DataSet is checked; a zero row count means no
            ' village matched the filters for this age band and date.
            If objPacthone.Tables(0).Rows.Count > 0 Then
                ' DisplayData receives the whole DataSet, and the print buttons are enabled only
                ' after it has been called.
                DisplayData(objPacthone)
                cmdPrintReport1.Enabled = True
                cmdPrintReport3.Enabled = True
            Else
                ' Columns were already rebuilt above, so clearing the items here leaves an empty
                ' report with just its headers shown, rather than rows from an earlier run.
                Me.ListView1.Items.Clear()
                cmdPrintReport1.Enabled = False
                cmdPrintReport3.Enabled = False
            End If
        End With
        ' Restores the normal cursor on both branches once the result has been shown or the list
        ' has been cleared.
        Cursor.Current = Cursors.Default
    End Sub
#End Region

End Class
