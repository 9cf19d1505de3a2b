''' <summary>
''' Loads one stored assessment of twelve items from the m_functional row selected by fRowId and
''' shows each item as a digit in a text box paired with a combo box. Each item has three handlers:
''' Enter, leaving the box, and a committed combo choice. Each handler checks the value against "0"
''' to "4" and colours the box. It then writes the private chkData flag and keeps the text box and
''' combo box in step. AddScore runs from the item-12 handlers and from cmdSave_Click. It reads that
''' one shared flag, sums the twelve digits into txtTESTRESULT and sets fScore and fResult.
''' cmdSave_Click writes the total and the "#"-joined item string back to the same row and then
''' closes the form.
''' </summary>
Public Class frmKneeTest
    Private tmpResult As String = ""
    ''' <summary>
    ''' One flag shared by all twelve items. It holds only the result of the most recent check,
    ''' whichever item ran it. It starts True, so saving without editing anything sums the values
    ''' that were loaded.
    ''' </summary>
    Private chkData As Boolean = True
    Private Sub frmKneeTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sSql As String

        ' Stored values are read only when fAdl is "1". Otherwise every box keeps its designer
        ' default.
        If fAdl = "1" Then
            sSql = "TESTRESULT,IFNULL(RESULT,'') AS RESULT "
            ' IFNULL turns a NULL RESULT into an empty string, so the check below can compare it
            ' with "" instead of meeting DBNull. fRowId is passed through SqlValue before it goes
            ' into the WHERE text.
            Dim dsRptdt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(sSql, "m_functional", " WHERE ROWID = '" & SqlValue(fRowId) & "'")
            If dsRptdt.Tables(0).Rows.Count > 0 Then
                txtTESTRESULT.Text = dsRptdt.Tables(0).Rows(0).Item("TESTRESULT")
                ' An empty RESULT skips decoding and leaves all twelve item boxes and combos
                ' untouched.
                If dsRptdt.Tables(0).Rows(0).Item("RESULT") <> "" Then

                    ' RESULT is stored in the layout AddScore writes: each item's digit followed
                    ' by "#". Item n's digit therefore sits at index 2*(n-1). For "1#0#2#..." the
                    ' first three boxes get "1", "0" and "2", and item 12 reads index 22. A
                    ' shorter string makes Substring throw, and nothing here catches that.
                    txtADL1.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(0, 1)
                    txtADL2.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(2, 1)
                    txtADL3.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(4, 1)
                    txtADL4.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(6, 1)
                    txtADL5.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(8, 1)
                    txtADL6.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(10, 1)
                    txtADL7.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(12, 1)

                    txtADL8.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(14, 1)
                    txtADL9.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(16, 1)
                    txtADL10.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(18, 1)
                    txtADL11.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(20, 1)
                    txtADL12.Text = dsRptdt.Tables(0).Rows(0).Item("RESULT").ToString.Substring(22, 1)

                    ' SelectedIndex is an Integer, so the one-character Text is converted
                    ' implicitly. "3" selects the fourth entry. A digit at or past the combo's
                    ' item count throws.
                    cboADL1.SelectedIndex = txtADL1.Text
                    cboADL2.SelectedIndex = txtADL2.Text
                    cboADL3.SelectedIndex = txtADL3.Text
                    cboADL4.SelectedIndex = txtADL4.Text
                    cboADL5.SelectedIndex = txtADL5.Text
                    cboADL6.SelectedIndex = txtADL6.Text
                    cboADL7.SelectedIndex = txtADL7.Text

                    cboADL8.SelectedIndex = txtADL8.Text
                    cboADL9.SelectedIndex = txtADL9.Text
                    cboADL10.SelectedIndex = txtADL10.Text
                    cboADL11.SelectedIndex = txtADL11.Text
                    cboADL12.SelectedIndex = txtADL12.Text

                End If

            End If

        End If

        ' Focus starts on item 1 so entry can run box to box with the Enter key.
        txtADL1.Select()
    End Sub


    ''' <summary>
    ''' Only the Enter key triggers the check. An invalid value paints the box pink, clears chkData
    ''' and leaves focus in place. A valid value paints it yellow, sets chkData, moves the combo to
    ''' the same index and moves focus to item 2. Any exception is swallowed, so nothing is shown to
    ''' the user.
    ''' </summary>
    Private Sub txtADL1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL1.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Array.IndexOf compares whole strings exactly. "4" passes, while " 4", "04" and
                ' an empty box all fail.
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL1.Text) = -1 Then
                    chkData = False
                    txtADL1.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL1.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL1.SelectedIndex = txtADL1.Text
                    txtADL2.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same check without moving focus, so tabbing or clicking away also validates. When
    ''' Enter has already moved focus, this runs right after and reaches the same verdict. There is
    ''' no Try here, so a combo index error would propagate.
    ''' </summary>
    Private Sub txtADL1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL1.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL1.Text) = -1 Then
            chkData = False
            txtADL1.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL1.BackColor = Color.FromArgb(255, 255, 128)
            cboADL1.SelectedIndex = txtADL1.Text
        End If
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's choice, not when code sets SelectedIndex.
    ''' The assignments in the other handlers therefore do not loop back into this one.
    ''' </summary>
    Private Sub cboADL1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL1.SelectionChangeCommitted

        ' The index becomes the text: picking the third entry gives "2". An index of 5 or more
        ' would fail the check below and paint the box pink.
        txtADL1.Text = cboADL1.SelectedIndex

        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL1.Text) = -1 Then
            chkData = False
            txtADL1.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL1.BackColor = Color.FromArgb(255, 255, 128)
            ' This sets the index it was just read from, so the combo stays where the user put it.
            cboADL1.SelectedIndex = txtADL1.Text
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as item 1. A valid Enter moves on to item 3.
    ''' </summary>
    Private Sub txtADL2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL2.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL2.Text) = -1 Then
                    chkData = False
                    txtADL2.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL2.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL2.SelectedIndex = txtADL2.Text
                    txtADL3.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 2, identical to item 1's.
    ''' </summary>
    Private Sub txtADL2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL2.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL2.Text) = -1 Then
            chkData = False
            txtADL2.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL2.BackColor = Color.FromArgb(255, 255, 128)
            cboADL2.SelectedIndex = txtADL2.Text
        End If
    End Sub

    ''' <summary>
    ''' Copies the committed index of item 2 into its box, then validates as the other handlers do.
    ''' </summary>
    Private Sub cboADL2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL2.SelectionChangeCommitted
        txtADL2.Text = cboADL2.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL2.Text) = -1 Then
            chkData = False
            txtADL2.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL2.BackColor = Color.FromArgb(255, 255, 128)
            cboADL2.SelectedIndex = txtADL2.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 3: a valid Enter moves on to item 4.
    ''' </summary>
    Private Sub txtADL3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL3.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL3.Text) = -1 Then
                    chkData = False
                    txtADL3.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL3.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL3.SelectedIndex = txtADL3.Text
                    txtADL4.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 3.
    ''' </summary>
    Private Sub txtADL3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL3.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL3.Text) = -1 Then
            chkData = False
            txtADL3.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL3.BackColor = Color.FromArgb(255, 255, 128)
            cboADL3.SelectedIndex = txtADL3.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 3 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL3_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL3.SelectionChangeCommitted
        txtADL3.Text = cboADL3.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL3.Text) = -1 Then
            chkData = False
            txtADL3.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL3.BackColor = Color.FromArgb(255, 255, 128)
            cboADL3.SelectedIndex = txtADL3.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 4: a valid Enter moves on to item 5.
    ''' </summary>
    Private Sub txtADL4_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL4.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL4.Text) = -1 Then
                    chkData = False
                    txtADL4.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL4.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL4.SelectedIndex = txtADL4.Text
                    txtADL5.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 4.
    ''' </summary>
    Private Sub txtADL4_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL4.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL4.Text) = -1 Then
            chkData = False
            txtADL4.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL4.BackColor = Color.FromArgb(255, 255, 128)
            cboADL4.SelectedIndex = txtADL4.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 4 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL4_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL4.SelectionChangeCommitted
        txtADL4.Text = cboADL4.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL4.Text) = -1 Then
            chkData = False
            txtADL4.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL4.BackColor = Color.FromArgb(255, 255, 128)
            cboADL4.SelectedIndex = txtADL4.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 5: a valid Enter moves on to item 6.
    ''' </summary>
    Private Sub txtADL5_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL5.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL5.Text) = -1 Then
                    chkData = False
                    txtADL5.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL5.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL5.SelectedIndex = txtADL5.Text
                    txtADL6.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 5.
    ''' </summary>
    Private Sub txtADL5_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL5.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL5.Text) = -1 Then
            chkData = False
            txtADL5.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL5.BackColor = Color.FromArgb(255, 255, 128)
            cboADL5.SelectedIndex = txtADL5.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 5 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL5_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL5.SelectionChangeCommitted
        txtADL5.Text = cboADL5.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL5.Text) = -1 Then
            chkData = False
            txtADL5.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL5.BackColor = Color.FromArgb(255, 255, 128)
            cboADL5.SelectedIndex = txtADL5.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 6: a valid Enter moves on to item 7.
    ''' </summary>
    Private Sub txtADL6_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL6.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL6.Text) = -1 Then
                    chkData = False
                    txtADL6.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL6.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL6.SelectedIndex = txtADL6.Text
                    txtADL7.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 6.
    ''' </summary>
    Private Sub txtADL6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL6.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL6.Text) = -1 Then
            chkData = False
            txtADL6.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL6.BackColor = Color.FromArgb(255, 255, 128)
            cboADL6.SelectedIndex = txtADL6.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 6 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL6_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL6.SelectionChangeCommitted
        txtADL6.Text = cboADL6.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL6.Text) = -1 Then
            chkData = False
            txtADL6.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL6.BackColor = Color.FromArgb(255, 255, 128)
            cboADL6.SelectedIndex = txtADL6.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 7: a valid Enter moves on to item 8.
    ''' </summary>
    Private Sub txtADL7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL7.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL7.Text) = -1 Then
                    chkData = False
                    txtADL7.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL7.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL7.SelectedIndex = txtADL7.Text
                    txtADL8.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 7.
    ''' </summary>
    Private Sub txtADL7_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL7.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL7.Text) = -1 Then
            chkData = False
            txtADL7.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL7.BackColor = Color.FromArgb(255, 255, 128)
            cboADL7.SelectedIndex = txtADL7.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 7 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL7_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL7.SelectionChangeCommitted
        txtADL7.Text = cboADL7.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL7.Text) = -1 Then
            chkData = False
            txtADL7.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL7.BackColor = Color.FromArgb(255, 255, 128)
            cboADL7.SelectedIndex = txtADL7.Text
        End If
    End Sub


    ''' <summary>
    ''' Item 8: a valid Enter moves on to item 9.
    ''' </summary>
    Private Sub txtADL8_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL8.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL8.Text) = -1 Then
                    chkData = False
                    txtADL8.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL8.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL8.SelectedIndex = txtADL8.Text
                    txtADL9.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 8.
    ''' </summary>
    Private Sub txtADL8_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL8.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL8.Text) = -1 Then
            chkData = False
            txtADL8.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL8.BackColor = Color.FromArgb(255, 255, 128)
            cboADL8.SelectedIndex = txtADL8.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 8 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL8_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL8.SelectionChangeCommitted
        txtADL8.Text = cboADL8.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL8.Text) = -1 Then
            chkData = False
            txtADL8.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL8.BackColor = Color.FromArgb(255, 255, 128)
            cboADL8.SelectedIndex = txtADL8.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 9: a valid Enter moves on to item 10.
    ''' </summary>
    Private Sub txtADL9_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL9.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL9.Text) = -1 Then
                    chkData = False
                    txtADL9.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL9.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL9.SelectedIndex = txtADL9.Text
                    txtADL10.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 9.
    ''' </summary>
    Private Sub txtADL9_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL9.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL9.Text) = -1 Then
            chkData = False
            txtADL9.BackColor = Color.LightPink
        Else
            chkData = True
            txtADL9.BackColor = Color.FromArgb(255, 255, 128)
            cboADL9.SelectedIndex = txtADL9.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 9 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL9_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL9.SelectionChangeCommitted
        txtADL9.Text = cboADL9.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL9.Text) = -1 Then
            chkData = False
            txtADL9.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL9.BackColor = Color.FromArgb(255, 255, 128)
            cboADL9.SelectedIndex = txtADL9.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 10: a valid Enter moves on to item 11.
    ''' </summary>
    Private Sub txtADL10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL10.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL10.Text) = -1 Then
                    chkData = False
                    txtADL10.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL10.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL10.SelectedIndex = txtADL10.Text
                    txtADL11.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 10.
    ''' </summary>
    Private Sub txtADL10_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL10.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL10.Text) = -1 Then
            chkData = False
            txtADL10.BackColor = Color.LightPink
        Else
            chkData = True
            txtADL10.BackColor = Color.FromArgb(255, 255, 128)
            cboADL10.SelectedIndex = txtADL10.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 10 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL10_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL10.SelectionChangeCommitted
        txtADL10.Text = cboADL10.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL10.Text) = -1 Then
            chkData = False
            txtADL10.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL10.BackColor = Color.FromArgb(255, 255, 128)
            cboADL10.SelectedIndex = txtADL10.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 11: a valid Enter moves on to item 12.
    ''' </summary>
    Private Sub txtADL11_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL11.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL11.Text) = -1 Then
                    chkData = False
                    txtADL11.BackColor = Color.LightPink

                Else
                    chkData = True
                    txtADL11.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL11.SelectedIndex = txtADL11.Text
                    txtADL12.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leave check for item 11.
    ''' </summary>
    Private Sub txtADL11_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL11.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL11.Text) = -1 Then
            chkData = False
            txtADL11.BackColor = Color.LightPink
        Else
            chkData = True
            txtADL11.BackColor = Color.FromArgb(255, 255, 128)
            cboADL11.SelectedIndex = txtADL11.Text
        End If
    End Sub

    ''' <summary>
    ''' Combo choice for item 11 feeds its box and is then checked.
    ''' </summary>
    Private Sub cboADL11_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL11.SelectionChangeCommitted
        txtADL11.Text = cboADL11.SelectedIndex
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL11.Text) = -1 Then
            chkData = False
            txtADL11.BackColor = Color.LightPink

        Else
            chkData = True
            txtADL11.BackColor = Color.FromArgb(255, 255, 128)
            cboADL11.SelectedIndex = txtADL11.Text
        End If
    End Sub

    ''' <summary>
    ''' Item 12 is the last item, so a valid Enter also totals the form and moves focus to
    ''' txtTESTRESULT.
    ''' </summary>
    Private Sub txtADL12_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtADL12.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                Dim strArray() As String = {"0", "1", "2", "3", "4"}
                If Array.IndexOf(strArray, txtADL12.Text) = -1 Then
                    chkData = False
                    txtADL12.BackColor = Color.LightPink

                Else
                    chkData = True
                    ' AddScore runs before the colour and combo updates. If one of the twelve
                    ' boxes cannot be converted, the exception jumps to the empty Catch. This box
                    ' then stays uncoloured, its combo is not synced and focus stays put.
                    AddScore()
                    txtADL12.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL12.SelectedIndex = txtADL12.Text
                    txtTESTRESULT.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaving item 12 also totals the form, but AddScore has its own Try here. A failed conversion
    ''' only sends focus to txtTESTRESULT. Colouring and combo syncing still happen afterwards.
    ''' </summary>
    Private Sub txtADL12_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtADL12.Leave
        Dim strArray() As String = {"0", "1", "2", "3", "4"}
        If Array.IndexOf(strArray, txtADL12.Text) = -1 Then
            chkData = False
            txtADL12.BackColor = Color.LightPink
        Else
            chkData = True
            Try
                AddScore()
            Catch ex As Exception
                txtTESTRESULT.Select()
            End Try
            txtADL12.BackColor = Color.FromArgb(255, 255, 128)
            cboADL12.SelectedIndex = txtADL12.Text
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other combo handlers, this one skips the 0 to 4 check and the colouring. It
    ''' copies the index and totals right away, using whatever chkData the last check left.
    ''' </summary>
    Private Sub cboADL12_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboADL12.SelectionChangeCommitted
        txtADL12.Text = cboADL12.SelectedIndex
        Try
            AddScore()
        Catch ex As Exception
            txtTESTRESULT.Select()
        End Try
    End Sub

    ''' <summary>
    ''' When chkData is True, this sums the twelve digits into the total box and builds fResult.
    ''' When it is False, it clears fScore and fResult but leaves the total box's text as it was.
    ''' The flag reflects only the most recently validated item, not all twelve. Callers wrap this
    ''' call in Try because CInt throws on a blank or non-numeric box.
    ''' </summary>
    Private Sub AddScore()
        If chkData = True Then
            ' With each item in 0 to 4, the Integer sum runs from 0 to 48. For example, twelve "2"
            ' values give 24. The sum is converted to String implicitly when it is assigned to
            ' Text.
            txtTESTRESULT.Text = CInt(txtADL1.Text) + CInt(txtADL2.Text) + CInt(txtADL3.Text) + CInt(txtADL4.Text) + CInt(txtADL5.Text) + CInt(txtADL6.Text) + CInt(txtADL7.Text) + _
                                     CInt(txtADL8.Text) + CInt(txtADL9.Text) + CInt(txtADL10.Text) + CInt(txtADL11.Text) + CInt(txtADL12.Text)
            ' fScore is assigned here and read elsewhere in the program.
            fScore = txtTESTRESULT.Text
            ' Each digit is followed by "#", including the last, so twelve single digits make a
            ' 24-character string. The load code reads the digits back at the even indexes 0 to
            ' 22.
            fResult = txtADL1.Text & "#" & txtADL2.Text & "#" & txtADL3.Text & "#" & txtADL4.Text & "#" & txtADL5.Text & "#" & txtADL6.Text & "#" & txtADL7.Text & "#" & txtADL8.Text & "#" & txtADL9.Text & "#" & txtADL10.Text & "#" & txtADL11.Text & "#" & txtADL12.Text & "#"
        Else
            ' Clearing both values means a save after a failed check writes an empty RESULT.
            fScore = ""
            fResult = ""
        End If


    End Sub

    ''' <summary>
    ''' Enter in the total box only moves focus to the Save button. The total itself is not
    ''' validated here.
    ''' </summary>
    Private Sub txtTESTRESULT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTESTRESULT.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the total before saving, so a score edited after item 12 is included. If a box
    ''' cannot be converted, focus goes to the total box and the save carries on with whatever total
    ''' is already shown.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            AddScore()
        Catch ex As Exception
            txtTESTRESULT.Select()
        End Try

        ' An empty total stops the save with an error message box, and the form stays open.
        If txtTESTRESULT.Text = "" Then
            MessageBox.Show("กรุณาบันทึกผลการประเมินก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim sDate As String
        If fAdl = "1" Then
            ' The first four characters of the server time string are taken as a number and
            ' reduced by 543. Then the ten characters starting at index 4 are appended. The string
            ' must be at least 14 characters long, or Substring throws, and nothing here catches
            ' that. The server time is fetched twice, so the two reads can differ.
            sDate = (CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' The update is made only when fAdl is "1" and targets the row that was loaded. It
            ' writes the total, the "#"-joined items, the current user, the adjusted time and
            ' STATUS_AF '2'. All text values except the time pass through SqlValue.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional", "TESTRESULT = '" & SqlValue(txtTESTRESULT.Text) & "', " & _
                                            "RESULT = '" & SqlValue(fResult) & "', " & _
                                            "USER_REC = '" & SqlValue(vUSERID) & "'," & _
                                            "D_UPDATE = '" & sDate & "'," & _
                                            "STATUS_AF = '2' ", _
                                            "ROWID = '" & SqlValue(fRowId) & "'")
        End If

        ' Runs whether or not the row was updated. It replaces any empty fScore that AddScore left
        ' when chkData was False, so callers always get the shown total.
        fScore = txtTESTRESULT.Text
        Close()
    End Sub

    ''' <summary>
    ''' Escapes a value for embedding between single quotes in SQL text. Nothing becomes "".
    ''' Backslashes are doubled first, then single quotes, so "a'b\c" becomes "a''b\\c".
    ''' </summary>
    Private Function SqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

End Class
