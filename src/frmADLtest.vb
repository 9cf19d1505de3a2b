' Lets a user score ten items, each as a small integer, either by typing it in a text box or by
' picking a combo entry whose index equals the score. It then totals the items and saves them. On
' load, when fAdl is "1", the m_functional row matching fRowId is read, and its stored answers
' fill the boxes and combos. Each text box is kept in step with its combo by three handlers (Enter
' key, leaving the box, committed combo choice); each handler checks the value against that item's
' allowed range, colours the box and records the outcome in chkData. AddScore runs from the tenth
' item's handlers and builds the total and a "#"-joined answer string in fScore and fResult, which
' cmdSave_Click writes back before closing.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Public Class frmADLtest
    Dim tmpResult As String = ""
    ''' <summary>
    ''' Holds the outcome of the most recent range check made by any item's handler, not of all ten
    ''' items together; AddScore produces a score only while it is True.
    ''' </summary>
    Dim chkData As Boolean = True
    ''' <summary>
    ''' When fAdl is "1", fills the form from the stored row so an earlier assessment can be edited;
    ''' otherwise the form opens empty. Either way, focus then goes to the first item.
    ''' </summary>
    Private Sub frmADLtest_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim objDs As DataSet
        If fAdl = "1" Then
            'ผล ADLs ก่อน.
            objDs = ClsBusiness.Lc_Business.SELECT_TABLE("TESTRESULT,IFNULL(RESULT,'') AS RESULT ", "m_functional", " WHERE ROWID = '" & fRowId & "'")
            ' Nothing is filled when no row matches fRowId.
            If objDs.Tables(0).Rows.Count > 0 Then
                ' The stored total is shown even when per-item answers are absent.
                txtTESTRESULT.Text = objDs.Tables(0).Rows(0).Item("TESTRESULT")
                ' IFNULL in the query turns a missing RESULT into an empty string, so this one
                ' test covers both null and empty. A stored RESULT has the layout AddScore builds:
                ' one digit per item followed by "#", so the digits sit at offsets 0, 2, 4 up to
                ' 18. For "2#1#3#2#3#2#2#1#2#2#", item 1 reads "2", item 2 reads "1" and item 10
                ' reads "2" at offset 18. Each digit then becomes the combo's SelectedIndex
                ' directly, so combo entries are expected in score order from 0.
                If objDs.Tables(0).Rows(0).Item("RESULT") <> "" Then
                    'จะทำเฉพาะที่มีผล TESTRESULT ที่ผ่านมาแบบประเมิน ADL เท่านั้น 
                    txtADL1.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(0, 1)
                    txtADL2.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(2, 1)
                    txtADL3.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(4, 1)
                    txtADL4.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(6, 1)
                    txtADL5.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(8, 1)
                    txtADL6.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(10, 1)
                    txtADL7.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(12, 1)
                    txtADL8.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(14, 1)
                    txtADL9.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(16, 1)
                    txtADL10.Text = objDs.Tables(0).Rows(0).Item("RESULT").ToString.Substring(18, 1)
                    'แสดงใน combo
                    cboADL1.SelectedIndex = CInt(txtADL1.Text)
                    cboADL2.SelectedIndex = CInt(txtADL2.Text)
                    cboADL3.SelectedIndex = CInt(txtADL3.Text)
                    cboADL4.SelectedIndex = CInt(txtADL4.Text)
                    cboADL5.SelectedIndex = CInt(txtADL5.Text)
                    cboADL6.SelectedIndex = CInt(txtADL6.Text)
                    cboADL7.SelectedIndex = CInt(txtADL7.Text)
                    cboADL8.SelectedIndex = CInt(txtADL8.Text)
                    cboADL9.SelectedIndex = CInt(txtADL9.Text)
                    cboADL10.SelectedIndex = CInt(txtADL10.Text)
                End If
            End If
        End If
        'เข้าที่หัวข้อแรก
        txtADL1.Select()
    End Sub
    ''' <summary>
    ''' Enter checks item 1 against 0 to 2. A bad value tints the box pink, sets chkData False and
    ''' keeps focus there. A good value restores the yellow tint, selects the combo entry with that
    ''' index and moves focus to item 2. Other keys do nothing, and any exception raised inside is
    ''' caught and ignored.
    ''' </summary>
    Private Sub txtADL1_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL1.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2"}
                ' Array.IndexOf compares whole strings, so " 1", "01" or an empty box fail the
                ' check even though some of them would convert to a number.
                If Array.IndexOf(chk, txtADL1.Text) = (-1) Then
                    chkData = False
                    txtADL1.BackColor = Color.LightPink
                    Exit Sub
                Else
                    chkData = True
                    txtADL1.BackColor = Color.FromArgb(255, 255, 128)
                    ' The String is converted implicitly to the Integer index; the check above has
                    ' already limited it to a single digit from 0 to 2.
                    cboADL1.SelectedIndex = txtADL1.Text
                    txtADL2.Select()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs the same check as on Enter whenever focus leaves the box by any route, such as Tab or a
    ''' mouse click, but does not move focus. A value typed and then clicked away from is therefore
    ''' still checked and mirrored in the combo.
    ''' </summary>
    Private Sub txtADL1_Leave(sender As Object, e As EventArgs) Handles txtADL1.Leave
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL1.Text) = (-1) Then
            chkData = False
            txtADL1.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL1.BackColor = Color.FromArgb(255, 255, 128)
            cboADL1.SelectedIndex = txtADL1.Text
        End If
    End Sub
    ''' <summary>
    ''' Copies the chosen index into the text box as its digit text, then runs the same check. A
    ''' combo with nothing selected gives -1, which fails. SelectionChangeCommitted is raised only
    ''' by user action, so setting SelectedIndex again below does not re-enter this handler.
    ''' </summary>
    Private Sub cboADL1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL1.SelectionChangeCommitted
        txtADL1.Text = cboADL1.SelectedIndex
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL1.Text) = (-1) Then
            chkData = False
            txtADL1.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL1.BackColor = Color.FromArgb(255, 255, 128)
            cboADL1.SelectedIndex = txtADL1.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 2 accepts only 0 or 1; on success, Enter moves focus to item 3.
    ''' </summary>
    Private Sub txtADL2_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL2.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1"}
                If Array.IndexOf(chk, txtADL2.Text) = (-1) Then
                    chkData = False
                    txtADL2.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 2, with the same 0 or 1 range as its Enter handler.
    ''' </summary>
    Private Sub txtADL2_Leave(sender As Object, e As EventArgs) Handles txtADL2.Leave
        Dim chk As String() = {"0", "1"}
        If Array.IndexOf(chk, txtADL2.Text) = (-1) Then
            chkData = False
            txtADL2.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL2.BackColor = Color.FromArgb(255, 255, 128)
            cboADL2.SelectedIndex = txtADL2.Text
        End If

    End Sub
    ''' <summary>
    ''' Combo path for item 2: a chosen index of 2 or more fails the 0 or 1 check and tints the box
    ''' pink.
    ''' </summary>
    Private Sub cboADL2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL2.SelectionChangeCommitted
        txtADL2.Text = cboADL2.SelectedIndex
        Dim chk As String() = {"0", "1"}
        If Array.IndexOf(chk, txtADL2.Text) = (-1) Then
            chkData = False
            txtADL2.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL2.BackColor = Color.FromArgb(255, 255, 128)
            cboADL2.SelectedIndex = txtADL2.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 3 is one of the two items with four levels, 0 to 3; on success, Enter moves focus to
    ''' item 4.
    ''' </summary>
    Private Sub txtADL3_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL3.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2", "3"}
                If Array.IndexOf(chk, txtADL3.Text) = (-1) Then
                    chkData = False
                    txtADL3.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 3, range 0 to 3.
    ''' </summary>
    Private Sub txtADL3_Leave(sender As Object, e As EventArgs) Handles txtADL3.Leave
        Dim chk As String() = {"0", "1", "2", "3"}
        If Array.IndexOf(chk, txtADL3.Text) = (-1) Then
            chkData = False
            txtADL3.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL3.BackColor = Color.FromArgb(255, 255, 128)
            cboADL3.SelectedIndex = txtADL3.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 3; indexes 0 to 3 pass.
    ''' </summary>
    Private Sub cboADL3_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL3.SelectionChangeCommitted
        txtADL3.Text = cboADL3.SelectedIndex
        Dim chk As String() = {"0", "1", "2", "3"}
        If Array.IndexOf(chk, txtADL3.Text) = (-1) Then
            chkData = False
            txtADL3.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL3.BackColor = Color.FromArgb(255, 255, 128)
            cboADL3.SelectedIndex = txtADL3.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 4 accepts 0 to 2; on success, Enter moves focus to item 5.
    ''' </summary>
    Private Sub txtADL4_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL4.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2"}
                If Array.IndexOf(chk, txtADL4.Text) = (-1) Then
                    chkData = False
                    txtADL4.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 4, range 0 to 2.
    ''' </summary>
    Private Sub txtADL4_Leave(sender As Object, e As EventArgs) Handles txtADL4.Leave
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL4.Text) = (-1) Then
            chkData = False
            txtADL4.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL4.BackColor = Color.FromArgb(255, 255, 128)
            cboADL4.SelectedIndex = txtADL4.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 4; indexes 0 to 2 pass.
    ''' </summary>
    Private Sub cboADL4_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL4.SelectionChangeCommitted
        txtADL4.Text = cboADL4.SelectedIndex
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL4.Text) = (-1) Then
            chkData = False
            txtADL4.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL4.BackColor = Color.FromArgb(255, 255, 128)
            cboADL4.SelectedIndex = txtADL4.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 5 is the other four-level item, 0 to 3; on success, Enter moves focus to item 6.
    ''' </summary>
    Private Sub txtADL5_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL5.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2", "3"}
                If Array.IndexOf(chk, txtADL5.Text) = (-1) Then
                    chkData = False
                    txtADL5.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 5, range 0 to 3.
    ''' </summary>
    Private Sub txtADL5_Leave(sender As Object, e As EventArgs) Handles txtADL5.Leave
        Dim chk As String() = {"0", "1", "2", "3"}
        If Array.IndexOf(chk, txtADL5.Text) = (-1) Then
            chkData = False
            txtADL5.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL5.BackColor = Color.FromArgb(255, 255, 128)
            cboADL5.SelectedIndex = txtADL5.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 5; indexes 0 to 3 pass.
    ''' </summary>
    Private Sub cboADL5_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL5.SelectionChangeCommitted
        txtADL5.Text = cboADL5.SelectedIndex
        Dim chk As String() = {"0", "1", "2", "3"}
        If Array.IndexOf(chk, txtADL5.Text) = (-1) Then
            chkData = False
            txtADL5.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL5.BackColor = Color.FromArgb(255, 255, 128)
            cboADL5.SelectedIndex = txtADL5.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 6 accepts 0 to 2; on success, Enter moves focus to item 7.
    ''' </summary>
    Private Sub txtADL6_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL6.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2"}
                If Array.IndexOf(chk, txtADL6.Text) = (-1) Then
                    chkData = False
                    txtADL6.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 6, range 0 to 2.
    ''' </summary>
    Private Sub txtADL6_Leave(sender As Object, e As EventArgs) Handles txtADL6.Leave
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL6.Text) = (-1) Then
            chkData = False
            txtADL6.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL6.BackColor = Color.FromArgb(255, 255, 128)
            cboADL6.SelectedIndex = txtADL6.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 6; indexes 0 to 2 pass.
    ''' </summary>
    Private Sub cboADL6_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL6.SelectionChangeCommitted
        txtADL6.Text = cboADL6.SelectedIndex
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL6.Text) = (-1) Then
            chkData = False
            txtADL6.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL6.BackColor = Color.FromArgb(255, 255, 128)
            cboADL6.SelectedIndex = txtADL6.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 7 accepts 0 to 2; on success, Enter moves focus to item 8.
    ''' </summary>
    Private Sub txtADL7_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL7.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2"}
                If Array.IndexOf(chk, txtADL7.Text) = (-1) Then
                    chkData = False
                    txtADL7.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 7, range 0 to 2.
    ''' </summary>
    Private Sub txtADL7_Leave(sender As Object, e As EventArgs) Handles txtADL7.Leave
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL7.Text) = (-1) Then
            chkData = False
            txtADL7.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL7.BackColor = Color.FromArgb(255, 255, 128)
            cboADL7.SelectedIndex = txtADL7.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 7; indexes 0 to 2 pass.
    ''' </summary>
    Private Sub cboADL7_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL7.SelectionChangeCommitted
        txtADL7.Text = cboADL7.SelectedIndex
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL7.Text) = (-1) Then
            chkData = False
            txtADL7.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL7.BackColor = Color.FromArgb(255, 255, 128)
            cboADL7.SelectedIndex = txtADL7.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 8 accepts only 0 or 1; on success, Enter moves focus to item 9.
    ''' </summary>
    Private Sub txtADL8_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL8.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1"}
                If Array.IndexOf(chk, txtADL8.Text) = (-1) Then
                    chkData = False
                    txtADL8.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 8, range 0 or 1.
    ''' </summary>
    Private Sub txtADL8_Leave(sender As Object, e As EventArgs) Handles txtADL8.Leave
        Dim chk As String() = {"0", "1"}
        If Array.IndexOf(chk, txtADL8.Text) = (-1) Then
            chkData = False
            txtADL8.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL8.BackColor = Color.FromArgb(255, 255, 128)
            cboADL8.SelectedIndex = txtADL8.Text
        End If

    End Sub
    ''' <summary>
    ''' Combo path for item 8; indexes 0 and 1 pass.
    ''' </summary>
    Private Sub cboADL8_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL8.SelectionChangeCommitted
        txtADL8.Text = cboADL8.SelectedIndex
        Dim chk As String() = {"0", "1"}
        If Array.IndexOf(chk, txtADL8.Text) = (-1) Then
            chkData = False
            txtADL8.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL8.BackColor = Color.FromArgb(255, 255, 128)
            cboADL8.SelectedIndex = txtADL8.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 9 accepts 0 to 2; on success, Enter moves focus to item 10.
    ''' </summary>
    Private Sub txtADL9_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL9.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2"}
                If Array.IndexOf(chk, txtADL9.Text) = (-1) Then
                    chkData = False
                    txtADL9.BackColor = Color.LightPink
                    Exit Sub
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
    ''' Leave-time check for item 9, range 0 to 2.
    ''' </summary>
    Private Sub txtADL9_Leave(sender As Object, e As EventArgs) Handles txtADL9.Leave
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL9.Text) = (-1) Then
            chkData = False
            txtADL9.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL9.BackColor = Color.FromArgb(255, 255, 128)
            cboADL9.SelectedIndex = txtADL9.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 9; indexes 0 to 2 pass.
    ''' </summary>
    Private Sub cboADL9_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL9.SelectionChangeCommitted
        txtADL9.Text = cboADL9.SelectedIndex
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL9.Text) = (-1) Then
            chkData = False
            txtADL9.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            txtADL9.BackColor = Color.FromArgb(255, 255, 128)
            cboADL9.SelectedIndex = txtADL9.Text
        End If
    End Sub
    ''' <summary>
    ''' Item 10 (0 to 2) is the only item whose handlers call AddScore, so the total and fResult are
    ''' rebuilt only when this item is confirmed. An edit to items 1 to 9 made afterwards shows in
    ''' the total only once item 10 is entered, left or chosen again. After a good value, focus goes
    ''' to the total box.
    ''' </summary>
    Private Sub txtADL10_KeyDown(sender As Object, e As KeyEventArgs) Handles txtADL10.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                Dim chk As String() = {"0", "1", "2"}
                If Array.IndexOf(chk, txtADL10.Text) = (-1) Then
                    chkData = False
                    txtADL10.BackColor = Color.LightPink
                    Exit Sub
                Else
                    chkData = True
                    ' If any of the ten boxes cannot be converted, AddScore throws; the Try here
                    ' catches it, and the tint, combo and focus steps below are then skipped.
                    Call AddScore()
                    txtADL10.BackColor = Color.FromArgb(255, 255, 128)
                    cboADL10.SelectedIndex = txtADL10.Text
                    txtTESTRESULT.Select()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Leave-time check for item 10; a passing value also recomputes the total.
    ''' </summary>
    Private Sub txtADL10_Leave(sender As Object, e As EventArgs) Handles txtADL10.Leave
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL10.Text) = (-1) Then
            chkData = False
            txtADL10.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            Call AddScore()
            txtADL10.BackColor = Color.FromArgb(255, 255, 128)
            cboADL10.SelectedIndex = txtADL10.Text
        End If
    End Sub
    ''' <summary>
    ''' Combo path for item 10. AddScore is called both before and after the combo is synced; both
    ''' calls read the same text boxes and give the same result.
    ''' </summary>
    Private Sub cboADL10_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboADL10.SelectionChangeCommitted
        txtADL10.Text = cboADL10.SelectedIndex
        Dim chk As String() = {"0", "1", "2"}
        If Array.IndexOf(chk, txtADL10.Text) = (-1) Then
            chkData = False
            txtADL10.BackColor = Color.LightPink
            Exit Sub
        Else
            chkData = True
            Call AddScore()
            txtADL10.BackColor = Color.FromArgb(255, 255, 128)
            cboADL10.SelectedIndex = txtADL10.Text
            Call AddScore()
        End If
    End Sub

    ''' <summary>
    ''' With chkData True, converts each of the ten boxes with CInt and adds them. For example,
    ''' 2,1,3,2,3,2,2,1,2,2 gives 20, the largest total the ranges allow, stored as text in
    ''' txtTESTRESULT and in fScore. fResult joins the ten texts with "#" after each, giving
    ''' "2#1#3#2#3#2#2#1#2#2#", the layout Load slices at even offsets. With chkData False, both
    ''' shared values are cleared instead, so a later save writes an empty RESULT.
    ''' </summary>
    Private Sub AddScore()
        If chkData = True Then
            txtTESTRESULT.Text = CInt(txtADL1.Text) + CInt(txtADL2.Text) + CInt(txtADL3.Text) + CInt(txtADL4.Text) + CInt(txtADL5.Text) + CInt(txtADL6.Text) + CInt(txtADL7.Text) + CInt(txtADL8.Text) + CInt(txtADL9.Text) + CInt(txtADL10.Text)
            fScore = txtTESTRESULT.Text
            fResult = txtADL1.Text & "#" & txtADL2.Text & "#" & txtADL3.Text & "#" & txtADL4.Text & "#" & txtADL5.Text & "#" & txtADL6.Text & "#" & txtADL7.Text & "#" & txtADL8.Text & "#" & txtADL9.Text & "#" & txtADL10.Text & "#"
        Else
            fScore = ""
            fResult = ""
        End If

    End Sub
    ''' <summary>
    ''' Enter in the total box moves focus to the save button, completing the keyboard path that
    ''' starts at item 1.
    ''' </summary>
    Private Sub txtTESTRESULT_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTESTRESULT.KeyDown
        Try
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                cmdSave.Focus()
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Writes the assessment back only when fAdl is "1", then refreshes fScore from the total box
    ''' and closes. When fAdl is not "1", nothing is stored here and the results stay in fScore and
    ''' fResult.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim i_dtScreen As String 'วันที่ประเมิน


        If fAdl = "1" Then
            ' Builds the update date from the server time text. The first four characters are read
            ' as a number and reduced by 543, then the ten characters from offset 4 are appended,
            ' so a value starting "2567-" becomes one starting "2024-" with the rest unchanged.
            ' The server time is fetched twice, once for each part.
            i_dtScreen = ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4) - 543 & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10)
            ' The total is passed through MySqlHelper.EscapeString before being placed in the SET
            ' clause. RESULT takes fResult as last built by AddScore, STATUS_AF is set to '2', and
            ' the row is chosen by fRowId.
            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_functional", "TESTRESULT = '" & MySqlHelper.EscapeString(txtTESTRESULT.Text) & "', RESULT = '" & fResult & "', USER_REC = '" & vUSERID & "',D_UPDATE = '" & i_dtScreen & "',STATUS_AF = '2' ", "ROWID = '" & fRowId & "'")
        End If

        ' Refreshing fScore from the box means a total typed by hand is also passed on. An empty
        ' box leaves fScore as AddScore set it, and text that CInt cannot convert is ignored the
        ' same way.
        If txtTESTRESULT.Text <> "" Then
            Try
                fScore = CInt(txtTESTRESULT.Text)
            Catch ex As Exception

            End Try
        End If

        ' The form closes whether or not the database row was written.
        Me.Close()
    End Sub

End Class
