' Fills ListView4 with one line per row of the first table in a DataSet, followed by a totals
' line. DisplayData4 formats each row's F columns, adds them to the sumF4_ accumulators, and
' copies selected values into form-level F2xx fields. For each of the first five rows, F1, F2, F10
' and F12 go into F225 through F248. After the loop, the totals go into F230 and F236 and into
' F242 through F253. Other code on the form must call DisplayData4 before it reads those fields.
Option Strict Off
Option Explicit On

Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds 18 cells per line: type, description, F1 through F10, an F11 cell, F12, and four
    ''' cells for F13 to F16. The totals line also has 18 cells, so the ListView columns line up.
    ''' </summary>
    Private Sub DisplayData4(ByVal ds As DataSet)
        Try
            ' Clearing the list and zeroing the sums first means a repeated call replaces the
            ' previous result instead of adding to it.
            ListView4.Items.Clear()
            sumF4_1 = 0 : sumF4_2 = 0 : sumF4_3 = 0 : sumF4_4 = 0 : sumF4_5 = 0 : sumF4_6 = 0 : sumF4_7 = 0 : sumF4_8 = 0 : sumF4_9 = 0 : sumF4_10 = 0 : sumF4_11 = 0 : sumF4_12 = 0 : sumF4_13 = 0 : sumF4_14 = 0 : sumF4_15 = 0 : sumF4_16 = 0
            ' An empty table adds no data lines, but the totals line is still added with every sum
            ' at 0.
            For n As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(n)
                ' The first cell holds INSTYPE_TYPE and the next holds INSTYPE_DESC; with Option
                ' Strict Off, these values are converted to text late-bound.
                Dim item As ListViewItem = ListView4.Items.Add(dr("INSTYPE_TYPE"))
                item.SubItems.Add(dr("INSTYPE_DESC"))
                ' A DBNull value shows as "0", while a real value is converted to Integer and
                ' grouped in thousands, so 1200 displays as "1,200". A value that does not fit an
                ' Integer throws and jumps to the Catch block. The lines already added stay in the
                ' list, but no totals line is added.
                If Not IsDBNull(dr("F1")) Then
                    Dim c1 As Integer = (dr("F1"))
                    item.SubItems.Add(c1.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F2")) Then
                    Dim c2 As Integer = (dr("F2"))
                    item.SubItems.Add(c2.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F3")) Then
                    Dim c3 As Integer = (dr("F3"))
                    item.SubItems.Add(c3.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F4")) Then
                    Dim c4 As Integer = (dr("F4"))
                    item.SubItems.Add(c4.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F5")) Then
                    Dim c5 As Integer = (dr("F5"))
                    item.SubItems.Add(c5.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F6")) Then
                    Dim c6 As Integer = (dr("F6"))
                    item.SubItems.Add(c6.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F7")) Then
                    Dim c7 As Integer = (dr("F7"))
                    item.SubItems.Add(c7.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F8")) Then
                    Dim c8 As Integer = (dr("F8"))
                    item.SubItems.Add(c8.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F9")) Then
                    Dim c9 As Integer = (dr("F9"))
                    item.SubItems.Add(c9.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                If Not IsDBNull(dr("F10")) Then
                    Dim c10 As Integer = (dr("F10"))
                    item.SubItems.Add(c10.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If
                ' The cell for F11 is blank whether or not F11 has a value and whatever the row
                ' index. F11 is still counted in sumF4_11 further down.
                If n <> 4 Then
                    If Not IsDBNull(dr("F11")) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add("")
                    End If

                Else
                    item.SubItems.Add("")
                End If

                ' F12 is shown with the same null-to-"0" rule as F1 through F10, and it fills the
                ' cell after the blank F11 cell.
                If Not IsDBNull(dr("F12")) Then
                    Dim c11 As Integer = (dr("F12"))
                    item.SubItems.Add(c11.ToString("#,##0"))
                Else
                    item.SubItems.Add("0")
                End If

                ' The four cells for F13 to F16 are always blank. Both branches add exactly four
                ' cells, so every line keeps 18 cells.
                If n <> 4 Then
                    If Not IsDBNull(dr("F13")) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("F14")) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("F15")) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add("")
                    End If

                    If Not IsDBNull(dr("F16")) Then
                        item.SubItems.Add("")
                    Else
                        item.SubItems.Add("")
                    End If
                Else
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                    item.SubItems.Add("")
                End If

                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If

                ' The sums are built separately from the display cells and skip DBNull. Each value
                ' is converted with CInt, so a null counts as 0 in the totals as well.
                If Not IsDBNull(dr("F1")) Then
                    sumF4_1 += CInt(dr("F1"))
                End If

                If Not IsDBNull(dr("F2")) Then
                    sumF4_2 += CInt(dr("F2"))
                End If

                If Not IsDBNull(dr("F3")) Then
                    sumF4_3 += CInt(dr("F3"))
                End If

                If Not IsDBNull(dr("F4")) Then
                    sumF4_4 += CInt(dr("F4"))
                End If

                If Not IsDBNull(dr("F5")) Then
                    sumF4_5 += CInt(dr("F5"))
                End If

                If Not IsDBNull(dr("F6")) Then
                    sumF4_6 += CInt(dr("F6"))
                End If

                If Not IsDBNull(dr("F7")) Then
                    sumF4_7 += CInt(dr("F7"))
                End If

                If Not IsDBNull(dr("F8")) Then
                    sumF4_8 += CInt(dr("F8"))
                End If

                If Not IsDBNull(dr("F9")) Then
                    sumF4_9 += CInt(dr("F9"))
                End If

                If Not IsDBNull(dr("F10")) Then
                    sumF4_10 += CInt(dr("F10"))
                End If

                ' F11 and F13 to F16 add to their sums even though their cells show nothing. Their
                ' totals appear only in the totals line and in the F243 and F250 to F253 fields.
                If Not IsDBNull(dr("F11")) Then
                    sumF4_11 += CInt(dr("F11"))
                End If

                If Not IsDBNull(dr("F12")) Then
                    sumF4_12 += CInt(dr("F12"))
                End If

                If Not IsDBNull(dr("F13")) Then
                    sumF4_13 += CInt(dr("F13"))
                End If

                If Not IsDBNull(dr("F14")) Then
                    sumF4_14 += CInt(dr("F14"))
                End If

                If Not IsDBNull(dr("F15")) Then
                    sumF4_15 += CInt(dr("F15"))
                End If

                If Not IsDBNull(dr("F16")) Then
                    sumF4_16 += CInt(dr("F16"))
                End If

                ' Only rows 0 to 4 are copied into per-row fields. Any row from index 5 on appears
                ' in the list and the sums but not in these fields. The raw cell value is
                ' assigned, so a DBNull is not replaced by 0 here.
                If n = 0 Then
                    F225 = dr("F1")
                    F231 = dr("F2")
                    F237 = dr("F10")
                    F244 = dr("F12")
                ElseIf n = 1 Then
                    F226 = dr("F1")
                    F232 = dr("F2")
                    F238 = dr("F10")
                    F245 = dr("F12")
                ElseIf n = 2 Then
                    F227 = dr("F1")
                    F233 = dr("F2")
                    F239 = dr("F10")
                    F246 = dr("F12")
                ElseIf n = 3 Then
                    F228 = dr("F1")
                    F234 = dr("F2")
                    F240 = dr("F10")
                    F247 = dr("F12")
                ElseIf n = 4 Then
                    F229 = dr("F1")
                    F235 = dr("F2")
                    F241 = dr("F10")
                    F248 = dr("F12")
                End If
            Next

            ' These assignments make the totals shown in the list available to other code through
            ' form fields. sumF4_3 to sumF4_9 are not copied anywhere.
            F230 = sumF4_1
            F236 = sumF4_2
            F242 = sumF4_10
            F249 = sumF4_12
            F243 = sumF4_11
            F250 = sumF4_13
            F251 = sumF4_14
            F252 = sumF4_15
            F253 = sumF4_16
            'รวม
            Dim item2 As ListViewItem = ListView4.Items.Add("")
            ' The totals line has a blank first cell and a label in the description column,
            ' followed by the sixteen sums in F order.
            item2.SubItems.Add("รวม")
            item2.SubItems.Add(sumF4_1.ToString("#,##0"))
            item2.SubItems.Add(sumF4_2.ToString("#,##0"))
            ' The totals for F3 through F9 use the "0" format, which has no thousands separator. A
            ' sum of 1500 therefore shows as "1500", while the same sum for F1 shows as "1,500".
            item2.SubItems.Add(sumF4_3.ToString("0"))
            item2.SubItems.Add(sumF4_4.ToString("0"))
            item2.SubItems.Add(sumF4_5.ToString("0"))
            item2.SubItems.Add(sumF4_6.ToString("0"))
            item2.SubItems.Add(sumF4_7.ToString("0"))
            item2.SubItems.Add(sumF4_8.ToString("0"))
            item2.SubItems.Add(sumF4_9.ToString("0"))
            ' The totals line shows real values for F11 and F13 to F16, even though those cells
            ' are blank on the data lines.
            item2.SubItems.Add(sumF4_10.ToString("#,##0"))
            item2.SubItems.Add(sumF4_11.ToString("#,##0"))
            item2.SubItems.Add(sumF4_12.ToString("#,##0"))
            item2.SubItems.Add(sumF4_13.ToString("#,##0"))
            item2.SubItems.Add(sumF4_14.ToString("#,##0"))
            item2.SubItems.Add(sumF4_15.ToString("#,##0"))
            item2.SubItems.Add(sumF4_16.ToString("#,##0"))
        Catch ex As Exception
            ' Any failure while loading, converting or formatting is shown in a message box
            ' captioned Error002 and is not passed on to the caller. The list keeps whatever lines
            ' were added before the failure.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
