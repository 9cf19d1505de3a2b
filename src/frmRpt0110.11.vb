' Loads monthly report figures into list views. DisplayData fills ListView1 from a dataset's first
' table, one line per row with ten numeric columns. It shades alternate lines, keeps class-level
' running totals and appends them as a final line. It also copies values from the first six rows,
' by position, into class-level fields F1 to F59 that other code can read. ShowPart2 queries
' section 2 of the month in tmpMonth and either hands the rows to DisplayData2 or empties
' ListView2.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds twelve cells per row in a fixed order: type, description, F1, F2, F3, F4, then F9 to
    ''' F14. ListView1's columns must follow that same order or values land under the wrong
    ''' headings.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row As DataRow
        Dim lvitem As ListViewItem
        Try
            ' Clearing first means a repeated call replaces the previous report instead of
            ' appending to it.
            ListView1.Items.Clear()
            ' The totals are class fields, so they are zeroed here to count only this dataset's
            ' rows.
            sumF1 = 0 : sumF2 = 0 : sumF3 = 0 : sumF4 = 0 : sumF9 = 0 : sumF10 = 0 : sumF11 = 0 : sumF12 = 0 : sumF13 = 0 : sumF14 = 0

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row = ds.Tables(0).Rows(i)

                lvitem = ListView1.Items.Add(row.Item("INSTYPE_TYPE"))

                lvitem.SubItems.Add(row.Item("INSTYPE_DESC"))

                ' A null cell still gets an empty subitem so the later columns keep their
                ' positions. Non-null values go through CInt and the "#,##0" format, so 1234567
                ' shows as "1,234,567" and 0 shows as "0".
                If Not IsDBNull(row("F1")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F1")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F2")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F2")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If

                If Not IsDBNull(row("F3")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F3")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F4")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F4")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If

                If Not IsDBNull(row("F9")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F9")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F10")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F10")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F11")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F11")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F12")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F12")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F13")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F13")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If
                If Not IsDBNull(row("F14")) Then
                    lvitem.SubItems.Add(CInt(row.Item("F14")).ToString("#,##0"))
                Else
                    lvitem.SubItems.Add("")
                End If

                If lvitem.Index Mod 2 = 0 Then lvitem.BackColor = Color.MintCream

                ' Null cells are skipped, so a total counts only present values. A row with F1
                ' null adds nothing to sumF1. A sum or cast that overflows Integer throws and ends
                ' up in the Catch below.
                If Not IsDBNull(row("F1")) Then sumF1 = CInt(row.Item("F1")) + sumF1
                If Not IsDBNull(row("F2")) Then sumF2 = CInt(row.Item("F2")) + sumF2
                If Not IsDBNull(row("F3")) Then sumF3 = CInt(row.Item("F3")) + sumF3
                If Not IsDBNull(row("F4")) Then sumF4 = CInt(row.Item("F4")) + sumF4
                If Not IsDBNull(row("F9")) Then sumF9 = CInt(row.Item("F9")) + sumF9
                If Not IsDBNull(row("F10")) Then sumF10 = CInt(row.Item("F10")) + sumF10
                If Not IsDBNull(row("F11")) Then sumF11 = CInt(row.Item("F11")) + sumF11
                If Not IsDBNull(row("F12")) Then sumF12 = CInt(row.Item("F12")) + sumF12
                If Not IsDBNull(row("F13")) Then sumF13 = CInt(row.Item("F13")) + sumF13
                If Not IsDBNull(row("F14")) Then sumF14 = CInt(row.Item("F14")) + sumF14

                ' Only rows 0 to 5 are copied into fields; later rows are shown and summed but not
                ' stored. A field is set only when its value is greater than zero. A zero leaves
                ' the field at whatever it held before, since nothing here resets these fields.
                If i = 0 Then
                    If CInt(row.Item("F1")) > 0 Then F1 = CStr(row.Item("F1"))

                    If CInt(row.Item("F3")) > 0 Then F2 = CStr(row.Item("F3"))
                    If CInt(row.Item("F9")) > 0 Then F21 = CStr(row.Item("F9"))
                    If CInt(row.Item("F10")) > 0 Then F22 = CStr(row.Item("F10"))
                    If CInt(row.Item("F11")) > 0 Then F23 = CStr(row.Item("F11"))
                    If CInt(row.Item("F12")) > 0 Then F42 = CStr(row.Item("F12"))
                    If CInt(row.Item("F13")) > 0 Then F43 = CStr(row.Item("F13"))
                    If CInt(row.Item("F14")) > 0 Then F44 = CStr(row.Item("F14"))

                ElseIf i = 1 Then
                    If CInt(row.Item("F2")) > 0 Then F3 = CStr(row.Item("F2"))
                    If CInt(row.Item("F4")) > 0 Then F4 = CStr(row.Item("F4"))

                    If CInt(row.Item("F9")) > 0 Then F24 = CStr(row.Item("F9"))
                    If CInt(row.Item("F10")) > 0 Then F25 = CStr(row.Item("F10"))
                    If CInt(row.Item("F11")) > 0 Then F26 = CStr(row.Item("F11"))
                    If CInt(row.Item("F12")) > 0 Then F45 = CStr(row.Item("F12"))
                    If CInt(row.Item("F13")) > 0 Then F46 = CStr(row.Item("F13"))
                    If CInt(row.Item("F14")) > 0 Then F47 = CStr(row.Item("F14"))

                ElseIf i = 2 Then
                    If CInt(row.Item("F1")) > 0 Then F5 = CStr(row.Item("F1"))
                    If CInt(row.Item("F2")) > 0 Then F6 = CStr(row.Item("F2"))
                    If CInt(row.Item("F3")) > 0 Then F7 = CStr(row.Item("F3"))
                    If CInt(row.Item("F4")) > 0 Then F7 = CStr(row.Item("F4"))

                    If CInt(row.Item("F9")) > 0 Then F27 = CStr(row.Item("F9"))
                    If CInt(row.Item("F10")) > 0 Then F28 = CStr(row.Item("F10"))
                    If CInt(row.Item("F11")) > 0 Then F29 = CStr(row.Item("F11"))
                    If CInt(row.Item("F12")) > 0 Then F48 = CStr(row.Item("F12"))
                    If CInt(row.Item("F13")) > 0 Then F49 = CStr(row.Item("F13"))
                    If CInt(row.Item("F14")) > 0 Then F50 = CStr(row.Item("F14"))

                ElseIf i = 3 Then
                    If CInt(row.Item("F1")) > 0 Then F9 = CStr(row.Item("F1"))
                    If CInt(row.Item("F2")) > 0 Then F10 = CStr(row.Item("F2"))
                    If CInt(row.Item("F3")) > 0 Then F11 = CStr(row.Item("F3"))
                    If CInt(row.Item("F4")) > 0 Then F12 = CStr(row.Item("F4"))

                    If CInt(row.Item("F9")) > 0 Then F30 = CStr(row.Item("F9"))
                    If CInt(row.Item("F10")) > 0 Then F31 = CStr(row.Item("F10"))
                    If CInt(row.Item("F11")) > 0 Then F32 = CStr(row.Item("F11"))
                    If CInt(row.Item("F12")) > 0 Then F51 = CStr(row.Item("F12"))
                    If CInt(row.Item("F13")) > 0 Then F52 = CStr(row.Item("F13"))
                    If CInt(row.Item("F14")) > 0 Then F53 = CStr(row.Item("F14"))

                ElseIf i = 4 Then
                    If CInt(row.Item("F1")) > 0 Then F13 = CStr(row.Item("F1"))
                    If CInt(row.Item("F3")) > 0 Then F14 = CStr(row.Item("F3"))

                    If CInt(row.Item("F9")) > 0 Then F33 = CStr(row.Item("F9"))
                    If CInt(row.Item("F10")) > 0 Then F34 = CStr(row.Item("F10"))
                    If CInt(row.Item("F11")) > 0 Then F35 = CStr(row.Item("F11"))
                    If CInt(row.Item("F12")) > 0 Then F54 = CStr(row.Item("F12"))
                    If CInt(row.Item("F13")) > 0 Then F55 = CStr(row.Item("F13"))
                    If CInt(row.Item("F14")) > 0 Then F56 = CStr(row.Item("F14"))

                ElseIf i = 5 Then
                    If CInt(row.Item("F1")) > 0 Then F15 = CStr(row.Item("F1"))
                    If CInt(row.Item("F3")) > 0 Then F16 = CStr(row.Item("F3"))

                    If CInt(row.Item("F9")) > 0 Then F36 = CStr(row.Item("F9"))
                    If CInt(row.Item("F10")) > 0 Then F37 = CStr(row.Item("F10"))
                    If CInt(row.Item("F11")) > 0 Then F38 = CStr(row.Item("F11"))
                    If CInt(row.Item("F12")) > 0 Then F57 = CStr(row.Item("F12"))
                    If CInt(row.Item("F13")) > 0 Then F58 = CStr(row.Item("F13"))
                    If CInt(row.Item("F14")) > 0 Then F59 = CStr(row.Item("F14"))
                End If

            Next

            ' The totals line has an empty first column and the label "รวม" in the description
            ' column. It uses the same number format as the data lines. It is added after the
            ' loop, so it gets no alternate shading.
            lvitem = ListView1.Items.Add("")
            lvitem.SubItems.Add("รวม")

            lvitem.SubItems.Add(sumF1.ToString("#,##0"))
            lvitem.SubItems.Add(sumF2.ToString("#,##0"))
            lvitem.SubItems.Add(sumF3.ToString("#,##0"))
            lvitem.SubItems.Add(sumF4.ToString("#,##0"))
            lvitem.SubItems.Add(sumF9.ToString("#,##0"))
            lvitem.SubItems.Add(sumF10.ToString("#,##0"))
            lvitem.SubItems.Add(sumF11.ToString("#,##0"))
            lvitem.SubItems.Add(sumF12.ToString("#,##0"))
            lvitem.SubItems.Add(sumF13.ToString("#,##0"))
            lvitem.SubItems.Add(sumF14.ToString("#,##0"))

        Catch ex As Exception
            ' Any failure shows its message with the caption "Error002". Lines added before the
            ' failure stay in ListView1, and the totals line is not added.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' tmpMonth must be set before calling, because it is the only filter on the month.
    ''' </summary>
    Private Sub ShowPart2()
        Dim ds As New DataSet

        ' Backslashes are doubled and then single quotes are doubled before the month is placed
        ' inside quotes. For example, O'X becomes O''X, so the value stays one string literal. The
        ' join keeps only r_0110 rows with a matching l_0110 code. The result is ordered by
        ' INSTYPE_TYPE.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_0110 A JOIN l_0110 B ON(A.INSTYPE_TYPE = B.INSTYPE_CODE) ", " WHERE MONTH_SERV = '" & Replace(Replace(tmpMonth, "\", "\\"), "'", "''") & "' AND A.SECTION = '2' ORDER BY  INSTYPE_TYPE")
        ' With no matching rows, ListView2 is cleared instead of calling DisplayData2, so lines
        ' from an earlier month do not stay on screen.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub
End Class
