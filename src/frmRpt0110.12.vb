' DisplayData2 fills ListView2 with one formatted row per data row, ends it with a totals row, and
' records the values of the first five rows in the form's F63 to F127 fields. Row values are added
' into the class-level sumF2_* fields, which the method resets at the start and reads again for
' the totals row. ShowPart3 queries r_0110 joined to l_0110 for the month in tmpMonth and section
' 3. It then passes a non-empty result to DisplayData3 or empties ListView3.
Partial Public Class frmRpt0110
    Inherits System.Windows.Forms.Form












    ''' <summary>
    ''' Reads only the first table of ds, in row order. The subitems are added in a fixed order that
    ''' must match the column order of ListView2, so every column needs a subitem even when its
    ''' value is null.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Try

            ListView2.Items.Clear()
            ' The totals are form fields rather than locals, so without this reset a second call
            ' would add onto the previous totals.
            sumF2_1 = 0 : sumF2_2 = 0 : sumF2_3 = 0 : sumF2_4 = 0 : sumF2_9 = 0 : sumF2_10 = 0 : sumF2_11 = 0 : sumF2_12 = 0 : sumF2_13 = 0 : sumF2_14 = 0 : sumF2_15 = 0 : sumF2_16 = 0

            Dim dr As DataRow
            Dim rowData() As String = Nothing
            Dim dtItem As ListViewItem

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)
                dtItem = ListView2.Items.Add(dr("INSTYPE_TYPE"))
                dtItem.SubItems.Add(dr("INSTYPE_DESC"))

                If Not IsDBNull(dr("F5")) Then
                    ' CInt rounds any fractional value and "#,##0" adds group separators, so 12345
                    ' shows as "12,345". A null becomes an empty cell so the later columns keep
                    ' their positions.
                    dtItem.SubItems.Add(CInt(dr("F5")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F7")) Then
                    dtItem.SubItems.Add(CInt(dr("F7")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F8")) Then
                    dtItem.SubItems.Add(CInt(dr("F8")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F9")) Then
                    dtItem.SubItems.Add(CInt(dr("F9")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F10")) Then
                    dtItem.SubItems.Add(CInt(dr("F10")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F11")) Then
                    dtItem.SubItems.Add(CInt(dr("F11")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F12")) Then
                    dtItem.SubItems.Add(CInt(dr("F12")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F15")) Then
                    ' F15, F16 and F17 are shown as stored, with no CInt or number format, unlike
                    ' the other count columns.
                    dtItem.SubItems.Add(dr("F15"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F16")) Then
                    dtItem.SubItems.Add(dr("F16"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F17")) Then
                    dtItem.SubItems.Add(dr("F17"))
                Else
                    dtItem.SubItems.Add("")
                End If

                If Not IsDBNull(dr("F18")) Then
                    dtItem.SubItems.Add(CInt(dr("F18")).ToString("#,##0"))
                Else
                    dtItem.SubItems.Add("")
                End If

                ' Index is the position in ListView2 after the clear, so data rows 0, 2 and 4 get
                ' the MintCream stripe and the others keep the default background.
                If dtItem.Index Mod 2 = 0 Then
                    dtItem.BackColor = Color.MintCream
                End If

                ' Null values are skipped, so they count as zero in the totals. F13 and F14 have
                ' no column of their own in a data row but are still totalled here. F16 has no
                ' total.
                If Not IsDBNull(dr("F5")) Then sumF2_1 = CInt(dr("F5")) + sumF2_1
                If Not IsDBNull(dr("F7")) Then sumF2_2 = CInt(dr("F7")) + sumF2_2
                If Not IsDBNull(dr("F8")) Then sumF2_3 = CInt(dr("F8")) + sumF2_3
                If Not IsDBNull(dr("F9")) Then sumF2_4 = CInt(dr("F9")) + sumF2_4
                If Not IsDBNull(dr("F10")) Then sumF2_9 = CInt(dr("F10")) + sumF2_9
                If Not IsDBNull(dr("F11")) Then sumF2_10 = CInt(dr("F11")) + sumF2_10
                If Not IsDBNull(dr("F12")) Then sumF2_11 = CInt(dr("F12")) + sumF2_11
                If Not IsDBNull(dr("F15")) Then sumF2_12 = CInt(dr("F15")) + sumF2_12
                If Not IsDBNull(dr("F13")) Then sumF2_13 = CInt(dr("F13")) + sumF2_13
                If Not IsDBNull(dr("F14")) Then sumF2_14 = CInt(dr("F14")) + sumF2_14
                If Not IsDBNull(dr("F17")) Then sumF2_15 = CInt(dr("F17")) + sumF2_15
                If Not IsDBNull(dr("F18")) Then sumF2_16 = CInt(dr("F18")) + sumF2_16

                ' Only rows 0 to 4 are copied to fields, with one field set per row: row 0 feeds
                ' F63, F69, F75 and so on, and row 1 feeds F64, F70, F76. A field is assigned only
                ' when the value is above zero, or non-empty for F16, so a zero keeps whatever the
                ' field already held. Unlike the checks above, CInt runs here without a null test,
                ' so a null in one of these columns raises an exception. That ends the loop inside
                ' the Try, and no totals row is added.
                If i = 0 Then
                    If CInt(dr("F5")) > 0 Then F63 = dr("F5")
                    If CInt(dr("F7")) > 0 Then F69 = dr("F7")
                    If CInt(dr("F8")) > 0 Then F75 = dr("F8")
                    If CInt(dr("F9")) > 0 Then F81 = dr("F9")
                    If CInt(dr("F10")) > 0 Then F87 = dr("F10")
                    If CInt(dr("F11")) > 0 Then F93 = dr("F11")
                    If CInt(dr("F12")) > 0 Then F99 = dr("F12")
                    If CInt(dr("F15")) > 0 Then F105 = dr("F15")
                    If dr("F16") <> "" Then F111 = dr("F16")
                    If CInt(dr("F17")) > 0 Then F117 = dr("F17")
                    If CInt(dr("F18")) > 0 Then F123 = dr("F18")
                ElseIf i = 1 Then
                    If CInt(dr("F5")) > 0 Then F64 = dr("F5")
                    If CInt(dr("F7")) > 0 Then F70 = dr("F7")
                    If CInt(dr("F8")) > 0 Then F76 = dr("F8")
                    If CInt(dr("F9")) > 0 Then F82 = dr("F9")
                    If CInt(dr("F10")) > 0 Then F88 = dr("F10")
                    If CInt(dr("F11")) > 0 Then F94 = dr("F11")
                    If CInt(dr("F12")) > 0 Then F100 = dr("F12")
                    If CInt(dr("F15")) > 0 Then F106 = dr("F15")
                    If dr("F16") <> "" Then F112 = dr("F16")
                    If CInt(dr("F17")) > 0 Then F118 = dr("F17")
                    If CInt(dr("F18")) > 0 Then F124 = dr("F18")
                ElseIf i = 2 Then
                    If CInt(dr("F5")) > 0 Then F65 = dr("F5")
                    If CInt(dr("F7")) > 0 Then F71 = dr("F7")
                    If CInt(dr("F8")) > 0 Then F77 = dr("F8")
                    If CInt(dr("F9")) > 0 Then F83 = dr("F9")
                    If CInt(dr("F10")) > 0 Then F89 = dr("F10")
                    If CInt(dr("F11")) > 0 Then F95 = dr("F11")
                    If CInt(dr("F12")) > 0 Then F101 = dr("F12")
                    If CInt(dr("F15")) > 0 Then F107 = dr("F15")
                    If dr("F16") <> "" Then F113 = dr("F16")
                    If CInt(dr("F17")) > 0 Then F119 = dr("F17")
                    If CInt(dr("F18")) > 0 Then F125 = dr("F18")
                ElseIf i = 3 Then
                    If CInt(dr("F5")) > 0 Then F66 = dr("F5")
                    If CInt(dr("F7")) > 0 Then F72 = dr("F7")
                    If CInt(dr("F8")) > 0 Then F78 = dr("F8")
                    If CInt(dr("F9")) > 0 Then F84 = dr("F9")
                    If CInt(dr("F10")) > 0 Then F90 = dr("F10")
                    If CInt(dr("F11")) > 0 Then F96 = dr("F11")
                    If CInt(dr("F12")) > 0 Then F102 = dr("F12")
                    If CInt(dr("F15")) > 0 Then F108 = dr("F15")
                    If dr("F16") <> "" Then F114 = dr("F16")
                    If CInt(dr("F17")) > 0 Then F120 = dr("F17")
                    If CInt(dr("F18")) > 0 Then F126 = dr("F18")
                ElseIf i = 4 Then
                    If CInt(dr("F5")) > 0 Then F67 = dr("F5")
                    If CInt(dr("F7")) > 0 Then F73 = dr("F7")
                    If CInt(dr("F8")) > 0 Then F79 = dr("F8")
                    If CInt(dr("F9")) > 0 Then F85 = dr("F9")
                    If CInt(dr("F10")) > 0 Then F91 = dr("F10")
                    If CInt(dr("F11")) > 0 Then F97 = dr("F11")
                    If CInt(dr("F12")) > 0 Then F103 = dr("F12")
                    If CInt(dr("F15")) > 0 Then F109 = dr("F15")
                    If dr("F16") <> "" Then F115 = dr("F16")
                    If CInt(dr("F17")) > 0 Then F121 = dr("F17")
                    If CInt(dr("F18")) > 0 Then F127 = dr("F18")
                End If

            Next i

            ' Totals row: a blank type cell, then a label in the description column, then the sums
            ' in the same order as the data columns. The combined F13/F14 figure sits in the
            ' position that F16 holds in data rows.
            dtItem = ListView2.Items.Add("")
            dtItem.SubItems.Add("รวม")
            dtItem.SubItems.Add(sumF2_1.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_2.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_3.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_4.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_9.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_10.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_11.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_12.ToString("#,##0"))
            ' Two totals share one cell, separated by a slash. For example, 3 and 1200 show as
            ' "3/1,200".
            dtItem.SubItems.Add(sumF2_13.ToString("#,##0") & "/" & sumF2_14.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_15.ToString("#,##0"))
            dtItem.SubItems.Add(sumF2_16.ToString("#,##0"))

        Catch ex As Exception
            ' Every error ends here as a message box captioned "Error002" and is not rethrown, so
            ' the caller carries on and ListView2 may be left partly filled.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the query text for section 3 of the month held in tmpMonth and shows the result in
    ''' ListView3.
    ''' </summary>
    Private Sub ShowPart3()
        Dim ds As New DataSet
        Dim strCol, strTable, strWhere As String
        ' Backslashes and single quotes in the month text are doubled before the text is placed
        ' inside a quoted literal, so O'x becomes O''x and cannot end the literal early.
        Dim safeMonth As String = Replace(Replace(tmpMonth, "\", "\\"), "'", "''")

        strCol = "*"
        ' Each r_0110 row is matched to an l_0110 row by INSTYPE_TYPE = INSTYPE_CODE, and "*"
        ' returns the columns of both tables.
        strTable = "r_0110 A JOIN l_0110 B ON(A.INSTYPE_TYPE = B.INSTYPE_CODE) "
        strWhere = " WHERE MONTH_SERV = '" & safeMonth & "' AND A.SECTION = '3' ORDER BY  INSTYPE_TYPE"

        ' Only the first table of the returned DataSet is used below.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE(strCol, strTable, strWhere)

        ' An empty result clears ListView3, so rows from an earlier query are not left showing for
        ' a month that has no data.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData3(ds)
        Else
            ListView3.Items.Clear()
        End If

    End Sub

End Class
