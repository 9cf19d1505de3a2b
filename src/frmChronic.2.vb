' Runs a form for looking up a person and working with their chronic disease records. Load builds
' the list columns, binds the village and discharge-type combos from lookup tables, and puts focus
' on the search box chosen by vPSEARCH. Pressing Enter in the PID or HN box queries m_person. When
' exactly one person is found, their CID is stored in tmpCID and SearchData is called. Form keys
' reset the screen (F12) or hide the code pick list (Escape), and the handlers share state through
' tmpCID, tmpShowData and the global settings vPSEARCH and vICD10TH.
Partial Class frmChronic
    Inherits System.Windows.Forms.Form

    Private Sub frmChronic_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode

            ' Escape only hides the code pick list ListView5 and leaves the entered data as it is.
            Case Keys.Escape
                If ListView5.Visible = True Then
                    ListView5.Visible = False
                End If

            Case Keys.F12
                ' F12 clears both the person fields and the chronic record fields. It then returns
                ' focus to the search box picked by vPSEARCH, using the same 1–4 mapping as Load.
                ClearData() : ClearDataCHRONIC()
                If vPSEARCH = "1" Then
                    txtPID.Select()
                ElseIf vPSEARCH = "2" Then
                    txtHN.Select()
                ElseIf vPSEARCH = "3" Then
                    txtCID.Select()
                ElseIf vPSEARCH = "4" Then
                    txtName.Select()
                End If
        End Select
    End Sub

    Private Sub frmChronic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet
        Button2.Enabled = False

        'E-Clain
        If vICD10TH = "1" Then
            icdTHAI = "1" : icdTHAI2 = "0"
        Else
            icdTHAI = "0" : icdTHAI2 = "1"
        End If

        Label17.Text = "" : Label4.Text = "" : Label15.Text = "" : Label9.Text = ""

        ListView5.Visible = False
        lblErrorCode.Text = ""

        picPdx.Visible = False

        '*************************************************************
        With Me.ListView1
            ' Zero-width columns (ROWID, PID, HN, CODE_ID) keep row keys hidden inside each item.
            ' Subitem positions follow this Add order, so code that reads the items depends on it.
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่พบ", 100, HorizontalAlignment.Center)
            .Columns.Add("โรคเรื้อรัง", 300, HorizontalAlignment.Left)
            .Columns.Add("สถานะ", 100, HorizontalAlignment.Center)
            .Columns.Add("วันที่จำหน่าย", 100, HorizontalAlignment.Center)
            .Columns.Add("ปรับปรุงเมื่อ", 150, HorizontalAlignment.Left)
            .Columns.Add("CODE_ID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = Windows.Forms.View.Details
        ListView1.GridLines = True
        '*************************************************************
        With Me.ListView5
            .Columns.Add("รหัส", 60, HorizontalAlignment.Center)
            ' Of the two description columns, only one gets width 450 and the other gets 0. Which
            ' one is visible follows the same vICD10TH test as the icdTHAI flags.
            If vICD10TH = "1" Then
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
            Else
                .Columns.Add("คำอธิบาย ", 0, HorizontalAlignment.Left)
                .Columns.Add("คำอธิบาย ", 450, HorizontalAlignment.Left)
            End If
        End With
        ListView5.View = Windows.Forms.View.Details
        ListView5.GridLines = True
        '*************************************************************

        'พื้นที่รับผิดชอบ
        ds = ClsBusiness.Lc_Business.SELECT_TABLE _
        ("CONCAT(A.TAMBOL_ID,VILLAGE) AS TV,CONCAT(VILLAGE,' ',TAMBOL_NAME) AS VILLNAME", _
         "l_area A JOIN l_cat B ON(A.PROVINCE_ID = B.PROVINCE_ID AND A.AMPHUR_ID = B.AMPHUR_ID AND A.TAMBOL_ID = B.TAMBOL_ID)", _
         " ORDER BY A.TAMBOL_ID,A.VILLAGE")
        ' The guard matters because setting SelectedIndex to 0 on an empty list throws. The value
        ' member TV joins TAMBOL_ID and VILLAGE into one key.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboVillage
                .DataSource = ds.Tables(0)
                .DisplayMember = "VILLNAME"
                .ValueMember = "TV"
                .SelectedIndex = 0
            End With
        End If

        'ประเภท
        ds = ClsBusiness.Lc_Business.SELECT_TABLE _
                    ("TYPEDISCH_CODE,CONCAT(TYPEDISCH_CODE,' : ',TYPEDISCH_DESC) AS TYPEDISCH_DESC", _
                     "l_typedisch ", _
                     " WHERE STATUS = '1' ORDER BY TYPEDISCH_CODE")
        ' Only discharge types with STATUS '1' are loaded, ordered by code.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboTYPEDISCH
                .DataSource = ds.Tables(0)
                .DisplayMember = "TYPEDISCH_DESC"
                .ValueMember = "TYPEDISCH_CODE"
                .SelectedIndex = 0
            End With
        End If


        'ค้นหา
        If vPSEARCH = "1" Then
            txtPID.Select()
        ElseIf vPSEARCH = "2" Then
            txtHN.Select()
        ElseIf vPSEARCH = "3" Then
            txtCID.Select()
        ElseIf vPSEARCH = "4" Then
            txtName.Select()
        End If

        CheckError()
        ' Delete and Save start disabled, after CheckError has run.
        cmdDel.Enabled = False : cmdSave.Enabled = False
    End Sub

    Private Sub txtPID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPID.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                ' tmpShowData is reset on every Enter, before any lookup runs.
                tmpShowData = False
                If txtPID.Text <> "" Then
                    ' Backslashes and single quotes are doubled before the text is placed inside
                    ' the quoted literal. Persons with STATUS_AF '8' are excluded.
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    ' Only a single match loads data. More than one match shows an error and
                    ' leaves the fields untouched, and no match warns and clears the form.
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ClearData()
                        Exit Sub
                    End If
                Else
                    ' Enter on an empty PID box moves focus to HN.
                    txtHN.Select()
                End If
            End If
        Catch ex As Exception
            ' Any failure, including a database error, is shown as a plain message with an empty
            ' caption.
            MessageBox.Show(ex.Message, "")
        End Try

    End Sub

    Private Sub txtHN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHN.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then
                tmpShowData = False
                ' This follows the same flow as the PID handler but matches on HN. An empty box
                ' passes focus on to CID.
                If txtHN.Text <> "" Then
                    Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE HN = '" & txtHN.Text.Replace("\", "\\").Replace("'", "''") & "' AND STATUS_AF <> '8'")
                    If ds.Tables(0).Rows.Count = 1 Then
                        tmpCID = ds.Tables(0).Rows(0)("CID").ToString
                        SearchData()
                    ElseIf ds.Tables(0).Rows.Count > 1 Then
                        MessageBox.Show("มีข้อมูลมากกว่า 1 รายการ!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("ไม่มีข้อมูล ลองค้นหาจากเงื่อนไขอื่นๆ!!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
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


End Class
