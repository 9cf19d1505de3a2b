' Fills report lists from a month's query results: DisplayData3 loads one row per insurance type
' into ListView3, shows the sixteen numeric columns F1 to F16 with thousands separators, and
' appends a totals row. While it does so, it resets and adds up the form-level sumF3_ fields and
' copies values from the first six rows into the numbered F fields that other parts of the form
' read. ShowPart4 queries section 4 for the month held in tmpMonth and passes any rows to
' DisplayData4, or empties ListView4 when there are none. The sums must be reset at the start of
' each display pass, and the numbered fields depend on the order of the rows.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form

    ' F1

    'F3

    'SUM F3

    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim y() As String = Nothing

        Try
            ' Clearing the list and zeroing all sixteen sums first lets the method run again for a
            ' new month; without the reset, the totals from the previous call would carry over
            ' into the new ones.
            ListView3.Items.Clear()
            sumF3_1 = 0 : sumF3_2 = 0 : sumF3_3 = 0 : sumF3_4 = 0 : sumF3_5 = 0 : sumF3_6 = 0 : sumF3_7 = 0 : sumF3_8 = 0 : sumF3_9 = 0 : sumF3_10 = 0 : sumF3_11 = 0 : sumF3_12 = 0 : sumF3_13 = 0 : sumF3_14 = 0 : sumF3_15 = 0 : sumF3_16 = 0
            Dim i As Integer
            Dim rowData As DataRow
            Dim Litm As ListViewItem

            ' Rows are handled in table order. With an empty table the loop is skipped, and only
            ' the totals row is added, showing zero in every column.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                rowData = ds.Tables(0).Rows(i)
                ' The first two columns are the type code and its description, taken as they are.
                ' The sixteen numeric columns follow in the fixed order F1 to F16, so the ListView
                ' column headers must match that order.
                Litm = ListView3.Items.Add(rowData("INSTYPE_TYPE"))
                Litm.SubItems.Add(rowData("INSTYPE_DESC"))

                ' A database null is shown as "0". Any other value goes through CInt, which rounds
                ' fractions to the nearest even integer (2.5 becomes 2) and throws for values
                ' outside the Int32 range. The format "#,##0" turns 1234567 into "1,234,567".
                If Not IsDBNull(rowData.Item("F1")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F1")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F2")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F2")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F3")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F3")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F4")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F4")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F5")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F5")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F6")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F6")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F7")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F7")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F8")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F8")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F9")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F9")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F10")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F10")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F11")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F11")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F12")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F12")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F13")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F13")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F14")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F14")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If


                If Not IsDBNull(rowData.Item("F15")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F15")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                If Not IsDBNull(rowData.Item("F16")) Then
                    Litm.SubItems.Add(CInt(rowData.Item("F16")).ToString("#,##0"))
                Else
                    Litm.SubItems.Add("0")
                End If

                ' Because the list was cleared first, Index equals i. Rows 0, 2, 4 and so on get a
                ' MintCream background, which stripes the list. The totals row is added later and
                ' is never shaded.
                If Litm.Index Mod 2 = 0 Then
                    Litm.BackColor = System.Drawing.Color.MintCream
                End If

                'Sum
                If Not IsDBNull(rowData.Item("F1")) Then
                    sumF3_1 = CInt(rowData.Item("F1")) + sumF3_1
                End If
                If Not IsDBNull(rowData.Item("F2")) Then
                    sumF3_2 = CInt(rowData.Item("F2")) + sumF3_2
                End If
                If Not IsDBNull(rowData.Item("F3")) Then
                    sumF3_3 = CInt(rowData.Item("F3")) + sumF3_3
                End If
                If Not IsDBNull(rowData.Item("F4")) Then
                    sumF3_4 = CInt(rowData.Item("F4")) + sumF3_4
                End If
                If Not IsDBNull(rowData.Item("F5")) Then
                    sumF3_5 = CInt(rowData.Item("F5")) + sumF3_5
                End If
                If Not IsDBNull(rowData.Item("F6")) Then
                    sumF3_6 = CInt(rowData.Item("F6")) + sumF3_6
                End If
                If Not IsDBNull(rowData.Item("F7")) Then
                    sumF3_7 = CInt(rowData.Item("F7")) + sumF3_7
                End If
                If Not IsDBNull(rowData.Item("F8")) Then
                    sumF3_8 = CInt(rowData.Item("F8")) + sumF3_8
                End If
                If Not IsDBNull(rowData.Item("F9")) Then
                    sumF3_9 = CInt(rowData.Item("F9")) + sumF3_9
                End If
                If Not IsDBNull(rowData.Item("F10")) Then
                    sumF3_10 = CInt(rowData.Item("F10")) + sumF3_10
                End If
                If Not IsDBNull(rowData.Item("F11")) Then
                    sumF3_11 = CInt(rowData.Item("F11")) + sumF3_11
                End If
                If Not IsDBNull(rowData.Item("F12")) Then
                    sumF3_12 = CInt(rowData.Item("F12")) + sumF3_12
                End If
                If Not IsDBNull(rowData.Item("F13")) Then
                    sumF3_13 = CInt(rowData.Item("F13")) + sumF3_13
                End If
                If Not IsDBNull(rowData.Item("F14")) Then
                    sumF3_14 = CInt(rowData.Item("F14")) + sumF3_14
                End If
                If Not IsDBNull(rowData.Item("F15")) Then
                    sumF3_15 = CInt(rowData.Item("F15")) + sumF3_15
                End If
                If Not IsDBNull(rowData.Item("F16")) Then
                    sumF3_16 = CInt(rowData.Item("F16")) + sumF3_16
                End If

                ' The first five rows copy their raw F1 to F16 values into fixed fields, without
                ' the null check used above. For each column, the field number rises by one per
                ' row and by six per column. F1 fills F129 to F133 for rows 0 to 4, with F134 as
                ' its total slot. F2 fills F135 to F139, with F140 as its total slot, and so on up
                ' to F219 to F223 and F224 for F16.
                If i = 0 Then
                    F129 = rowData.Item("F1")
                    F135 = rowData.Item("F2")
                    F141 = rowData.Item("F3")
                    F147 = rowData.Item("F4")
                    F153 = rowData.Item("F5")
                    F159 = rowData.Item("F6")
                    F165 = rowData.Item("F7")
                    F171 = rowData.Item("F8")
                    F177 = rowData.Item("F9")
                    F183 = rowData.Item("F10")
                    F189 = rowData.Item("F11")
                    F195 = rowData.Item("F12")
                    F201 = rowData.Item("F13")
                    F207 = rowData.Item("F14")
                    F213 = rowData.Item("F15")
                    F219 = rowData.Item("F16")
                ElseIf i = 1 Then
                    F130 = rowData.Item("F1")
                    F136 = rowData.Item("F2")
                    F142 = rowData.Item("F3")
                    F148 = rowData.Item("F4")
                    F154 = rowData.Item("F5")
                    F160 = rowData.Item("F6")
                    F166 = rowData.Item("F7")
                    F172 = rowData.Item("F8")
                    F178 = rowData.Item("F9")
                    F184 = rowData.Item("F10")
                    F190 = rowData.Item("F11")
                    F196 = rowData.Item("F12")
                    F202 = rowData.Item("F13")
                    F208 = rowData.Item("F14")
                    F214 = rowData.Item("F15")
                    F220 = rowData.Item("F16")
                ElseIf i = 2 Then
                    F131 = rowData.Item("F1")
                    F137 = rowData.Item("F2")
                    F143 = rowData.Item("F3")
                    F149 = rowData.Item("F4")
                    F155 = rowData.Item("F5")
                    F161 = rowData.Item("F6")
                    F167 = rowData.Item("F7")
                    F173 = rowData.Item("F8")
                    F179 = rowData.Item("F9")
                    F185 = rowData.Item("F10")
                    F191 = rowData.Item("F11")
                    F197 = rowData.Item("F12")
                    F203 = rowData.Item("F13")
                    F209 = rowData.Item("F14")
                    F215 = rowData.Item("F15")
                    F221 = rowData.Item("F16")
                ElseIf i = 3 Then
                    F132 = rowData.Item("F1")
                    F138 = rowData.Item("F2")
                    F144 = rowData.Item("F3")
                    F150 = rowData.Item("F4")
                    F156 = rowData.Item("F5")
                    F162 = rowData.Item("F6")
                    F168 = rowData.Item("F7")
                    F174 = rowData.Item("F8")
                    F180 = rowData.Item("F9")
                    F186 = rowData.Item("F10")
                    F192 = rowData.Item("F11")
                    F198 = rowData.Item("F12")
                    F204 = rowData.Item("F13")
                    F210 = rowData.Item("F14")
                    F216 = rowData.Item("F15")
                    F222 = rowData.Item("F16")
                ElseIf i = 4 Then
                    F133 = rowData.Item("F1")
                    F139 = rowData.Item("F2")
                    F145 = rowData.Item("F3")
                    F151 = rowData.Item("F4")
                    F157 = rowData.Item("F5")
                    F163 = rowData.Item("F6")
                    F169 = rowData.Item("F7")
                    F175 = rowData.Item("F8")
                    F181 = rowData.Item("F9")
                    F187 = rowData.Item("F10")
                    F193 = rowData.Item("F11")
                    F199 = rowData.Item("F12")
                    F205 = rowData.Item("F13")
                    F211 = rowData.Item("F14")
                    F217 = rowData.Item("F15")
                    F223 = rowData.Item("F16")
                ElseIf i = 5 Then
                    ' The sixth row (i = 5) stores the running sums, which at this point cover
                    ' rows 0 through 5 only. Rows after the sixth do not change these fields. With
                    ' fewer than six rows, these total fields and any unfilled row fields keep the
                    ' values from an earlier call.
                    F134 = sumF3_1
                    F140 = sumF3_2
                    F146 = sumF3_3
                    F152 = sumF3_4
                    F158 = sumF3_5
                    F164 = sumF3_6
                    F170 = sumF3_7
                    F176 = sumF3_8
                    F182 = sumF3_9
                    F188 = sumF3_10
                    F194 = sumF3_11
                    F200 = sumF3_12
                    F206 = sumF3_13
                    F212 = sumF3_14
                    F218 = sumF3_15
                    F224 = sumF3_16
                End If
            Next

            ' The totals row has an empty first column and a label in the description column. Its
            ' sixteen columns use the same "#,##0" format, so a column with no values shows "0".
            Litm = ListView3.Items.Add("")
            Litm.SubItems.Add("รวม")
            Litm.SubItems.Add(sumF3_1.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_2.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_3.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_4.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_5.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_6.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_7.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_8.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_9.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_10.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_11.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_12.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_13.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_14.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_15.ToString("#,##0"))
            Litm.SubItems.Add(sumF3_16.ToString("#,##0"))
        Catch ex As Exception
            ' Any failure, such as a CInt overflow or a missing column, shows its message under
            ' the title Error002. The rows added before the failure stay in the list, and no
            ' totals row is added.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ShowPart4()
        Dim ds As New DataSet

        ' The month is put into the SQL text as a quoted literal after each backslash is doubled
        ' and each single quote is doubled. For example, O'B becomes O''B and a\b becomes a\\b.
        ' Sorting by INSTYPE_TYPE fixes the row order, which decides the position each type takes
        ' in the list.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "r_0110 A JOIN l_0110 B ON(A.INSTYPE_TYPE = B.INSTYPE_CODE) ", " WHERE MONTH_SERV = '" & Replace(Replace(tmpMonth, "\", "\\"), "'", "''") & "' AND A.SECTION = '4' ORDER BY  INSTYPE_TYPE")

        ' When section 4 has no rows for the month, the list is only cleared and DisplayData4 is
        ' not called, so no totals row appears. The code reads Tables(0) directly and expects the
        ' query to return at least one table.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData4(ds)
        Else
            ListView4.Items.Clear()
        End If
    End Sub

End Class
