' Lists a person's pregnancies and loads the prenatal record of the one the user picks into the
' labor tab. ShowDataLABOR reads each non-cancelled m_prenatal row for pPID, left-joined to
' non-cancelled m_labor rows, and DisplayData fills ListView2 with each gravida and whether a
' delivery exists. Clicking a row in ListView2_Click stores its gravida in tmpGRAVIDA and calls
' ShowData. ShowData loads that record into the text boxes and radio buttons, sets tmpROWID and
' tmpUpdate, and then runs CheckLABOR and ShowDataANC; if no record is found it calls
' ClearPrenatal. ClearDataLabor resets the inputs and disables the ANC and labor buttons until a
' row is clicked again.
Imports System.Globalization
Imports DPUruNet
Imports MySql.Data.MySqlClient
Partial Public Class frmANC
    Inherits System.Windows.Forms.Form

    '----------------form Labor-------------
    Private Sub ClearDataLabor()
        ' Gravida resets to "0" here, while ClearPrenatal sets it to an empty string.
        txtGRAVIDA.Text = "0"
        txtLMP.Text = ""
        txtEDC.Text = ""
        txtVDRL_RESULT.Text = ""
        txtHB_RESULT.Text = ""
        txtHIV_RESULT.Text = ""
        txtTHALASSEMIA.Text = ""
        txtDATE_HCT.Text = ""
        txtHCT_RESULT2.Text = ""
        txtDATE_HCT2.Text = ""
        txtHCT_RESULT.Text = ""


        optVDRL_RESULT1.Checked = False
        optVDRL_RESULT2.Checked = False
        optVDRL_RESULT3.Checked = False
        optVDRL_RESULT4.Checked = False
        optVDRL_RESULT9.Checked = False
        optHB_RESULT1.Checked = False
        optHB_RESULT2.Checked = False
        optHB_RESULT3.Checked = False
        optHB_RESULT4.Checked = False
        optHB_RESULT9.Checked = False
        optHIV_RESULT1.Checked = False
        optHIV_RESULT2.Checked = False
        optHIV_RESULT3.Checked = False
        optHIV_RESULT4.Checked = False
        optHIV_RESULT9.Checked = False
        optTHALASSEMIA1.Checked = False
        optTHALASSEMIA2.Checked = False
        optTHALASSEMIA3.Checked = False
        optTHALASSEMIA4.Checked = False
        optTHALASSEMIA9.Checked = False
        ' These buttons stay disabled until ListView2_Click enables them, so neither can act
        ' before a pregnancy has been chosen.
        cmdAnc.Enabled = False
        cmdLABOR.Enabled = False
        lblErrorCode.Text = ""

        ' Puts the focus on the gravida box with its text selected, so typing replaces the "0".
        txtGRAVIDA.Select()
        txtGRAVIDA.SelectAll()
    End Sub
    Private Sub ShowDataLABOR()
        ' เพิ่มการแสดงผล  STATUS_AF <> 8 ยกเลิกลงทะเบียน   '
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
      "IFNULL(A.GRAVIDA,'0') AS GRAVIDA, IFNULL(B.PID,0) AS PID,A.STATUS_AF AS STATUS_AF", _
        "m_prenatal A LEFT JOIN (SELECT PID,GRAVIDA FROM m_labor WHERE STATUS_AF <> '8') B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) ", _
        " WHERE A.PID = '" & MySqlHelper.EscapeString(pPID) & "' AND (A.STATUS_AF <> '8') ORDER BY A.GRAVIDA DESC  ")
        ' If rows come back, ListView2 is rebuilt and ListView1 is emptied. If none come back,
        ' ListView2 is emptied so no pregnancy from an earlier person stays listed.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ListView1.Items.Clear()
        Else
            ListView2.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Builds one ListView2 row per dataset row: the gravida, a delivered or not-delivered label,
    ''' and a third column. The query sorts by GRAVIDA DESC, so the latest pregnancy comes first.
    ''' Any exception is shown in an "Error002" box and the list is left as built up to that point.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim msg() As String = Nothing
        Dim strSearch As String
        strSearch = ""
        Dim dr As DataRow

        Try
            ListView2.Items.Clear()
            Dim li As ListViewItem
            ListView2.BeginUpdate()
            For idx As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(idx)
                ' IFNULL in the query turns a missing gravida into '0', so this check normally
                ' sees a value.
                If dr.Item("GRAVIDA") <> "" Then
                    li = ListView2.Items.Add(dr.Item("GRAVIDA"))
                Else
                    li = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dr.Item("PID")) Then
                    ' IFNULL(B.PID,0) gives 0 when no m_labor row matches this PID and gravida, so
                    ' "0" is read as not yet delivered. Any other PID means a labor row exists,
                    ' which is read as delivered.
                    If dr.Item("PID") = "0" Then
                        li.SubItems.Add("ยังไม่คลอด")
                        li.SubItems.Add(dr.Item("PID"))
                    Else
                        li.SubItems.Add("คลอดแล้ว")
                        li.SubItems.Add("")
                    End If
                Else
                    li.SubItems.Add("ยังไม่คลอด")
                    li.SubItems.Add("")
                End If
                ' Rows with an even index get a MintCream background for striping. Because the
                ' STATUS_AF check runs after it, a row with status "0" is orange even when it is
                ' striped.
                If (li.Index Mod 2 = 0) Then
                    li.BackColor = Color.MintCream
                End If
                If dr.Item("STATUS_AF") = "0" Then
                    li.BackColor = Color.Orange
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The loop stores the gravida of each selected item, so with more than one selected the last
    ''' one wins. With none selected, tmpGRAVIDA keeps its earlier value and ShowData still runs
    ''' with it.
    ''' </summary>
    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        Dim lstItems As ListViewItem

        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            lstItems = ListView2.SelectedItems.Item(i)

            tmpGRAVIDA = lstItems.SubItems(0).Text

            cmdAnc.Enabled = True
            cmdLABOR.Enabled = True
        Next
        ' The label reads "pregnancy no." followed by the gravida, then the record for that
        ' gravida is loaded.
        Label20.Text = "ครรภ์ที่ " & tmpGRAVIDA
        ShowData()
        cmdLABORSAVE.Enabled = True
    End Sub
    ''' <summary>
    ''' Loads the prenatal record for pPID and tmpGRAVIDA, skipping rows with STATUS_AF '8', and
    ''' uses only the first row returned.
    ''' </summary>
    Private Sub ShowData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE( _
             "*", _
             " m_prenatal A ", _
             " WHERE A.PID = '" & MySqlHelper.EscapeString(pPID) & "' AND A.GRAVIDA = '" & MySqlHelper.EscapeString(tmpGRAVIDA) & "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            cmdLABORSAVE.Enabled = True
            cmdDel.Enabled = True
            ' tmpUpdate and tmpROWID record that an existing row was loaded and which row it is.
            tmpUpdate = True
            txtGRAVIDA.Text = tmpGRAVIDA
            tmpROWID = ds.Tables(0).Rows(0).Item("ROWID")
            '== like cmdGRAVIDA_Click() =='
            '--LMP--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LMP")) Then
                If ds.Tables(0).Rows(0).Item("LMP") <> "" Then
                    ' The database date is yyyyMMdd. Its first four characters are raised by 543
                    ' and joined to MMdd, so "20240115" becomes "25670115", which is parsed with
                    ' CurrentCulture and shown as dd/MM/yyyy. A value shorter than eight
                    ' characters makes Substring throw.
                    txtLMP.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If
            '--EDC--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("EDC")) Then
                If ds.Tables(0).Rows(0).Item("EDC") <> "" Then
                    txtEDC.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("EDC").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("EDC").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                End If
            End If


            '--VDRL_RESULT--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("VDRL_RESULT")) Then
                txtVDRL_RESULT.Text = ds.Tables(0).Rows(0).Item("VDRL_RESULT")
                ' Codes 1 to 4 and 9 each check one radio button. Any other code stays in the text
                ' box but checks no button.
                Select Case txtVDRL_RESULT.Text
                    Case "1"
                        optVDRL_RESULT1.Checked = True
                    Case "2"
                        optVDRL_RESULT2.Checked = True
                    Case "3"
                        optVDRL_RESULT3.Checked = True
                    Case "4"
                        optVDRL_RESULT4.Checked = True
                    Case "9"
                        optVDRL_RESULT9.Checked = True
                End Select
            End If
            '--HB_RESULT--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HB_RESULT")) Then
                txtHB_RESULT.Text = ds.Tables(0).Rows(0).Item("HB_RESULT")
                Select Case txtHB_RESULT.Text
                    Case "1"
                        optHB_RESULT1.Checked = True
                    Case "2"
                        optHB_RESULT2.Checked = True
                    Case "3"
                        optHB_RESULT3.Checked = True
                    Case "4"
                        optHB_RESULT4.Checked = True
                    Case "9"
                        optHB_RESULT9.Checked = True
                End Select
            End If
            '--HIV_RESULT--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HIV_RESULT")) Then
                txtHIV_RESULT.Text = ds.Tables(0).Rows(0).Item("HIV_RESULT")
                Select Case txtHIV_RESULT.Text
                    Case "1"
                        optHIV_RESULT1.Checked = True
                    Case "2"
                        optHIV_RESULT2.Checked = True
                    Case "3"
                        optHIV_RESULT3.Checked = True
                    Case "4"
                        optHIV_RESULT4.Checked = True
                    Case "9"
                        optHIV_RESULT9.Checked = True
                End Select
            End If
            '--DATE_HCT--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_HCT")) Then
                If ds.Tables(0).Rows(0).Item("DATE_HCT") <> "" Then
                    ' Same yyyyMMdd-plus-543 conversion as LMP. An empty string clears the box,
                    ' while a DB null leaves the box unchanged.
                    txtDATE_HCT.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_HCT").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_HCT").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATE_HCT.Text = ""
                End If
            End If
            '--HCT_RESULT--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HCT_RESULT")) Then
                txtHCT_RESULT.Text = ds.Tables(0).Rows(0).Item("HCT_RESULT")
            Else
                txtHCT_RESULT.Text = Nothing
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HCT_RESULT")) Then
                txtHCT_RESULT.Text = ds.Tables(0).Rows(0).Item("HCT_RESULT")
            End If

            '--DATE_HCT2--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("DATE_HCT2")) Then
                If ds.Tables(0).Rows(0).Item("DATE_HCT2") <> "" Then
                    txtDATE_HCT2.Text = DateTime.ParseExact((CDbl(ds.Tables(0).Rows(0).Item("DATE_HCT2").ToString.Substring(0, 4)) + 543) & ds.Tables(0).Rows(0).Item("DATE_HCT2").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
                Else
                    txtDATE_HCT2.Text = ""
                End If
            End If
            '--HCT_RESULT2--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HCT_RESULT2")) Then
                ' HCT_RESULT2 is loaded here, although ClearPrenatal does not clear it.
                txtHCT_RESULT2.Text = ds.Tables(0).Rows(0).Item("HCT_RESULT2")
            Else
                txtHCT_RESULT2.Text = ""
            End If


            '--THALASSEMIA--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("THALASSEMIA")) Then
                txtTHALASSEMIA.Text = ds.Tables(0).Rows(0).Item("THALASSEMIA")
                Select Case txtTHALASSEMIA.Text
                    Case "1"
                        optTHALASSEMIA1.Checked = True
                    Case "2"
                        optTHALASSEMIA2.Checked = True
                    Case "3"
                        optTHALASSEMIA3.Checked = True
                    Case "4"
                        optTHALASSEMIA4.Checked = True
                    Case "9"
                        optTHALASSEMIA9.Checked = True
                End Select
            End If
            '--CODE_ID--'
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CODE_ID")) Then
                ' CODE_ID is shown in lblErrorCode and passed to LoadValidateResult.
                lblErrorCode.Text = ds.Tables(0).Rows(0).Item("CODE_ID")
                LoadValidateResult(lblErrorCode.Text)
            End If
            '--PROVIDER--'แพทย์
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PROVIDER")) Then
                txtPROVIDER.Text = ds.Tables(0).Rows(0).Item("PROVIDER").ToString
                ' The combo box selects the entry whose value matches the stored provider code, so
                ' the two controls agree.
                cboPROVIDER.SelectedValue = txtPROVIDER.Text
            Else
                txtPROVIDER.Text = ""
            End If

            '--------------------------'
            CheckLABOR()
            ShowDataANC()
        Else ' ไม่มีข้อมูล
            ' No matching record, so the prenatal inputs are blanked.
            ClearPrenatal()
        End If

        cmdEDCrefresh.Visible = False
        ' "_" and "/" are stripped so that an unfilled masked date such as "__/__/____" counts as
        ' empty. The refresh button shows when LMP has a value or EDC is empty.
        If txtLMP.Text.Replace("_", "").Replace("/", "") <> "" Or txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            cmdEDCrefresh.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Blanks the prenatal inputs and unchecks every result radio button. It leaves the HCT2
    ''' fields, the buttons and tmpGRAVIDA as they are.
    ''' </summary>
    Private Sub ClearPrenatal()
        txtGRAVIDA.Text = ""
        txtLMP.Text = ""
        txtEDC.Text = ""
        txtDATE_HCT.Text = ""
        txtVDRL_RESULT.Text = ""
        txtHB_RESULT.Text = ""
        txtHIV_RESULT.Text = ""
        txtTHALASSEMIA.Text = ""
        txtHCT_RESULT.Text = ""


        optVDRL_RESULT1.Checked = False
        optVDRL_RESULT2.Checked = False
        optVDRL_RESULT3.Checked = False
        optVDRL_RESULT4.Checked = False
        optVDRL_RESULT9.Checked = False
        optHB_RESULT1.Checked = False
        optHB_RESULT2.Checked = False
        optHB_RESULT3.Checked = False
        optHB_RESULT4.Checked = False
        optHB_RESULT9.Checked = False
        optHIV_RESULT1.Checked = False
        optHIV_RESULT2.Checked = False
        optHIV_RESULT3.Checked = False
        optHIV_RESULT4.Checked = False
        optHIV_RESULT9.Checked = False
        optTHALASSEMIA1.Checked = False
        optTHALASSEMIA2.Checked = False
        optTHALASSEMIA3.Checked = False
        optTHALASSEMIA4.Checked = False
        optTHALASSEMIA9.Checked = False
        lblErrorCode.Text = ""

        cmdEDCrefresh.Visible = False
        ' This test uses And, unlike the Or in ShowData, so the button shows only when LMP is
        ' filled and EDC is empty.
        If txtLMP.Text.Replace("_", "").Replace("/", "") <> "" And txtEDC.Text.Replace("_", "").Replace("/", "") = "" Then
            cmdEDCrefresh.Visible = True
        End If
    End Sub

End Class
