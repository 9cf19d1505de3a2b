' Runs the doctor's physical-exam form for one patient. On load it lists that patient's service
' visits, sets up the grids and fills the visual-acuity and pinhole combo boxes from the l_va
' lookup table. It then restores the exam text, the diagnosis remark, the six body-system ratings
' and the eye readings, either from the saved n_service_remark row for sSEQ or from the in-memory
' s-prefixed values. The combos must be bound to a unit's list before the saved readings are
' selected in them. Clicking or reselecting a visit in ListView1 hands control to Listview1Action.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Globalization

Partial Public Class frmPhysicalExamDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Six body-system groups each have three radio buttons. A stored code "1", "2" or "3" checks
    ''' the button with the same suffix, so HEENT = "2" checks optHEENT2.
    ''' </summary>
    Friend WithEvents optNEURO3 As System.Windows.Forms.RadioButton
    Friend WithEvents optNEURO2 As System.Windows.Forms.RadioButton
    Friend WithEvents optNEURO1 As System.Windows.Forms.RadioButton
    Friend WithEvents optEXT3 As System.Windows.Forms.RadioButton
    Friend WithEvents optEXT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optEXT1 As System.Windows.Forms.RadioButton
    Friend WithEvents optAB3 As System.Windows.Forms.RadioButton
    Friend WithEvents optAB2 As System.Windows.Forms.RadioButton
    Friend WithEvents optAB1 As System.Windows.Forms.RadioButton
    Friend WithEvents optLUNG3 As System.Windows.Forms.RadioButton
    Friend WithEvents optLUNG2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLUNG1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEART3 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEART2 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEART1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEENT3 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEENT2 As System.Windows.Forms.RadioButton
    Friend WithEvents optHEENT1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Holds the free-text examination; load fills it from the saved EXAM or from sExResult, then
    ''' gives it focus.
    ''' </summary>
    Friend WithEvents txtExam As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ListView1 lists visits, with a hidden SEQ column and the service date. ListView2 to
    ''' ListView5 only get their columns and view settings here.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' The order matters. The M-unit lists must be bound before the saved-row branch can rebind
    ''' them to F, and both must come before any SelectedValue is applied at the end.
    ''' </summary>
    Private Sub frmPhysicalExamDoctor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ShearchPerson()
        Panel7.Visible = False
        Label7.Text = ""
        With ListView1
            ' A zero-width column keeps SEQ as the item text, so it can still be read from the
            ' item but is not shown.
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันทีรับบริการ", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        With ListView2
            .Columns.Add("ประเภท", 80, HorizontalAlignment.Center)
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            ' ListView2 ends up with four columns, and the last two share the same header text.
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        With ListView3
            .Columns.Add("รายการยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 80, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 80, HorizontalAlignment.Left)
            .Columns.Add("วิธีใช้", 300, HorizontalAlignment.Left)
            .Columns.Add("ผู้จ่ายยา", 200, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True
        With ListView4
            .Columns.Add("รหัส", 80, HorizontalAlignment.Center)
            .Columns.Add("ความหมาย", 300, HorizontalAlignment.Left)
            .Columns.Add("ผู้ทำหัตถการ", 200, HorizontalAlignment.Left)
        End With
        ListView4.View = View.Details
        ListView4.GridLines = True
        With ListView5
            .Columns.Add("รายการตรวจ", 150, HorizontalAlignment.Left)
            .Columns.Add("ผลการตรวจ", 200, HorizontalAlignment.Left)
        End With
        ListView5.View = View.Details
        ListView5.GridLines = True
        ' Lists all visits of pPID, newest DATE_SERV first. pPID is escaped with
        ' MySqlHelper.EscapeString before it is joined into the WHERE text.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("SEQ,DATE_SERV", " m_service ", " WHERE PID = '" & MySqlHelper.EscapeString(pPID) & "' ORDER BY DATE_SERV DESC")
        ' With no visits the list is only cleared, so DisplayData never sees an empty set.
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

        ' Each combo gets its own query result. ComboBoxes bound to one shared DataTable would
        ' share a binding position, so picking a value in one would move the others. If the lookup
        ' is empty, that combo is left unbound.
        Dim dsLVA As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If dsLVA.Tables(0).Rows.Count > 0 Then
            With cboLVA
                .DataSource = dsLVA.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim dsRVA As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If dsRVA.Tables(0).Rows.Count > 0 Then
            With cboRVA
                .DataSource = dsRVA.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        ' The pinhole combos use the same UNIT = 'M' acuity list as the VA combos.
        Dim dsLUNGPH As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If dsLUNGPH.Tables(0).Rows.Count > 0 Then
            With cboL_PH
                .DataSource = dsLUNGPH.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        Dim dsABPH As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'M' ORDER BY ROWID")
        If dsABPH.Tables(0).Rows.Count > 0 Then
            With cboR_PH
                .DataSource = dsABPH.Tables(0)
                .DisplayMember = "VA"
                .ValueMember = "VA"
                .SelectedIndex = 0
            End With
        End If

        ' A non-empty sSEQ means a remark row may already exist. Otherwise the form is rebuilt
        ' from the values held in the s-prefixed variables.
        If sSEQ <> "" Then
            ' IFNULL turns a NULL in a VA field into an empty string. The later comparisons and
            ' SelectedValue assignments then never receive DBNull. HEENT through NEURO are not
            ' wrapped, so they need the IsDBNull checks below.
            Dim ds3 As DataSet = Lc_Business.SELECT_TABLE("DX_REMARK,EXAM,HEENT,HEART,LUNG,AB,EXT,NEURO,IFNULL(VA_UNIT,'') AS VA_UNIT,IFNULL(l_va,'') AS l_va,IFNULL(R_VA,'') AS R_VA,IFNULL(L_PH,'') AS L_PH,IFNULL(R_PH,'') AS R_PH", "n_service_remark", " WHERE SEQ = '" & MySqlHelper.EscapeString(sSEQ) & "'")
            If ds3.Tables(0).Rows.Count > 0 Then
                ' A NULL remark or exam leaves the text box as it was.
                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("DX_REMARK")) Then
                    txtDx_Remark.Text = ds3.Tables(0).Rows(0).Item("DX_REMARK")
                End If
                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("EXAM")) Then
                    txtExam.Text = ds3.Tables(0).Rows(0).Item("EXAM")
                End If

                ' Codes "1" and "2" pick the first or second button. Any other value, and a NULL
                ' column, checks option 3. For example "" and "9" both check optHEENT3. The same
                ' rule repeats for HEART, LUNG, AB, EXT and NEURO.
                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("HEENT")) Then
                    Dim sHEENTvalue = ds3.Tables(0).Rows(0).Item("HEENT")
                    If sHEENTvalue = "1" Then
                        optHEENT1.Checked = True
                    ElseIf sHEENTvalue = "2" Then
                        optHEENT2.Checked = True
                    ElseIf sHEENTvalue = "3" Then
                        optHEENT3.Checked = True
                    Else
                        optHEENT3.Checked = True
                    End If
                Else
                    optHEENT3.Checked = True
                End If

                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("HEART")) Then
                    Dim sHEARTvalue = ds3.Tables(0).Rows(0).Item("HEART")
                    If sHEARTvalue = "1" Then
                        optHEART1.Checked = True
                    ElseIf sHEARTvalue = "2" Then
                        optHEART2.Checked = True
                    ElseIf sHEARTvalue = "3" Then
                        optHEART3.Checked = True
                    Else
                        optHEART3.Checked = True
                    End If
                Else
                    optHEART3.Checked = True
                End If

                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("LUNG")) Then
                    Dim sLUNGvalue = ds3.Tables(0).Rows(0).Item("LUNG")
                    If sLUNGvalue = "1" Then
                        optLUNG1.Checked = True
                    ElseIf sLUNGvalue = "2" Then
                        optLUNG2.Checked = True
                    ElseIf sLUNGvalue = "3" Then
                        optLUNG3.Checked = True
                    Else
                        optLUNG3.Checked = True
                    End If
                Else
                    optLUNG3.Checked = True
                End If

                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("AB")) Then
                    Dim sABvalue = ds3.Tables(0).Rows(0).Item("AB")
                    If sABvalue = "1" Then
                        optAB1.Checked = True
                    ElseIf sABvalue = "2" Then
                        optAB2.Checked = True
                    ElseIf sABvalue = "3" Then
                        optAB3.Checked = True
                    Else
                        optAB3.Checked = True
                    End If
                Else
                    optAB3.Checked = True
                End If

                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("EXT")) Then
                    Dim sEXTvalue = ds3.Tables(0).Rows(0).Item("EXT")
                    If sEXTvalue = "1" Then
                        optEXT1.Checked = True
                    ElseIf sEXTvalue = "2" Then
                        optEXT2.Checked = True
                    ElseIf sEXTvalue = "3" Then
                        optEXT3.Checked = True
                    Else
                        optEXT3.Checked = True
                    End If
                Else
                    optEXT3.Checked = True
                End If

                If Not IsDBNull(ds3.Tables(0).Rows(0).Item("NEURO")) Then
                    Dim sNeurovalue = ds3.Tables(0).Rows(0).Item("NEURO")
                    If sNeurovalue = "1" Then
                        optNEURO1.Checked = True
                    ElseIf sNeurovalue = "2" Then
                        optNEURO2.Checked = True
                    ElseIf sNeurovalue = "3" Then
                        optNEURO3.Checked = True
                    Else
                        optNEURO3.Checked = True
                    End If
                Else
                    optNEURO3.Checked = True
                End If

                ' Only "M" keeps the lists bound above. Any other value, including the empty
                ' string IFNULL gives for a NULL, checks RadioButton1 and rebinds all four combos
                ' to the UNIT = 'F' list.
                If ds3.Tables(0).Rows(0).Item("VA_UNIT") = "M" Then
                    RadioButton2.Checked = True
                Else
                    RadioButton1.Checked = True
                    ' Only the two VA combos are cleared first. The pinhole combos get their new
                    ' DataSource assigned directly.
                    cboLVA.DataSource = Nothing
                    cboRVA.DataSource = Nothing
                    Dim dsLVA2 As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If dsLVA2.Tables(0).Rows.Count > 0 Then
                        With cboLVA
                            .DataSource = dsLVA2.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                    Dim dsRVA2 As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If dsRVA2.Tables(0).Rows.Count > 0 Then
                        With cboRVA
                            .DataSource = dsRVA2.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                    Dim dsLUNGPH2 As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If dsLUNGPH2.Tables(0).Rows.Count > 0 Then
                        With cboL_PH
                            .DataSource = dsLUNGPH2.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If

                    Dim dsABPH2 As DataSet = Lc_Business.SELECT_TABLE("*", "l_va", " WHERE UNIT = 'F' ORDER BY ROWID")
                    If dsABPH2.Tables(0).Rows.Count > 0 Then
                        With cboR_PH
                            .DataSource = dsABPH2.Tables(0)
                            .DisplayMember = "VA"
                            .ValueMember = "VA"
                            .SelectedIndex = 0
                        End With
                    End If
                End If
                ' These run after the right unit's list is bound, so each stored value is looked
                ' up in that list's VA column. l_va and R_VA fill the VA combos, and L_PH and R_PH
                ' fill the pinhole combos.
                cboLVA.SelectedValue = ds3.Tables(0).Rows(0).Item("l_va")
                cboRVA.SelectedValue = ds3.Tables(0).Rows(0).Item("R_VA")
                cboL_PH.SelectedValue = ds3.Tables(0).Rows(0).Item("L_PH")
                cboR_PH.SelectedValue = ds3.Tables(0).Rows(0).Item("R_PH")
            End If
        Else
            ' Unlike the saved-row path, a body-system value other than "1" to "3" checks nothing
            ' here, so that group keeps its designer default.
            txtExam.Text = sExResult
            txtDx_Remark.Text = sDxResult
            If sHEENT = "1" Then
                optHEENT1.Checked = True
            ElseIf sHEENT = "2" Then
                optHEENT2.Checked = True
            ElseIf sHEENT = "3" Then
                optHEENT3.Checked = True
            End If
            If sHEART = "1" Then
                optHEART1.Checked = True
            ElseIf sHEART = "2" Then
                optHEART2.Checked = True
            ElseIf sHEART = "3" Then
                optHEART3.Checked = True
            End If
            If sLUNG = "1" Then
                optLUNG1.Checked = True
            ElseIf sLUNG = "2" Then
                optLUNG2.Checked = True
            ElseIf sLUNG = "3" Then
                optLUNG3.Checked = True
            End If
            If sAB = "1" Then
                optAB1.Checked = True
            ElseIf sAB = "2" Then
                optAB2.Checked = True
            ElseIf sAB = "3" Then
                optAB3.Checked = True
            End If
            If sExt = "1" Then
                optEXT1.Checked = True
            ElseIf sExt = "2" Then
                optEXT2.Checked = True
            ElseIf sExt = "3" Then
                optEXT3.Checked = True
            End If
            If sNeuro = "1" Then
                optNEURO1.Checked = True
            ElseIf sNeuro = "2" Then
                optNEURO2.Checked = True
            ElseIf sNeuro = "3" Then
                optNEURO3.Checked = True
            End If

            ' Only "F" checks RadioButton1, and anything else checks RadioButton2. On this path
            ' the combos stay bound to the UNIT = 'M' lists from above.
            If sVAUnit = "F" Then
                RadioButton1.Checked = True
            Else
                RadioButton2.Checked = True
            End If

            ' An empty reading is skipped, so the combo keeps the first item that was selected
            ' when it was bound.
            If sVAleft <> "" Then
                cboLVA.SelectedValue = sVAleft
            End If

            If sVARight <> "" Then
                cboRVA.SelectedValue = sVARight
            End If

            If sPHleft <> "" Then
                cboL_PH.SelectedValue = sPHleft
            End If

            If sPHRight <> "" Then
                cboR_PH.SelectedValue = sPHRight
            End If

        End If

        ' Focus lands on the exam text for either path.
        txtExam.Select()
    End Sub

    ''' <summary>
    ''' Fills ListView1 with one row per visit in dataset order. BeginUpdate and EndUpdate hold off
    ''' redrawing while the rows are added. Any failure, such as a date string that cannot be
    ''' parsed, is shown in a message box captioned Error002.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)

        Dim strArray As String() = Nothing
        Dim lvi As ListViewItem
        Try

            ListView1.Items.Clear()
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(i)

                ' The item text is SEQ, in the zero-width column, and the date goes in as its one
                ' subitem.
                lvi = ListView1.Items.Add(dr("SEQ"))

                ' An empty DATE_SERV gets a blank subitem so the row still has two columns.
                If dr("DATE_SERV") <> "" Then
                    ' DATE_SERV is read as yyyyMMdd with the year raised by 543 before parsing.
                    ' For example "20240115" becomes "2567" & "0115" = "25670115", which is parsed
                    ' and then shown as "d MMM yyyy" under the current culture. The value needs at
                    ' least eight characters, or Substring throws.
                    Dim dtAdmdate = DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                    lvi.SubItems.Add(dtAdmdate.ToString("d MMM yyyy"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' Shades rows 0, 2, 4 and so on, giving alternate row banding.
                If lvi.Index Mod 2 = 0 Then
                    lvi.BackColor = Color.AliceBlue
                End If

            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Click and ItemSelectionChanged both call Listview1Action. ItemSelectionChanged fires for the
    ''' deselected item as well as the newly selected one, so one click that changes the selection
    ''' can run it several times.
    ''' </summary>
    Private Sub ListView1_Click(sender As System.Object, e As System.EventArgs) Handles ListView1.Click
        Call Listview1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As System.Object, e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Call Listview1Action()
    End Sub

End Class
