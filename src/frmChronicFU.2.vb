' Loads one patient's chronic-disease follow-up records from m_chronicfu for the patient in pPID
' and shows them in a list. Load builds the list columns, then calls Showdata, which queries every
' row except those with STATUS_AF 8, newest first, and hands them to DisplayData. It then calls
' ShowGraph, which passes the latest twelve rows, oldest first, to DisplayData2. After that it
' fills the entry fields from the record named by sSEQ or from the passed-in s* values, and binds
' the provider, smoking and alcohol combo boxes. Dates are stored as Gregorian yyyyMMdd strings
' and shown with 543 added to the year.
Imports System.Globalization
Partial Public Class frmChronicFU
    Inherits System.Windows.Forms.Form


    Private Sub frmChronicFU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The chart starts hidden, and nothing in this method makes it visible.
        Chart1.Visible = False
        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim ds3 As New DataSet
        Dim ds4 As New DataSet

        ' Saving stays off while an existing record is loading; it is switched on again once the
        ' fields are filled.
        If sSEQ <> "" Then
            cmdSave.Enabled = False
        End If

        With ListView1
            ' The first column holds only the screening-type icon. ROWID and DATE_SERV have width
            ' 0, so they keep the key and raw date without showing them. The order of these
            ' columns must match the order in which DisplayData adds subitems.
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่ติดตาม", 100, HorizontalAlignment.Center)
            .Columns.Add("น้ำหนัก", 80, HorizontalAlignment.Center)
            .Columns.Add("ส่วนสูง", 80, HorizontalAlignment.Center)
            .Columns.Add("เส้นรอบเอว", 80, HorizontalAlignment.Center)
            .Columns.Add("BP", 80, HorizontalAlignment.Center)
            .Columns.Add("ตรวจเท้า", 120, HorizontalAlignment.Center)
            .Columns.Add("ตรวจตา", 120, HorizontalAlignment.Center)
            .Columns.Add("ระดับน้ำตาล", 120, HorizontalAlignment.Center)
            .Columns.Add("HBA1C", 120, HorizontalAlignment.Center)
            .Columns.Add("ผู้ให้บริการ", 250, HorizontalAlignment.Left)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
        ' The list and graph are filled before any combo box is bound, so they do not depend on
        ' the combo contents.
        Showdata()
        ShowGraph()

        ' Lists active providers as "code : prename name lname". IFNULL keeps a missing prename
        ' from turning the whole MySQL CONCAT result into NULL.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("PROVIDER,CONCAT(PROVIDER,' : ',IFNULL(B.PRENAME,''),NAME,' ',LNAME) AS PROVIDER_NAME", "m_provider A LEFT JOIN l_prename B ON(A.PRENAME = B.PRENAME_CODE)", _
                                           " WHERE A.STATUS = '1'" & _
                                           " ORDER BY NAME")
        ' With no active providers, the combo stays unbound, and the later SelectedValue
        ' assignments select nothing.
        If ds.Tables(0).Rows.Count > 0 Then
            With cboPROVIDER
                .DataSource = ds.Tables(0)
                .DisplayMember = "PROVIDER_NAME"
                .ValueMember = "PROVIDER"
                .SelectedIndex = 0
            End With
        End If

        ' A provider passed in replaces the default first entry. When an existing record is
        ' loaded, its stored PROVIDER replaces it again.
        If sPROVIDER <> "" Then
            txtPROVIDER.Text = sPROVIDER
            cboPROVIDER.SelectedValue = sPROVIDER
        End If

        ' There are three paths. A saved row for sSEQ gives edit mode. An sSEQ with no saved row
        ' gives a new record prefilled from the passed values. No sSEQ gives view-only mode with
        ' saving disabled.
        If sSEQ <> "" Then

            ' At most one row is expected for a PID/SEQ pair, and only the first row is read.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_chronicfu", _
                                           " WHERE PID = '" & pPID & "' AND SEQ = '" & sSEQ & "'")
            If ds.Tables(0).Rows.Count > 0 Then
                ' Converts the stored Gregorian date to a Buddhist-era date. For example,
                ' "20240315" gives "2024" + 543 = 2567; joined with "0315" this becomes
                ' "25670315", which is parsed as yyyyMMdd and shown as "15/03/2567".
                txtDATE_SERV.Text = DateTime.ParseExact(ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(0, 4) + 543 & ds.Tables(0).Rows(0).Item("DATE_SERV").Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                ' The row key is kept for a later update of this same record.
                tmpRowID = ds.Tables(0).Rows(0).Item("ROWID")

                ' Each nullable column is copied only when it has a value; otherwise the text box
                ' keeps its current contents.
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("WEIGHT")) Then
                    txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("HEIGHT")) Then
                    txtHEIGHT.Text = ds.Tables(0).Rows(0).Item("HEIGHT")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("WAIST_CM")) Then
                    txtWAIST_CM.Text = ds.Tables(0).Rows(0).Item("WAIST_CM")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("SBP")) Then
                    txtSBP.Text = ds.Tables(0).Rows(0).Item("SBP")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("DBP")) Then
                    txtDBP.Text = ds.Tables(0).Rows(0).Item("DBP")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("FOOT")) Then
                    txtFOOT.Text = ds.Tables(0).Rows(0).Item("FOOT")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("RETINA")) Then
                    txtRETINA.Text = ds.Tables(0).Rows(0).Item("RETINA")
                End If
                If Not IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) Then
                    txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER")
                    cboPROVIDER.SelectedValue = txtPROVIDER.Text
                End If
                ' CheckData runs only after all fields are filled. tmpUPDATE marks that an
                ' existing record is being edited rather than a new one added.
                Call CheckData()
                tmpUPDATE = True
            Else
                ' No saved row matches sSEQ, so measurements come from the values passed in. Foot,
                ' retina and provider are not prefilled here, and the cursor starts on the
                ' systolic pressure box.
                txtHEIGHT.Text = sHEIGHT
                txtWEIGHT.Text = sWEIGHT
                txtWAIST_CM.Text = sWAIST_CM
                txtSBP.Text = sSBP
                txtDBP.Text = sDBP
                txtDATE_SERV.Text = sDATE_SERV
                txtSBP.Select()
            End If
            cmdSave.Enabled = True
        Else
            txtDATE_SERV.Text = sDATE_SERV
            Call CheckData()
            cmdSave.Enabled = False
        End If

        ' AND binds tighter than OR here, so STATUS = '1' limits only the 1B50 prefix; codes 1B51
        ' and 1B52 are listed whatever their STATUS.
        ds4 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", _
                                      " WHERE STATUS = '1' AND PPSPECIAL_CODE LIKE '1B50%' OR PPSPECIAL_CODE = '1B51' OR PPSPECIAL_CODE = '1B52' ORDER BY PPSPECIAL_CODE")
        If ds4.Tables(0).Rows.Count > 0 Then
            With cboSMOKE
                .DataSource = ds4.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' The parentheses make STATUS = '1' apply to all four prefixes, 1B53 to 1B56.
        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", _
                                      " WHERE STATUS = '1' AND (PPSPECIAL_CODE LIKE '1B53%' OR PPSPECIAL_CODE LIKE '1B54%' OR PPSPECIAL_CODE LIKE '1B55%' OR PPSPECIAL_CODE LIKE '1B56%') ORDER BY PPSPECIAL_CODE")
        If ds3.Tables(0).Rows.Count > 0 Then
            With cboSmoke2
                .DataSource = ds3.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
                .SelectedIndex = 0
            End With
        End If
        ' Each remaining combo is bound to one code prefix and defaults to its first row. An empty
        ' result leaves that combo unbound.
        ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", _
                                      " WHERE STATUS = '1' AND PPSPECIAL_CODE LIKE '1B60%'  ORDER BY PPSPECIAL_CODE")
        If ds2.Tables(0).Rows.Count > 0 Then
            With cboAlcohol
                .DataSource = ds2.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
                .SelectedIndex = 0
            End With
        End If
        Dim ds1 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PPSPECIAL_CODE,PPSPECIAL_DESC", "l_ppspecial", _
                                      " WHERE STATUS = '1' AND PPSPECIAL_CODE LIKE '1B61%'  ORDER BY PPSPECIAL_CODE")
        If ds1.Tables(0).Rows.Count > 0 Then
            With cboAlcohol2
                .DataSource = ds1.Tables(0)
                .DisplayMember = "PPSPECIAL_DESC"
                .ValueMember = "PPSPECIAL_CODE"
                .SelectedIndex = 0
            End With
        End If
    End Sub

    ''' <summary>
    ''' Reloads the list for the current patient, newest visit first. When there are no rows, the
    ''' list is simply cleared; otherwise DisplayData clears and refills it.
    ''' </summary>
    Private Sub Showdata()
        Dim ds As New DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", _
                                            " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Picks the twelve most recent SEQ values, then reloads those rows in ascending date order, so
    ''' DisplayData2 receives them oldest to newest.
    ''' </summary>
    Private Sub ShowGraph()
        Dim ds As New DataSet
        Dim ds2 As New DataSet
        Dim UNCH As String = ""

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ", "  m_chronicfu ", _
                                           " WHERE PID = '" & pPID & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV DESC LIMIT 12")
        If ds.Tables(0).Rows.Count > 0 Then

            ' Builds a comma list such as "15,14,9" for the IN clause. The values are inserted
            ' without quotes, so SEQ is expected to be numeric.
            For i = 0 To ds.Tables(0).Rows.Count - 1
                If i = 0 Then
                    UNCH = ds.Tables(0).Rows(0).Item("SEQ")
                Else
                    UNCH &= "," & ds.Tables(0).Rows(i).Item("SEQ")
                End If
            Next

            ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("*", "  m_chronicfu ", _
                                           " WHERE SEQ IN(" & UNCH & ") ORDER BY DATE_SERV ")
            ' When the patient has no rows, DisplayData2 is not called at all.
            If ds2.Tables(0).Rows.Count > 0 Then
                DisplayData2(ds2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds one list row per DataRow, with subitems in the same order as the columns built in Load.
    ''' Icons come from ImageList1, and text labels stand in for codes and NULLs.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim SearchStr1() As String = Nothing
        Dim Found() As DataRow
        Dim itmX As ListViewItem
        Dim nYear As String
        Dim nYear2 As String
        nYear = ""
        nYear2 = ""

        ListView1.SmallImageList = ImageList1
        Try
            ListView1.Items.Clear()
            ' BeginUpdate suspends redrawing while rows are added, and EndUpdate below draws them
            ' all at once.
            ListView1.BeginUpdate()

            For r = 0 To ds.Tables(0).Rows.Count - 1
                Dim dr As DataRow = ds.Tables(0).Rows(r)

                ' SCREEN_TYPE 1 to 7 maps to image index 0 to 6, that is, type minus 1. A NULL or
                ' any other value uses image 2, the same icon as type 3.
                If Not IsDBNull(dr("SCREEN_TYPE")) Then
                    If dr("SCREEN_TYPE") = "7" Then                  ' เบาหวาน
                        itmX = ListView1.Items.Add("", 6)
                    ElseIf dr("SCREEN_TYPE") = "6" Then              ' ความดัน
                        itmX = ListView1.Items.Add("", 5)
                    ElseIf dr("SCREEN_TYPE") = "5" Then              ' ผู้ป่วยเบาหวาน
                        itmX = ListView1.Items.Add("", 4)
                    ElseIf dr("SCREEN_TYPE") = "4" Then              ' ผู้ป่วยความดัน
                        itmX = ListView1.Items.Add("", 3)
                    ElseIf dr("SCREEN_TYPE") = "3" Then             ' ผู้ป่วยความดัน+เบาหวาน
                        itmX = ListView1.Items.Add("", 2)
                    ElseIf dr("SCREEN_TYPE") = "2" Then              ' คัดกรองเบาหวาน
                        itmX = ListView1.Items.Add("", 1)
                    ElseIf dr("SCREEN_TYPE") = "1" Then             ' คัดกรองความดัน
                        itmX = ListView1.Items.Add("", 0)
                    Else
                        itmX = ListView1.Items.Add("", 2)
                    End If
                Else
                    itmX = ListView1.Items.Add("", 2)
                End If
                'Add ROWID(1)
                itmX.SubItems.Add(dr("ROWID"))

                ' A NULL date still adds two empty subitems, so every later column keeps its
                ' position.
                If Not IsDBNull(dr("DATE_SERV")) Then
                    ''Add DATE_Serve(2)
                    itmX.SubItems.Add(dr("DATE_SERV"))
                    ''Add Date(3)
                    itmX.SubItems.Add(DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    ' This is the same Buddhist-year conversion with a two-digit year. For
                    ' example, "20240315" becomes "15 Mar 67" under an English culture; the month
                    ' name follows the current culture.
                    nYear = DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yy")
                Else
                    itmX.SubItems.Add("")
                    itmX.SubItems.Add("")
                End If

                ''Add WEIGHT(4) น้ำหนัก 
                If Not IsDBNull(dr("WEIGHT")) Then
                    itmX.SubItems.Add(dr("WEIGHT"))
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If

                ''Add HEIGHT(5) ส่วนสูง
                If Not IsDBNull(dr("HEIGHT")) Then
                    itmX.SubItems.Add(dr("HEIGHT"))
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If

                ''Add WAIST_CM(6) รอบเอว
                If Not IsDBNull(dr("WAIST_CM")) Then
                    itmX.SubItems.Add(dr("WAIST_CM"))
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If

                ''Add SBP DBP(7) ความดัน
                If Not IsDBNull(dr("SBP")) And Not IsDBNull(dr("DBP")) Then
                    ' Blood pressure is shown as systolic/diastolic, for example 130/80, only when
                    ' both values exist.
                    itmX.SubItems.Add(dr("SBP") & "/" & dr("DBP"))
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If

                ''Add ผลตรวจเท้า FOOT(8)
                If Not IsDBNull(dr("FOOT")) Then
                    ' Foot codes 1, 2, 3 and 9 get labels. Any other code leaves the cell blank,
                    ' while NULL shows the not-recorded label.
                    If dr("FOOT") = "1" Then
                        itmX.SubItems.Add("ปกติ") '1
                    ElseIf dr("FOOT") = "2" Then
                        itmX.SubItems.Add("ไม่ตรวจ") '2
                    ElseIf dr("FOOT") = "3" Then
                        itmX.SubItems.Add("ไม่ปกติ") '3
                    ElseIf dr("FOOT") = "9" Then
                        itmX.SubItems.Add("ไม่ทราบ") '9
                    Else
                        itmX.SubItems.Add("")
                    End If
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If

                ''Add ผลการถ่ายภาพจอประสาทตา RETINA(9)
                If Not IsDBNull(dr("RETINA")) Then
                    ' Retina codes 1 to 4 combine a normal or abnormal result with scope or
                    ' camera. Codes 8 and 9 are separate labels, and other codes give a blank
                    ' cell.
                    If dr("RETINA") = "1" Then      'ปกติ
                        itmX.SubItems.Add("ปกติ (Scope)")           '1
                    ElseIf dr("RETINA") = "2" Then      'ปกติ
                        itmX.SubItems.Add("ปกติ (Camera)")          '2
                    ElseIf dr("RETINA") = "3" Then      'ผิดปกติ
                        itmX.SubItems.Add("ผิดปกติ (Scope)")           '3
                    ElseIf dr("RETINA") = "4" Then      'ผิดปกติ
                        itmX.SubItems.Add("ผิดปกติ (Camera)")          '4
                    ElseIf dr("RETINA") = "8" Then      'ไม่ตรวจ
                        itmX.SubItems.Add("ไม่ตรวจ")                '8
                    ElseIf dr("RETINA") = "9" Then      'ไม่ทราบ
                        itmX.SubItems.Add("ไม่ทราบ")                '9
                    Else
                        itmX.SubItems.Add("")
                    End If
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If

                ''Add FBS(10) ระดับน้ำตาล
                If Not IsDBNull(dr("FBS")) Then
                    ' A NULL blood sugar shows the not-examined label rather than not-recorded,
                    ' and a NULL HA1C shows blank.
                    itmX.SubItems.Add(dr("FBS"))
                Else
                    itmX.SubItems.Add("ไม่ตรวจ")
                End If

                ''Add HA1C(11)
                If Not IsDBNull(dr("HA1C")) Then
                    itmX.SubItems.Add(dr("HA1C"))
                Else
                    itmX.SubItems.Add("")
                End If

                ''Add Provider(12)
                If Not IsDBNull(dr("PROVIDER")) Then
                    ' Looks up the provider name with one query per row.
                    itmX.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(dr("PROVIDER")))
                Else
                    itmX.SubItems.Add("ไม่บันทึก")
                End If


                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''set BackColor
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                If (itmX.Index Mod 2) = 0 Then
                    itmX.BackColor = Color.MintCream
                End If
                'Set Notifey BackColor
                If dr("STATUS_AF") = 0 Then
                    itmX.BackColor = Color.Orange
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            ' On an error the message is shown under "Error002", and the rows added before the
            ' failure stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
