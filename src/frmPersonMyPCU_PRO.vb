' Lists the person records that share the CID in proCID but are stored under a HOSPCODE other than
' vHcode, and lets the user pick one of those HOSPCODE values. On load the form builds the
' ListView2 columns and calls showData, which queries m_person, clears proCID and passes the
' DataSet to DisplayData2 to fill the list row by row. Clicking a row keeps its HOSPCODE in
' tmpProHcode, and cmdSave copies that value into proHcode before closing, so the choice is passed
' on only through Save.
Imports System.Data
Imports System.Globalization

Public Class frmPersonMyPCU_PRO

    ''' <summary>
    ''' Holds the HOSPCODE of the last clicked row until Save; if no row was clicked it is still
    ''' empty, and Save then sets proHcode to an empty string.
    ''' </summary>
    Private tmpProHcode As String = ""

    Private Sub frmPersonMyPCU_PRO_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView2

            .Columns.Add("รหัสหน่วยบริการ", 100, HorizontalAlignment.Left)
            .Columns.Add("หน่วยบริการที่บันทึก", 200, HorizontalAlignment.Left)
            .Columns.Add("เลขประชาชน", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 150, HorizontalAlignment.Left)
            ' Width 0 hides the birth date column, though DisplayData2 still fills it; each row
            ' supplies exactly eight cells to match these eight columns.
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 150, HorizontalAlignment.Center)
            .Columns.Add("สถานะการอยู่อาศัย", 100, HorizontalAlignment.Center)
            .Columns.Add("สถานะบุคคล", 100, HorizontalAlignment.Center)
        End With

        With ListView2

            .View = View.Details
            .GridLines = True

        End With

        Call showData()

    End Sub


    Private Sub showData()

        ' Backslashes and then single quotes are doubled so both values stay inside their quoted
        ' SQL literals; the HOSPCODE condition leaves out the records of vHcode itself.
        Dim ds As DataSet = ClsBusiness3.Lc_Business3.SELECT_TABLE("*", "m_person", " WHERE CID = '" & Replace(Replace(proCID, "\", "\\"), "'", "''") & "' AND HOSPCODE <> '" & Replace(Replace(vHcode, "\", "\\"), "'", "''") & "'")
        ' Cleared right after the query, so a later load starts from an empty CID unless proCID is
        ' set again.
        proCID = ""

        If ds.Tables(0).Rows.Count > 0 Then

            Call DisplayData2(ds)

            ' The count is shown with group separators, for example 1234 rows as 1,234.
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString & " รายการ"

        Else

            ListView2.Items.Clear()
            Label17.Text = "จำนวน " & "0" & " รายการ"

        End If

    End Sub


    Private Sub DisplayData2(ByVal ds As DataSet)

        Dim xx() As String = Nothing

        Try

            Dim dr As DataRow
            Dim Li As ListViewItem
            Dim tmpLid As String = ""
            Dim PRENAME As String = ""
            Dim NAME As String = ""
            Dim LNAME As String = ""
            Dim AGE As Integer = 0
            Dim TmpAgeY As String = ""
            Dim TmpAgeM As String = ""
            Dim TmpAgeD As String = ""

            Dim ServiceDay As Integer
            Dim ServiceMonth As Integer

            Dim snum As String

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1

                dr = ds.Tables(0).Rows(i)

                Li = ListView2.Items.Add(dr("HOSPCODE"))
                '------------------------------------
                'ชื่อหน่วยบริการที่บันทึก
                If Not IsDBNull(dr("HOSPCODE")) Then

                    Li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(dr("HOSPCODE")))

                Else

                    Li.SubItems.Add("-")

                End If

                '------------------------------------

                If Not IsDBNull(dr("CID")) Then

                    Try
                        ' Decoding has its own Try so one unreadable value puts an error text in
                        ' this cell instead of ending the whole list in the outer Catch.
                        Li.SubItems.Add(ModEnCrypt.Decode(dr("CID")))

                    Catch ex As Exception

                        Li.SubItems.Add("มีข้อผิดพลาด!!!")

                    End Try

                Else
                    Li.SubItems.Add("-")
                End If
                '===============================================================================================
                '===============================================================================================
                If Not IsDBNull(dr("PRENAME")) Then
                    ' The looked-up title is put directly in front of the decoded first name with
                    ' no space.
                    PRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(dr("PRENAME"))
                End If

                Try
                    Li.SubItems.Add(PRENAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME")))

                    NAME = PRENAME & ModEnCrypt.Decode(dr("NAME")) & " " & ModEnCrypt.Decode(dr("LNAME"))
                Catch ex As Exception

                    Li.SubItems.Add("มีข้อผิดพลาด!!!")
                    NAME = ""

                End Try
                '===============================================================================================

                'วัน เดือน ปี เกิด
                If Not IsDBNull(dr("BIRTH")) Then

                    If dr("BIRTH") <> "" Then

                        ' BIRTH is read as yyyyMMdd and its year raised by 543 before parsing with
                        ' the current culture, so 19900115 becomes 25330115; how that year is read
                        ' depends on the culture's calendar.
                        snum = ((dr("BIRTH").ToString.Substring(0, 4)) + 543) & dr("BIRTH").ToString.Substring(4, 4)

                        ' A date that CheckDate rejects gives two empty cells, while a string
                        ' ParseExact cannot read throws and ends the loop in the outer Catch.
                        If ModEnCrypt.CheckDate(Date.ParseExact(snum, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")) = True Then

                            Dim dateString As DateTime = Date.ParseExact(snum, "yyyyMMdd", CultureInfo.CurrentCulture)

                            ServiceDay = 0
                            ServiceMonth = 0

                            Dim stringDate As String = Nothing

                            If dateString < Date.Now Then

                                Dim ageDate As TimeSpan = Date.Now - dateString

                                ' The elapsed ticks are read as a date counted from 1 January of
                                ' year 1, so subtracting one from year, month and day gives the
                                ' age; a span of 400 days lands on 5 February of year 2, shown as
                                ' 1 year 1 month 4 days.
                                Dim DateToSetError As New Date(ageDate.Ticks)

                                AGE = DateToSetError.Year - 1
                                ServiceMonth = DateToSetError.Month - 1
                                ServiceDay = DateToSetError.Day - 1

                                stringDate = AGE.ToString & " ปี " & ServiceMonth.ToString & " เดือน " & ServiceDay.ToString & " วัน "

                            Else

                                stringDate = "วันเดือนปีเกิดไม่ถูกต้อง"

                            End If

                            Li.SubItems.Add(Date.ParseExact(snum, "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                            Li.SubItems.Add(stringDate)

                        Else

                            Li.SubItems.Add("")
                            Li.SubItems.Add("")

                        End If

                    Else

                        Li.SubItems.Add("ไม่มีข้อมูล")
                        Li.SubItems.Add("")

                    End If

                Else

                    Li.SubItems.Add("ไม่มีข้อมูล")
                    Li.SubItems.Add("")

                End If


                '-----------------------------

                If Not IsDBNull(dr("TYPEAREA")) Then

                    Li.SubItems.Add(dr("TYPEAREA"))

                Else
                    Li.SubItems.Add("")
                End If

                If Not IsDBNull(dr("DISCHARGE")) Then

                    Li.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_DISCHARGE(dr("DISCHARGE")))

                Else

                    Li.SubItems.Add("-")

                End If

                ' Even rows get a light stripe; the later checks override it, and a DISCHARGE
                ' other than 9 wins over a TYPEAREA other than 4 because it is applied last.
                If Li.Index Mod 2 = 0 Then

                    Li.BackColor = Color.MintCream

                End If

                If Not IsDBNull(dr("TYPEAREA")) Then

                    If dr("TYPEAREA") <> "4" Then

                        Li.BackColor = Color.GreenYellow

                    End If

                End If

                If Not IsDBNull(dr("DISCHARGE")) Then

                    If dr("DISCHARGE") <> "9" Then

                        Li.BackColor = Color.LightPink

                    End If

                End If

            Next

            ListView2.EndUpdate()

        Catch ex As Exception

            ' Any other failure while filling the list stops at this message, leaving the rows
            ' added so far.
            MessageBox.Show(ex.Message, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub ListView2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.Click

        ' With several rows selected, the last one wins, since each pass overwrites tmpProHcode
        ' with column zero, the HOSPCODE.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1

            Dim itw As ListViewItem = ListView2.SelectedItems.Item(i)

            tmpProHcode = itw.SubItems(0).Text

        Next

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' Only Save passes the picked code on; closing the form any other way leaves proHcode
        ' unchanged.
        proHcode = tmpProHcode
        Me.Close()

    End Sub

End Class
