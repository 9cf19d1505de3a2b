''' <summary>
''' Lists people whose vaccination record still has gaps for their age, so a user can open one and
''' edit it. Load sets up the grid columns and calls ShowData. ShowData finds candidate people,
''' works out each one's whole years of age and runs an age-specific query for empty vaccine
''' columns. Each hit is passed to DisplayData2, which appends it as grid rows. Clicking a row puts
''' its PID into the shared pPID, opens frmEPIedit modally, then clears pPID.
''' </summary>
Public Class frmEpiCheck
    Private Sub frmEpiCheck_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The columns are added in the same order that DisplayData2 appends sub-items, so each
        ' value lands under the matching header.
        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            ' HN is given width 0, so the value is stored on each row but not visible.
            .Columns.Add("HN", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            .Columns.Add("วันเดือนปีเกิด", 120, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 150, HorizontalAlignment.Center)
        End With

        ListView2.View = View.Details
        ListView2.GridLines = True
        ShowData()

    End Sub


    Private Sub ShowData()
        Dim vFULLBIRTH = ""
        Dim v_year = 0
        Dim v_m = 0
        Dim v_date = 0
        Dim SubCharge_date As String = Nothing

        ' Gets one row per PID (GROUP BY A.PID), limited to TYPEAREA 1 or 3, for people matching
        ' vEPIYEAR by PID, vCIDEPI as father or mother, or hHID as household.
        Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,BIRTH", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE  (A.PID = '" & vEPIYEAR & "' OR FATHER = '" & vCIDEPI & "' OR MOTHER  = '" & vCIDEPI & "' OR HID = '" & hHID & "') AND TYPEAREA IN('1','3') GROUP BY A.PID ")
        If dsData.Tables(0).Rows.Count > 0 Then
            For i As Integer = 0 To dsData.Tables(0).Rows.Count - 1
                Dim vPID = dsData.Tables(0).Rows(i).Item("PID")
                If Not IsDBNull(dsData.Tables(0).Rows(i).Item("BIRTH")) And dsData.Tables(0).Rows(i).Item("BIRTH") <> "" Then
                    ' BIRTH is read as yyyyMMdd, and 543 is added to its first four digits, so
                    ' "20200115" becomes "25630115". It is then parsed with the current culture,
                    ' so the resulting date depends on that culture's calendar.
                    vFULLBIRTH = CDbl(dsData.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dsData.Tables(0).Rows(i).Item("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(DateTime.ParseExact(vFULLBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dateStr As String = vFULLBIRTH
                        Dim strToDate As DateTime = DateTime.ParseExact(dateStr, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim formattedDate = strToDate
                        If formattedDate < DateTime.Now Then
                            Dim myAge As TimeSpan = DateTime.Now - formattedDate
                            ' A DateTime built from the elapsed ticks counts from 1 January of
                            ' year 1, so subtracting 1 from each part gives elapsed years, months
                            ' and days. For example, 400 days gives 0002-02-05, which means 1
                            ' year, 1 month and 4 days.
                            Dim converted As DateTime = New DateTime(myAge.Ticks)
                            v_year = converted.Year - 1
                            v_m = converted.Month - 1
                            v_date = converted.Day - 1
                        Else
                            ' A birth date that is not in the past counts as age 0, so no vaccine
                            ' query runs for it.
                            v_year = 0
                        End If

                    Else
                        v_year = 0
                    End If
                Else
                    v_year = 0
                End If
                ' The branches are tested in order, so the "3 to 4" branch is reached only at age
                ' 4 and the "4 to 7" branch only at ages 5 to 7. Ages 0 and above 7 match no
                ' branch and are skipped.
                If v_year = 1 Then
                    ' At age 1, the person is returned when any of the basic BCG, OPV1-3, DTP1-3,
                    ' HBV1-3 or MMR columns is an empty string.
                    Dim dsCXR = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & vPID & "' AND (BCG = '' OR OPV1 = '' OR OPV2 = '' OR OPV3 = '' OR DTP1 = '' OR DTP2 = '' OR DTP3 = '' OR HBV1 = '' OR HBV2 = '' OR HBV3 = '' OR MMR = '') ")
                    If dsCXR.Tables(0).Rows.Count > 0 Then
                        DisplayData2(dsCXR)
                    End If
                ElseIf v_year >= 2 And v_year <= 3 Then
                    ' At ages 2 and 3, OPV4 and DTP4 are also required, plus J11 or both JE1 and
                    ' JE2.
                    Dim dsCXR = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & vPID & "' AND (BCG = '' OR OPV1 = '' OR OPV2 = '' OR OPV3 = '' OR DTP1 = '' OR DTP2 = '' OR DTP3 = '' OR HBV1 = '' OR HBV2 = '' OR HBV3 = '' OR MMR = '' OR OPV4 = '' OR DTP4 = '' OR (J11 = '' AND (JE1 = '' OR JE2 = ''))) ")
                    If dsCXR.Tables(0).Rows.Count > 0 Then
                        DisplayData2(dsCXR)
                    End If
                ElseIf v_year >= 3 And v_year <= 4 Then
                    ' At age 4, MMR2 is also required. The person is also flagged when neither the
                    ' J11/J12 pair nor the full JE1-JE3 set is complete.
                    Dim dsCXR = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & vPID & "' AND (BCG = '' OR  OPV1 = '' OR  OPV2 = '' OR  OPV3 = '' OR DTP1 = '' OR  DTP2 = '' OR DTP3 = '' OR  HBV1 = '' OR  HBV2 = '' OR HBV3 = '' OR  MMR = '' OR  MMR2 = '' OR   OPV4 = '' OR  DTP4 = '' OR (J11 = '' AND J12 = '' AND (JE1 = '' OR JE2 = '' OR JE3 = '')) OR ((JE1 = '' AND JE2 = '' AND JE3 = '') AND (J11 = '' OR J12 = ''))  )")
                    If dsCXR.Tables(0).Rows.Count > 0 Then
                        DisplayData2(dsCXR)
                    End If
                ElseIf v_year >= 4 And v_year <= 7 Then
                    ' At ages 5 to 7, OPV5 and DTP5 are also checked, on top of the age-4
                    ' conditions.
                    Dim dsCXR = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_epi_1 A JOIN m_person B ON(A.PID = B.PID) ", " WHERE A.PID = '" & vPID & "' AND (BCG = '' OR OPV1 = '' OR OPV2 = '' OR OPV3 = '' OR DTP1 = '' OR DTP2 = '' OR DTP3 = '' OR HBV1 = '' OR HBV2 = '' OR HBV3 = '' OR  MMR = '' OR MMR2 = '' OR  OPV4 = '' OR OPV5 = '' OR DTP4 = '' OR DTP5 = '' OR (J11 = '' AND J12 = '' AND (JE1 = '' OR JE2 = '' OR JE3 = '')) OR ((JE1 = '' AND JE2 = '' AND JE3 = '') AND (J11 = '' OR J12 = '')) )")
                    If dsCXR.Tables(0).Rows.Count > 0 Then
                        DisplayData2(dsCXR)
                    End If
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Appends every row of ds to ListView2 without clearing it. ShowData calls this once for each
    ''' matching person, so the rows build up across calls.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim tmp() As String = Nothing
        Dim dbh As System.Data.DataRow
        Dim item As System.Windows.Forms.ListViewItem

        Dim v_name As String = ""
        Dim vFullname As String = ""
        Dim vCID As String = ""
        Dim Nhplace As String = ""
        Dim vfBirth As String = ""
        Dim vTBirth As String = ""
        Try
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dbh = ds.Tables(0).Rows(i)
                If Not IsDBNull(dbh("PID")) Then
                    item = ListView2.Items.Add(dbh("PID"))
                Else
                    item = ListView2.Items.Add("")
                End If
                If Not IsDBNull(dbh("HN")) Then
                    item.SubItems.Add(dbh("HN"))
                Else
                    item.SubItems.Add("-")
                End If
                If Not IsDBNull(dbh("CID")) Then
                    Try
                        ' A CID that Decode cannot handle shows an error text in its cell instead
                        ' of aborting the whole row.
                        item.SubItems.Add(Decode(dbh("CID")))
                        vCID = Decode(dbh("CID"))
                    Catch ex As Exception
                        item.SubItems.Add("ข้อมูลผิดพลาด")
                        vCID = ""
                    End Try
                Else
                    item.SubItems.Add("-")
                End If

                If Not IsDBNull(dbh("PRENAME")) Then
                    ' The prename text is looked up by code and put straight in front of the
                    ' decoded first name, with no space between them.
                    v_name = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dbh("PRENAME"))
                End If

                Try
                    item.SubItems.Add(v_name & Decode(dbh("NAME")) & " " & Decode(dbh("LNAME")))
                    vFullname = v_name & Decode(dbh("NAME")) & " " & Decode(dbh("LNAME"))
                Catch ex As Exception
                    item.SubItems.Add("ข้อมูลผิดพลาด")
                    vFullname = ""
                End Try

                If IsDBNull(dbh("BIRTH")) Then
                    item.SubItems.Add("")
                Else
                    ' Uses the same 543-offset conversion and tick-based age arithmetic as
                    ' ShowData, but keeps months and days so they can be shown.
                    Dim vFULLBIRTH As String = CDbl(dbh("BIRTH").ToString.Substring(0, 4)) + 543 & dbh("BIRTH").ToString.Substring(4, 4)
                    If CheckDate(DateTime.ParseExact(vFULLBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then
                        Dim dateStr As String = vFULLBIRTH
                        Dim strToDate As DateTime = DateTime.ParseExact(dateStr, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                        Dim formattedDate = strToDate
                        Dim v_year As Integer = 0
                        Dim v_m As Integer = 0
                        Dim v_date As Integer = 0
                        Dim SubCharge_date As String = Nothing
                        If formattedDate < DateTime.Now Then

                            Dim myAge As TimeSpan = DateTime.Now - formattedDate
                            Dim converted As DateTime = New DateTime(myAge.Ticks)
                            v_year = converted.Year - 1
                            v_m = converted.Month - 1
                            v_date = converted.Day - 1
                            SubCharge_date = v_year.ToString & " ปี " & v_m.ToString & " เดือน " & v_date.ToString & " วัน "
                            vfBirth = v_year.ToString & "/" & v_m.ToString & "/" & v_date.ToString
                        Else
                            SubCharge_date = "วันเดือนปีเกิดไม่ถูกต้อง"
                            vfBirth = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If

                        ' The birth date is shown as "d MMM yyyy" in the current culture, next to
                        ' the age in years, months and days.
                        item.SubItems.Add(DateTime.ParseExact(vFULLBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        vTBirth = DateTime.ParseExact(vFULLBIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                        item.SubItems.Add(SubCharge_date)
                    Else
                        item.SubItems.Add("")
                        item.SubItems.Add("")
                    End If
                End If

                If Not IsDBNull(dbh("HOUSE")) Then
                    ' The address is looked up by PID. The HOUSE field only decides whether a
                    ' lookup is made at all.
                    item.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(dbh("PID")))
                Else
                    item.SubItems.Add("")
                End If


                ' item.Index counts across the whole list, so the alternate MintCream striping
                ' carries on unbroken between calls.
                If item.Index Mod 2 = 0 Then
                    item.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            ' Any other failure stops filling the grid for this dataset and shows the exception
            ' message.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click
        ' When several items are selected, pPID ends up holding the PID of the last one.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView2.SelectedItems(i)
            pPID = item.SubItems(0).Text
        Next
        If pPID <> "" Then
            Dim EPIEDIT = New frmEPIedit
            ' ShowDialog blocks until the edit form closes, so pPID keeps the selected PID for as
            ' long as that form is open.
            EPIEDIT.ShowDialog()
        End If
        ' pPID is cleared after the dialog closes, so the next click starts with no PID left over
        ' from before.
        pPID = ""
    End Sub

End Class
