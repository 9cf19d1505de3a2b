' Finds and loads a person on the prenatal edit form. On load, it reads the mother's record by
' pPID, builds the window title from her decoded name and the gravida value, chooses update mode
' and fills the provider list. The PID, HN, CID, first-name and surname boxes each offer another
' way to find a person. Every successful lookup stores the matched CID in tmpCID and then calls
' SearchData. Pressing Enter on an empty box moves focus from PID to HN to CID to name. The
' handlers share form-level values (tmpCID, tmpEnter, tmpAdd, pPID, vName, vLname) with the rest
' of the class and set some of them around the dialogs they open.
Option Strict Off
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System
Imports Microsoft.VisualBasic
Imports System.Drawing.Color
Partial Public Class frmPrenatalEdit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal by doubling backslashes first and then single
    ''' quotes, so O'K\x becomes O''K\\x. Nothing is returned unchanged.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function

#Region "Form_Load"
    Private Sub frmPrenatalEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim theDs As DataSet
        If pPID <> "" Then
            ' Reads only the five columns used below, for the person whose PID matches and whose
            ' STATUS_AF is not '8'.
            theDs = ClsBusiness.Lc_Business.SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME", " m_person ", " WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8' ")
            ' tmpCID is assigned before SearchData is called, the same order every lookup path in
            ' this file follows.
            tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString
            SearchData()

            ' The stored prename value is turned into display text by SELECT_NAME_PRENAME; a NULL
            ' column gives an empty prefix.
            If Not IsDBNull(theDs.Tables(0).Rows(0).Item("PRENAME")) Then
                tmpPrename = theDs.Tables(0).Rows(0).Item("PRENAME").ToString
                tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
            Else
                tmpPrename = "" : End If

            ' NAME is run through ModEnCrypt.Decode. If decoding throws, the name becomes empty
            ' instead of stopping the load. If the column is NULL, tmpName keeps whatever value it
            ' already held.
            If Not IsDBNull(theDs.Tables(0).Rows(0).Item("NAME")) Then
                Try
                    tmpName = ModEnCrypt.Decode(theDs.Tables(0).Rows(0).Item("NAME")).ToString
                Catch ex As Exception
                    tmpName = ""
                End Try
            Else : End If

            ' Surname follows the same decode-or-empty rule as NAME.
            If Not IsDBNull(theDs.Tables(0).Rows(0).Item("LNAME")) Then
                Try
                    tmpLName = ModEnCrypt.Decode(theDs.Tables(0).Rows(0).Item("LNAME")).ToString
                Catch ex As Exception
                    tmpLName = ""
                End Try
            End If

            ' Prefix and first name are joined with no space between them. For example, prefix X,
            ' name Y, surname Z and gravida 2 append " XY Z ครรภ์ที่ 2" to the existing title.
            Me.Text = Me.Text & " " & tmpPrename & tmpName & " " & tmpLName & " ครรภ์ที่ " & sGRAVIDA
            lblErrorCode.Text = ""

            ' Update mode and ShowData apply when a gravida value is present, or when a pROWID is
            ' given. With neither, tmpUpdate is left as it was and ShowData is not called.
            If pPID <> "" And sGRAVIDA <> "" Then
                tmpUpdate = True
                ShowData()
            ElseIf pROWID <> "" Then
                tmpUpdate = True
                ShowData()
            Else

            End If
        Else
            ' With no pPID, no person is loaded, but the provider list below is still filled.
            MessageBox.Show("กรุณากำหนดมารดาก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Loads active providers (STATUS '1') ordered by NAME, each labelled "code : prefix name
        ' surname". IFNULL stops a missing prefix from making the whole CONCAT NULL, so code 07
        ' with no prefix and names A and B gives "07 : A B".
        Dim theDsProvider As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", _
                                                       "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                                                       " WHERE A.STATUS = '1' ORDER BY NAME")
        ' The combo is bound only when at least one active provider is returned.
        If theDsProvider.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = theDsProvider.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedValue = 0
            End With
        End If

        ' A preset vPROVIDER_ID replaces the initial selection of 0 and is also copied into
        ' txtPROVIDER.
        If vPROVIDER_ID <> "" Then
            txtPROVIDER.Text = vPROVIDER_ID
            cboPROVIDER.SelectedValue = vPROVIDER_ID
        End If
    End Sub
#End Region

#Region "PID"
    '----KeyDown เพื่อ Search ข้อมูล-----
    Private Sub txtPID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter on an empty PID box moves focus to HN. A value looks up a person whose
                ' STATUS_AF is not '8'.
                If txtPID.Text <> "" Then
                    Dim theDs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(txtPID.Text) & "' AND STATUS_AF <> '8'")
                    ' Exactly one match loads that person. Several matches are reported as an
                    ' error and nothing is loaded.
                    If theDs.Tables(0).Rows.Count = 1 Then 'ถ้าพบ 1 รายการ
                        tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString 'กำหนดค่า CID 
                        SearchData() 'เรียก sub SearchData แสดงผลข้อมูล
                    ElseIf theDs.Tables(0).Rows.Count > 1 Then 'ถ้าพบมากกว่า 1 รายการ
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else 'ถ้าไม่พบข้อมูล
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ' No match shows a warning and clears the form.
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            ' Any exception during the lookup is shown to the user in a message box.
            MessageBox.Show(ex.Message, "")
        End Try

    End Sub
#End Region

#Region "HN"
    '----KeyDown เพื่อ Search ข้อมูล-----
    Private Sub txtHN_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' Same one-match rule as the PID box, keyed on HN. An empty HN moves focus to the
                ' CID box.
                If txtHN.Text <> "" Then
                    Dim theDs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & EscapeSqlText(txtHN.Text) & "' AND STATUS_AF <> '8'")
                    If theDs.Tables(0).Rows.Count = 1 Then 'ถ้าพบ 1 รายการ
                        tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString 'กำหนดค่า CID 
                        SearchData() 'เรียก sub แสดงผลข้อมูล
                    ElseIf theDs.Tables(0).Rows.Count > 1 Then 'ถ้าพบมากกว่า 1 รายการ
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else 'ถ้าไม่พบข้อมูล
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    txtCID.Select()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "")
        End Try
    End Sub
#End Region

#Region "txtCID"
    '----KeyDown เพื่อ Search ข้อมูล-----
    Private Sub txtCID_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCID.KeyDown
        ' Any exception in this handler is caught and ignored, with no message shown.
        Try
            If e.KeyCode = Keys.Enter Then
                ' Setting tmpEnter lets txtCID_Leave know this lookup has already run, so leaving
                ' the box afterwards does not query again.
                tmpEnter = True
                ' Underscores and spaces are stripped, so a box holding only those characters
                ' counts as empty and focus moves to the name box.
                If txtCID.Text.Replace("_", "").Replace(" ", "") = "" Then
                    txtName.Select()
                Else
                    ' The cleaned CID goes through ModEnCrypt.Encode before the comparison, so the
                    ' match is made on the encoded value.
                    Dim theDs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
                    If theDs.Tables(0).Rows.Count = 1 Then 'ถ้าพบ 1 รายการ
                        tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString 'กำหนดค่า CID 
                        SearchData() 'เรียก sub แสดงผลข้อมูล
                    ElseIf theDs.Tables(0).Rows.Count > 1 Then 'ถ้าพบมากกว่า 1 รายการ
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else 'ถ้าไม่พบข้อมูล
                        ' No match offers to register a new person. Yes clears the form, sets
                        ' tmpAdd and opens frmPersonAdd modally. No leaves the form as it is.
                        If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่" & vbCrLf & "หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            Dim tmp As String = ""
                            tmp = txtCID.Text 'เก็บค่าที่ค้นหาไว้ ก่อน Clear ข้อมูล
                            ClearData() 'clear data
                            tmpAdd = True
                            Dim frm As New frmPersonAdd
                            frm.ShowDialog()
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtCID_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCID.Leave
        ' Runs the same CID lookup as Enter, but only while tmpEnter is False, so leaving the box
        ' without pressing Enter still searches. Exceptions are not caught here.
        If tmpEnter = False Then
            Dim theDs As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID", "m_person", "WHERE CID = '" & ModEnCrypt.Encode(txtCID.Text.Replace("_", "").Replace(" ", "")) & "' AND STATUS_AF <> '8'")
            If theDs.Tables(0).Rows.Count = 1 Then 'ถ้าพบ 1 รายการ
                tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString 'กำหนดค่า CID 
                SearchData() 'เรียก sub แสดงผลข้อมูล
            ElseIf theDs.Tables(0).Rows.Count > 1 Then 'ถ้าพบมากกว่า 1 รายการ
                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else 'ถ้าไม่พบข้อมูล
                If MessageBox.Show("ไม่มีข้อมูลตามเลขประชาชนนี้ ต้องการเพิ่มข้อมูลหรือไม่ หากต้องการเพิ่มกด Yes หากไม่ต้องการกด No", vProgram, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim tmp As String = ""
                    tmp = txtCID.Text 'เก็บค่าที่ค้นหาไว้ ก่อน Clear ข้อมูล
                    ClearData() 'clear data
                    tmpAdd = True
                    Dim frm As New frmPersonAdd
                    frm.ShowDialog()
                Else
                    Exit Sub
                End If
            End If
        End If
    End Sub

#End Region

#Region "Name"
    Private Sub txtName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' The name search starts only when the PID and CID boxes are empty and SearchForm
                ' is empty.
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtName.Text <> "" Then
                        ' vName carries the typed name while frmNameSearch is shown modally, and
                        ' is reset to empty once the dialog closes.
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vName = ""
                        ' If pPID is non-empty after the dialog closes, the person is reloaded by
                        ' PID under the same one-match rule as the PID box.
                        If pPID <> "" Then
                            Dim theDs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8'")
                            If theDs.Tables(0).Rows.Count = 1 Then 'ถ้าพบ 1 รายการ
                                tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString 'กำหนดค่า CID 
                                SearchData() 'เรียก sub แสดงผลข้อมูล
                            ElseIf theDs.Tables(0).Rows.Count > 1 Then 'ถ้าพบมากกว่า 1 รายการ
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else 'ถ้าไม่พบข้อมูล
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub txtLName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLName.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                'เงื่อนไขเพื่อ รองรับการค้นหาชื่อไหม่น ขณะ clear
                If txtPID.Text = "" And txtPID.Text = "" And txtCID.Text.Replace("_", "").Replace(" ", "") = "" And SearchForm = "" Then
                    If txtLName.Text <> "" Then
                        ' Both surname and first name are set before the dialog opens; only vLname
                        ' is reset afterwards.
                        vLname = txtLName.Text
                        vName = txtName.Text
                        Dim frm As New frmNameSearch
                        frm.ShowDialog()
                        vLname = ""
                        ' A non-empty pPID after the dialog reloads the person by PID. Several
                        ' matches or none each show a message and exit.
                        If pPID <> "" Then
                            Dim theDs As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & EscapeSqlText(pPID) & "' AND STATUS_AF <> '8'")
                            If theDs.Tables(0).Rows.Count = 1 Then 'ถ้าพบ 1 รายการ
                                tmpCID = theDs.Tables(0).Rows(0).Item("CID").ToString 'กำหนดค่า CID 
                                SearchData() 'เรียก sub แสดงผลข้อมูล
                            ElseIf theDs.Tables(0).Rows.Count > 1 Then 'ถ้าพบมากกว่า 1 รายการ
                                MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Exit Sub
                            Else 'ถ้าไม่พบข้อมูล
                                MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                Exit Sub
                            End If
                        End If
                        ' pPID is cleared only when a single match was loaded or pPID was already
                        ' empty. The error branches exit before this line and leave pPID set.
                        pPID = ""
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class
