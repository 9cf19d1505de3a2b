' Fills the form's list view with per-village counts of people in an age band, split by NLEVEL_2
' class. It builds one MySQL aggregate query from the date in DateTimePicker2 and the bounds
' tmpAge1 and tmpAge2, runs it through ClsBusiness.Lc_Business.SELECT_TABLE, and passes the
' resulting DataSet to DisplayData. The print buttons cmdPrintReport1 and cmdPrintReport3 are
' enabled only when the query returns rows. The picker and both bounds are read straight into the
' SQL text, so they must be set before ShowData_2 runs.
Imports System.Text.RegularExpressions
Imports Microsoft.Reporting.WinForms

Partial Public Class frmRptNLEVEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call rebuilds the columns, runs the query again and refreshes the list, so it can be
    ''' called repeatedly after the user changes the date or the age bounds.
    ''' </summary>
    Private Sub ShowData_2()
        ' Removing the old columns first keeps a repeat call from appending a second set of
        ' headers.
        ListView1.Columns.Clear()
        With ListView1
            ' TAMBON and VILLAGE are added with zero width, so they occupy the first two column
            ' positions without being visible.
            .Columns.Add("TAMBON", 0, HorizontalAlignment.Center)
            .Columns.Add("VILLAGE", 0, HorizontalAlignment.Center)
            .Columns.Add("หมู่ที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เป้าหมาย", 80, HorizontalAlignment.Right)
            .Columns.Add("ดำเนินการ", 100, HorizontalAlignment.Right)
            .Columns.Add("ครอบคลุมร้อยละ", 100, HorizontalAlignment.Right)
            .Columns.Add("% เตี้ย", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างเตี้ย", 100, HorizontalAlignment.Right)
            .Columns.Add("% สูงตามเกณฑ์", 100, HorizontalAlignment.Right)
            .Columns.Add("% ค่อนข้างสูง", 100, HorizontalAlignment.Right)
            .Columns.Add("% สูงว่าเกณฑ์", 100, HorizontalAlignment.Right)
        End With
        ' Details view is needed for the column headers and grid lines to appear.
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The wait cursor covers the query, which can be slow because of its many repeated date
        ' expressions.
        Cursor.Current = Cursors.WaitCursor
        ' The reference date takes the picker's yyyyMMdd text, subtracts 543 from its first four
        ' digits and appends the month and day. For example, 25670930 becomes 2567 − 543 = 2024,
        ' giving the bare number 20240930, which DATE_FORMAT reads as a date.
        Dim C1_Data As DataSet
        ' A person is counted only if their m_person status is not '8' and their m_nutrition
        ' status is neither '8' nor '0'. IFNULL lets people with no nutrition row pass that second
        ' test. Their home must also have a non-empty village, with DISCHARGE '9' and TYPEAREA '1'
        ' or '3'. Rows group per hospital, tambon and village, and the village name is sorted
        ' numerically through +0.
        With ClsBusiness.Lc_Business

            ' Age is the year difference minus one if the reference month-day sorts before the
            ' birth month-day. For example, a person born 2020-10-15 on 20240930 is 4 − 1 = 3.
            ' TAGET1 counts distinct PIDs aged tmpAge1 to tmpAge2 inclusive, NUTRI1 adds REMARK =
            ' '1', and NLEVEL1 to NLEVEL5 further require NLEVEL_2 '1' to '5'.
            C1_Data = .SELECT_TABLE("A.HOSPCODE,C.VILLAGE,C.VILLANAME,CONCAT(C.CHANGWAT,C.AMPUR,C.TAMBON) AS TAMBON,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) THEN A.PID END)) AS TAGET1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND REMARK = '1' THEN A.PID END))  AS NUTRI1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_2 = '1' AND REMARK = '1' THEN A.PID END))  AS NLEVEL1,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_2 = '2' AND REMARK = '1' THEN A.PID END))  AS NLEVEL2,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_2 = '3' AND REMARK = '1' THEN A.PID END))  AS NLEVEL3,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_2 = '4' AND REMARK = '1' THEN A.PID END))  AS NLEVEL4,COUNT(DISTINCT(CASE WHEN  ((DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= " & tmpAge1 & "  AND (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & CDbl(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & "" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) <= " & tmpAge2 & " ) AND NLEVEL_2 = '5' AND REMARK = '1' THEN A.PID END))  AS NLEVEL5", _
            "m_person A LEFT JOIN m_nutrition B ON(A.PID = B.PID) JOIN m_home C ON(A.HID = C.HID) ", _
            "WHERE (A.STATUS_AF <> '8' AND (IFNULL(B.STATUS_AF,'') <> '8' AND IFNULL(B.STATUS_AF,'') <> '0')) AND IFNULL(C.VILLAGE,'') <> '' AND DISCHARGE = '9' AND TYPEAREA IN('1','3')  GROUP BY A.HOSPCODE,C.TAMBON,C.VILLAGE,C.VILLANAME ORDER BY C.TAMBON,C.VILLAGE,C.VILLANAME+0 ")
        End With
        ' An empty result leaves nothing to display or print, so both report buttons follow the
        ' row count.
        If C1_Data.Tables(0).Rows.Count > 0 Then
            DisplayData(C1_Data)
            cmdPrintReport1.Enabled = True
            cmdPrintReport3.Enabled = True
        Else
            ' Clearing the items stops rows from a previous query from staying on screen next to
            ' the new headers.
            ListView1.Items.Clear()
            cmdPrintReport1.Enabled = False
            cmdPrintReport3.Enabled = False
        End If
        ' The normal cursor is restored only here, once both branches have finished.
        Cursor.Current = Cursors.Default
    End Sub
End Class
