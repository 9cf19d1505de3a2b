' Keeps two rows of twelve on/off flags in the l_nutri table in step with two banks of twelve
' check boxes. On load, the form reads every row through SELECT_TABLE and ticks each box whose
' column holds "1". The row with ROWID "1" feeds Chk1 to Chk12, and every other row feeds chk2_1
' to chk2_12. After that, each box's CheckedChanged handler writes its own column straight back
' with Updatem_table: "1" when ticked and "0" when cleared, addressed to ROWID 1 or 2. The form
' holds no fields, so the table is the only shared store, and every click is persisted at once
' with no separate save step.
Imports ClsBusiness.Lc_Business
Imports ClsBusinessEntity.Lc_BusinessEntity

Public Class frmNutriConfig

    ''' <summary>
    ''' This routine only ever sets boxes to True, so a column holding "0" or any value other than
    ''' "1" leaves its box in whatever state the designer gave it. Assigning True to an unchecked
    ''' box raises CheckedChanged, so each box ticked here also runs its handler and writes "1"
    ''' straight back. For the ROWID 1 branch, that rewrites the value just read. For the other
    ''' branch, the write always targets ROWID 2, whatever ROWID the row had.
    ''' </summary>
    Private Sub frmNutriConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the first table of the returned set is used. ROWID and M1 to M12 are read by name,
        ' so renaming any of these columns breaks the load at run time rather than at compile
        ' time.
        Dim ds As DataSet = SELECT_TABLE("*", "l_nutri", " ")
        ' With no rows, the loop is skipped and no box is touched, so every box keeps its designer
        ' state and no update is sent.
        If ds.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' A row whose ROWID equals "1" drives the first bank, and any other row, not only
                ' ROWID 2, falls through to the second bank. Example: with rows of ROWID 1, 2 and
                ' 3 read in that order, row 1 sets the Chk boxes, while rows 2 and 3 both tick
                ' chk2 boxes. A chk2 box therefore ends ticked if either row holds "1" in that
                ' column, and the later row can never clear a tick made by the earlier one.
                If ds.Tables(0).Rows(i).Item("ROWID") = "1" Then
                    ' The number after M matches the number after Chk, so M1 drives Chk1 through
                    ' to M12 driving Chk12. The stored value must compare equal to "1" for the box
                    ' to be ticked.
                    If ds.Tables(0).Rows(i).Item("M1") = "1" Then
                        Chk1.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M2") = "1" Then
                        Chk2.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M3") = "1" Then
                        Chk3.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M4") = "1" Then
                        Chk4.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M5") = "1" Then
                        Chk5.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M6") = "1" Then
                        Chk6.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M7") = "1" Then
                        Chk7.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M8") = "1" Then
                        Chk8.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M9") = "1" Then
                        Chk9.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M10") = "1" Then
                        Chk10.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M11") = "1" Then
                        Chk11.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M12") = "1" Then
                        Chk12.Checked = True
                    End If
                Else

                    ' This branch uses the same column-to-box numbering as the first bank, but
                    ' targets the chk2_ boxes. The twelve tests are independent, because each
                    ' reads a different column and touches a different box.
                    If ds.Tables(0).Rows(i).Item("M1") = "1" Then
                        chk2_1.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M2") = "1" Then
                        chk2_2.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M3") = "1" Then
                        chk2_3.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M4") = "1" Then
                        chk2_4.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M5") = "1" Then
                        chk2_5.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M6") = "1" Then
                        chk2_6.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M7") = "1" Then
                        chk2_7.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M8") = "1" Then
                        chk2_8.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M9") = "1" Then
                        chk2_9.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M10") = "1" Then
                        chk2_10.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M11") = "1" Then
                        chk2_11.Checked = True
                    End If
                    If ds.Tables(0).Rows(i).Item("M12") = "1" Then
                        chk2_12.Checked = True
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Persists the new state of Chk1 at once to column M1 of the ROWID 1 row. The arguments read
    ''' as the table, the column assignment and the row filter. The handler runs on every change,
    ''' including the ticks made by the load routine, so it is not limited to user clicks.
    ''' </summary>
    Private Sub Chk1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk1.CheckedChanged
        If Chk1.Checked = True Then
            Updatem_table("l_nutri", "M1 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M1 = '0'", " ROWID = '1'")
        End If
    End Sub

    ''' <summary>
    ''' Every first-bank handler follows this shape and differs only in the column number. Adding a
    ''' thirteenth flag therefore needs a new box, a new handler like this one and a matching test
    ''' in both branches of the load routine.
    ''' </summary>
    Private Sub Chk2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk2.CheckedChanged
        If Chk2.Checked = True Then
            Updatem_table("l_nutri", "M2 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M2 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk3.CheckedChanged
        If Chk3.Checked = True Then
            Updatem_table("l_nutri", "M3 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M3 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk4.CheckedChanged
        If Chk4.Checked = True Then
            Updatem_table("l_nutri", "M4 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M4 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk5.CheckedChanged
        If Chk5.Checked = True Then
            Updatem_table("l_nutri", "M5 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M5 = '0'", " ROWID = '1'")
        End If
    End Sub

    ''' <summary>
    ''' A cleared box writes "0" rather than leaving the column alone. After any click, the stored
    ''' value mirrors the box exactly, whatever it held before.
    ''' </summary>
    Private Sub Chk6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk6.CheckedChanged
        If Chk6.Checked = True Then
            Updatem_table("l_nutri", "M6 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M6 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk7.CheckedChanged
        If Chk7.Checked = True Then
            Updatem_table("l_nutri", "M7 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M7 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk8.CheckedChanged
        If Chk8.Checked = True Then
            Updatem_table("l_nutri", "M8 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M8 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk9.CheckedChanged
        If Chk9.Checked = True Then
            Updatem_table("l_nutri", "M9 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M9 = '0'", " ROWID = '1'")
        End If
    End Sub

    ''' <summary>
    ''' The two-digit columns M10 to M12 keep the same mapping: the digits after Chk name the
    ''' column, and the row filter stays on ROWID 1.
    ''' </summary>
    Private Sub Chk10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk10.CheckedChanged
        If Chk10.Checked = True Then
            Updatem_table("l_nutri", "M10= '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M10 = '0'", " ROWID = '1'")
        End If
    End Sub

    Private Sub Chk11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk11.CheckedChanged
        If Chk11.Checked = True Then
            Updatem_table("l_nutri", "M11 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M11 = '0'", " ROWID = '1'")
        End If
    End Sub

    ''' <summary>
    ''' This is the last box of the first bank. Together with the load routine, it keeps Chk12 and
    ''' column M12 of the ROWID 1 row as a single value across form openings.
    ''' </summary>
    Private Sub Chk12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk12.CheckedChanged
        If Chk12.Checked = True Then
            Updatem_table("l_nutri", "M12 = '1'", " ROWID = '1'")
        Else
            Updatem_table("l_nutri", "M12 = '0'", " ROWID = '1'")
        End If
    End Sub

    'ROWID 2
    Private Sub chk2_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_1.CheckedChanged
        ' In the second bank, chk2_N writes column MN of the row with ROWID 2. During load, these
        ' handlers also fire for ticks that came from rows whose ROWID is neither 1 nor 2, so
        ' those ticks end up stored in row 2.
        If chk2_1.Checked = True Then
            Updatem_table("l_nutri", "M1 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M1 = '0'", " ROWID = '2'")
        End If
    End Sub

    ''' <summary>
    ''' This handler has the same shape as its first-bank counterpart, and only the row filter
    ''' differs. Both banks write to one table, so the two rows stay independent only through that
    ''' filter.
    ''' </summary>
    Private Sub chk2_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_2.CheckedChanged
        If chk2_2.Checked = True Then
            Updatem_table("l_nutri", "M2 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M2 = '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_3.CheckedChanged
        If chk2_3.Checked = True Then
            Updatem_table("l_nutri", "M3 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M3 = '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_4.CheckedChanged
        If chk2_4.Checked = True Then
            Updatem_table("l_nutri", "M4 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M4 = '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_5.CheckedChanged
        If chk2_5.Checked = True Then
            Updatem_table("l_nutri", "M5 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M5 = '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_6.CheckedChanged
        If chk2_6.Checked = True Then
            Updatem_table("l_nutri", "M6 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M6 = '0'", " ROWID = '2'")
        End If
    End Sub

    ''' <summary>
    ''' Clearing chk2_7 stores "0" in M7 of row 2, and ticking it stores "1". No other column or row
    ''' is affected by this box.
    ''' </summary>
    Private Sub chk2_7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_7.CheckedChanged
        If chk2_7.Checked = True Then
            Updatem_table("l_nutri", "M7 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M7= '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_8.CheckedChanged
        If chk2_8.Checked = True Then
            Updatem_table("l_nutri", "M8 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M8 = '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_9.CheckedChanged
        If chk2_9.Checked = True Then
            Updatem_table("l_nutri", "M9 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M9 = '0'", " ROWID = '2'")
        End If
    End Sub

    ''' <summary>
    ''' This handler follows the same pattern for the two-digit column M10 in the ROWID 2 row.
    ''' </summary>
    Private Sub chk2_10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_10.CheckedChanged
        If chk2_10.Checked = True Then
            Updatem_table("l_nutri", "M10 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M10 = '0'", " ROWID = '2'")
        End If
    End Sub

    Private Sub chk2_11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_11.CheckedChanged
        If chk2_11.Checked = True Then
            Updatem_table("l_nutri", "M11 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M11 = '0'", " ROWID = '2'")
        End If
    End Sub

    ''' <summary>
    ''' This is the last box of the second bank. Its tick state survives a reopen only because the
    ''' load routine's else branch reads M12 back into chk2_12.
    ''' </summary>
    Private Sub chk2_12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2_12.CheckedChanged
        If chk2_12.Checked = True Then
            Updatem_table("l_nutri", "M12 = '1'", " ROWID = '2'")
        Else
            Updatem_table("l_nutri", "M12 = '0'", " ROWID = '2'")
        End If
    End Sub
End Class
