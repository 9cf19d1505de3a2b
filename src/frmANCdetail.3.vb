' Fills ListView1 with stored visit rows from a data set, turning numeric codes into display
' labels, and handles keyboard entry of the BREAST code on the same form. DisplayData reads only
' the first table of the DataSet it is given and rebuilds the list from scratch on each call. The
' BREAST codes it translates (1, 2 and 9) are the same values txtBreast_KeyDown accepts. A valid
' entry there ticks the matching option button and moves focus to txtNipple, so data entry
' continues field by field.
Imports System.Math
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Globalization

Partial Public Class frmANCdetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each row becomes one item whose text is ROWID, followed by subitems in a fixed order. Every
    ''' field adds exactly one subitem, or an empty string when the column is DBNull, so later
    ''' subitems stay under their own columns.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Try
            Dim _viewLV As String = ""
            ' Clearing first drops the items from any earlier call; BeginUpdate then holds off
            ' repainting until EndUpdate, so the list is not redrawn after each added item.
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            Dim rowNumber As Integer = 0
            ' Only the rows of table 0 are read; an empty table leaves the list empty.
            For rowNumber = 0 To ds.Tables(0).Rows.Count - 1
                Dim DR As DataRow = ds.Tables(0).Rows(rowNumber)
                Dim itmx As ListViewItem
                itmx = ListView1.Items.Add(DR.Item("ROWID"))
                ' DATE_SERV is read as an eight-character yyyyMMdd string. The first four
                ' characters are taken as a number and increased by 543, then joined back to the
                ' month and day and parsed with the current culture. For example, 20230515 becomes
                ' 25660515, which is parsed and shown in d MMM yyyy form. A value shorter than
                ' eight characters makes Substring throw, which ends the fill in the catch block.
                itmx.SubItems.Add(DateTime.ParseExact(CStr(CDbl(DR.Item("DATE_SERV").ToString.Substring(0, 4)) + 543) & _
                                                    DR.Item("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                If (IsDBNull(DR.Item("GRAVIDA")) = False) Then
                    itmx.SubItems.Add(DR.Item("GRAVIDA"))
                Else
                    itmx.SubItems.Add("")
                End If
                If (IsDBNull(DR.Item("GA")) = False) Then
                    itmx.SubItems.Add(DR.Item("GA"))
                Else
                    itmx.SubItems.Add("")
                End If
                If (IsDBNull(DR.Item("ANCNO")) = False) Then
                    itmx.SubItems.Add(DR.Item("ANCNO"))
                Else
                    itmx.SubItems.Add("")
                End If
                If (IsDBNull(DR.Item("NUMSON")) = False) Then
                    itmx.SubItems.Add(DR.Item("NUMSON"))
                Else
                    itmx.SubItems.Add("")
                End If
                ' Coded columns are compared with string codes and replaced by a fixed label.
                ' BREAST and NIPPLE share the codes 1, 2 and 9.
                If (IsDBNull(DR.Item("BREAST")) = False) Then
                    If DR.Item("BREAST") = "1" Then
                        itmx.SubItems.Add("ปกติ")
                    ElseIf DR.Item("BREAST") = "2" Then
                        itmx.SubItems.Add("ผิดปกติ")
                    ElseIf DR.Item("BREAST") = "9" Then
                        itmx.SubItems.Add("ไม่ตรวจ")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                If (IsDBNull(DR.Item("NIPPLE")) = False) Then
                    If DR.Item("NIPPLE") = "1" Then
                        itmx.SubItems.Add("ปกติ")
                    ElseIf DR.Item("NIPPLE") = "2" Then
                        itmx.SubItems.Add("ผิดปกติ")
                    ElseIf DR.Item("NIPPLE") = "9" Then
                        itmx.SubItems.Add("ไม่ตรวจ")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                ' HF1 maps the codes 0 to 7 to labels, while HF2 in the next column is shown as
                ' stored.
                If (IsDBNull(DR.Item("HF1")) = False) Then
                    If DR.Item("HF1") = "0" Then
                        itmx.SubItems.Add("ไม่ทราบ")
                    ElseIf DR.Item("HF1") = "1" Then
                        itmx.SubItems.Add("SP")
                    ElseIf DR.Item("HF1") = "2" Then
                        itmx.SubItems.Add("1/3 > SP")
                    ElseIf DR.Item("HF1") = "3" Then
                        itmx.SubItems.Add("2/3 > SP")
                    ElseIf DR.Item("HF1") = "4" Then
                        itmx.SubItems.Add("ระดับสะดือ")
                    ElseIf DR.Item("HF1") = "5" Then
                        itmx.SubItems.Add("1/4 เหนือสะดือ")
                    ElseIf DR.Item("HF1") = "6" Then
                        itmx.SubItems.Add("2/4 เหนือสะดือ")
                    ElseIf DR.Item("HF1") = "7" Then
                        itmx.SubItems.Add("3/4 เหนือสะดือ")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                If (IsDBNull(DR.Item("HF2")) = False) Then
                    itmx.SubItems.Add(DR.Item("HF2"))
                Else
                    itmx.SubItems.Add("")
                End If
                ' POSITION maps the codes 0 to 8 to labels; code 0 shares its label with HF1 code
                ' 0 and PRESENT code 0.
                If (IsDBNull(DR.Item("POSITION")) = False) Then
                    If DR.Item("POSITION") = "0" Then
                        itmx.SubItems.Add("ไม่ทราบ")
                    ElseIf DR.Item("POSITION") = "1" Then
                        itmx.SubItems.Add("OA")
                    ElseIf DR.Item("POSITION") = "2" Then
                        itmx.SubItems.Add("OP")
                    ElseIf DR.Item("POSITION") = "3" Then
                        itmx.SubItems.Add("LOA")
                    ElseIf DR.Item("POSITION") = "4" Then
                        itmx.SubItems.Add("LOT")
                    ElseIf DR.Item("POSITION") = "5" Then
                        itmx.SubItems.Add("LOP")
                    ElseIf DR.Item("POSITION") = "6" Then
                        itmx.SubItems.Add("ROA")
                    ElseIf DR.Item("POSITION") = "7" Then
                        itmx.SubItems.Add("ROT")
                    ElseIf DR.Item("POSITION") = "8" Then
                        itmx.SubItems.Add("ROP")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                ' PRESENT accepts the codes 0 to 5, one fewer than the HF1 range.
                If (IsDBNull(DR.Item("PRESENT")) = False) Then
                    If DR.Item("PRESENT") = "0" Then
                        itmx.SubItems.Add("ไม่ทราบ")
                    ElseIf DR.Item("PRESENT") = "1" Then
                        itmx.SubItems.Add("Vertex")
                    ElseIf DR.Item("PRESENT") = "2" Then
                        itmx.SubItems.Add("Bregma")
                    ElseIf DR.Item("PRESENT") = "3" Then
                        itmx.SubItems.Add("Brow")
                    ElseIf DR.Item("PRESENT") = "4" Then
                        itmx.SubItems.Add("Face")
                    ElseIf DR.Item("PRESENT") = "5" Then
                        itmx.SubItems.Add("Shoulder")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                ' FHS1 is a two-value code (0 or 1), while FHS2 in the next column is shown raw.
                If (IsDBNull(DR.Item("FHS1")) = False) Then
                    If DR.Item("FHS1") = "0" Then
                        itmx.SubItems.Add("ไม่ได้ยิน")
                    ElseIf DR.Item("FHS1") = "1" Then
                        itmx.SubItems.Add("ได้ยิน")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                If (IsDBNull(DR.Item("FHS2")) = False) Then
                    itmx.SubItems.Add(DR.Item("FHS2"))
                Else
                    itmx.SubItems.Add("")
                End If
                ' EDEMA code 0 gets a word label, and the codes 1 to 4 are shown as +1 to +4.
                If (IsDBNull(DR.Item("EDEMA")) = False) Then
                    If DR.Item("EDEMA") = "0" Then
                        itmx.SubItems.Add("ไม่บวม")
                    ElseIf DR.Item("EDEMA") = "1" Then
                        itmx.SubItems.Add("+1")
                    ElseIf DR.Item("EDEMA") = "2" Then
                        itmx.SubItems.Add("+2")
                    ElseIf DR.Item("EDEMA") = "3" Then
                        itmx.SubItems.Add("+3")
                    ElseIf DR.Item("EDEMA") = "4" Then
                        itmx.SubItems.Add("+4")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                ' ANCRESULT uses the same 1, 2 and 9 codes as BREAST, but code 9 gets a different
                ' label here.
                If (IsDBNull(DR.Item("ANCRESULT")) = False) Then
                    If DR.Item("ANCRESULT") = "1" Then
                        itmx.SubItems.Add("ปกติ")
                    ElseIf DR.Item("ANCRESULT") = "2" Then
                        itmx.SubItems.Add("ผิดปกติ")
                    ElseIf DR.Item("ANCRESULT") = "9" Then
                        itmx.SubItems.Add("ไม่ทราบ")
                    Else
                        itmx.SubItems.Add(DR.Item(""))
                    End If
                Else
                    itmx.SubItems.Add("")
                End If
                ' The place code is kept and joined to the name returned by SELECT_NAME_HOSPITAL;
                ' for a code 12345 the cell reads "12345 : " followed by that name.
                If (IsDBNull(DR.Item("ANCPLACE")) = False) Then
                    itmx.SubItems.Add(DR.Item("ANCPLACE") & " : " & _
                                      ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(DR.Item("ANCPLACE")))
                Else
                    itmx.SubItems.Add("")
                End If
                ' Unlike ANCPLACE, only the looked-up provider name is shown, not the code itself.
                If (IsDBNull(DR.Item("PROVIDER")) = False) Then
                    itmx.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(DR.Item("PROVIDER")))
                Else
                    itmx.SubItems.Add("")
                End If
                ' ROWID is added again as the last subitem, so it appears both as the item text
                ' and in the final column.
                If (IsDBNull(DR.Item("ROWID")) = False) Then
                    itmx.SubItems.Add(DR.Item("ROWID"))
                Else
                    itmx.SubItems.Add("")
                End If
                ' Because the list was cleared first, the item index equals rowNumber. Even rows
                ' 0, 2, 4 and so on get MintCream, which gives a striped list.
                If itmx.Index Mod 2 = 0 Then
                    itmx.BackColor = Color.MintCream
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' Any exception in the fill is reported by its message in a dialog titled Error002.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the Enter key is acted on; other keys pass through to the text box unchanged.
    ''' </summary>
    Private Sub txtBreast_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBreast.KeyDown
        ' Any exception raised in this handler is caught and ignored without a message.
        Try
            If (e.KeyCode = Keys.Enter) Then
                ' Only the exact strings 1, 2 and 9 are accepted, so empty text or a padded value
                ' such as " 1" is rejected. The box is then cleared and gets focus back for
                ' another try.
                If txtBreast.Text <> "1" And txtBreast.Text <> "2" And txtBreast.Text <> "9" Then
                    MessageBox.Show("บันทึกไม่ถูกต้อง", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    txtBreast.Text = ""
                    txtBreast.Select()
                Else
                    ' The typed code is mirrored into the option button with the same code,
                    ' matching the BREAST labels that DisplayData shows.
                    Select Case txtBreast.Text
                        Case "1"
                            optBreast1.Checked = True
                        Case "2"
                            optBreast2.Checked = True
                        Case "9"
                            optBreast9.Checked = True
                    End Select
                    ' Focus moves on to txtNipple only after a valid code, so the user cannot
                    ' leave this field with Enter while the entry is invalid.
                    txtNipple.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
