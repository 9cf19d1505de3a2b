' Builds and shows a printable NCD screening form for the current person, and maps smoking and
' alcohol codes before opening a health-status dialog. Button1_Click reads the person row for
' pPID, formats name, ID, birth date and age, and copies the screening text boxes into a one-row
' table. That table becomes the only table in dsRpt and is bound to rptNCDscreenForm.rdlc under
' the data source name DataSet20F. cmdHealthStatus_Click sets the shared nSmoke and nAlcohol
' before frmPersonHealth opens, and clears them once it closes.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports DPUruNet
Imports System
Imports System.Data


Partial Public Class frmNcdScreenPPEdit
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim tlName As String = ""
        Dim tlBirth As String = ""
        Dim tDisplayBirth As String = ""
        Dim tAge As String = ""
        Dim tCID As String = ""

        Dim field1, field2, field3, field4, field5, field6, field7, field8, field9, field10 As DataColumn
        Dim field11, field12, field13, field14 As DataColumn
        Dim field15 As DataColumn

        Dim f1 As String
        Dim f2 As String

        ' Backslashes and single quotes in pPID are doubled before it is put into the filter, and
        ' rows with STATUS_AF of 8 are left out. Rows(0) is read below without a count check, so
        ' pPID must match at least one row.
        Dim dsPerson As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" & Replace(Replace(pPID, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8'")

        ' A null CID leaves tCID blank instead of passing DBNull to Decode.
        If Not IsDBNull(dsPerson.Tables(0).Rows(0).Item("CID")) Then
            tCID = Decode(dsPerson.Tables(0).Rows(0).Item("CID")).ToString
        End If

        tlName = dsPerson.Tables(0).Rows(0).Item("PRENAME").ToString()
        ' The prename code is turned into its text form by SELECT_NAME_PRENAME, and two spaces
        ' separate the decoded first and last names.
        tlName = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tlName) & Decode(dsPerson.Tables(0).Rows(0).Item("NAME")).ToString & "  " & Decode(dsPerson.Tables(0).Rows(0).Item("LNAME")).ToString

        ' AndAlso keeps the comparison with "" from running on DBNull. BIRTH must have at least 8
        ' characters for both Substring calls to work.
        If ((Not IsDBNull(dsPerson.Tables(0).Rows(0).Item("BIRTH"))) AndAlso (dsPerson.Tables(0).Rows(0).Item("BIRTH") <> "")) Then
            ' The first four characters are read as a year and 543 is added. For example, 19800115
            ' becomes 25230115.
            tlBirth = CDbl(dsPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & dsPerson.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)

            Dim tdate As DateTime = System.DateTime.ParseExact(tlBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
            ' Any failed check, including the future-date case below, sets tAge to the
            ' invalid-birth-date message.
            If CheckDate(tdate.ToString("dd/MM/yyyy")) = True Then

                Dim tdate2 As DateTime = System.DateTime.ParseExact(tlBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                tDisplayBirth = tdate2.ToString("d MMM yyyy")

                Dim cnow As DateTime
                Dim Yr As Integer, Mh As Integer, Dd As Integer

                cnow = System.DateTime.ParseExact(tlBirth, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                Yr = 0 : Mh = 0 : Dd = 0

                If cnow < Date.Now Then
                    Dim s As TimeSpan = Date.Now - cnow
                    ' The elapsed ticks are read as a date counted from year 1, so subtracting 1
                    ' from Year gives whole years. For example, 30 years and 40 days elapsed gives
                    ' year 31, so Yr is 30. Only Yr is used in tAge.
                    Dim dt As DateTime = New DateTime(s.Ticks)
                    Yr = dt.Year - 1 : Mh = dt.Month - 1 : Dd = dt.Day - 1
                    tAge = Yr.ToString & " ปี "

                Else
                    tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
            End If
        Else
            tAge = "วันเดือนปีเกิดไม่ถูกต้อง"
        End If


        Dim fileReader As String = ""
        Dim valueLines As String()

        valueLines = Nothing

        ' The table has fifteen string columns, but only FIELD1 to FIELD12 are filled below, so
        ' the rest stay DBNull.
        Dim t As New DataTable
        t.Clear()
        field1 = New DataColumn("FIELD1", Type.GetType("System.String"))
        field2 = New DataColumn("FIELD2", Type.GetType("System.String"))
        field3 = New DataColumn("FIELD3", Type.GetType("System.String"))
        field4 = New DataColumn("FIELD4", Type.GetType("System.String"))
        field5 = New DataColumn("FIELD5", Type.GetType("System.String"))
        field6 = New DataColumn("FIELD6", Type.GetType("System.String"))
        field7 = New DataColumn("FIELD7", Type.GetType("System.String"))
        field8 = New DataColumn("FIELD8", Type.GetType("System.String"))
        field9 = New DataColumn("FIELD9", Type.GetType("System.String"))

        field10 = New DataColumn("FIELD10", Type.GetType("System.String"))
        field11 = New DataColumn("FIELD11", Type.GetType("System.String"))
        field12 = New DataColumn("FIELD12", Type.GetType("System.String"))
        field13 = New DataColumn("FIELD13", Type.GetType("System.String"))
        field14 = New DataColumn("FIELD14", Type.GetType("System.String"))
        field15 = New DataColumn("FIELD15", Type.GetType("System.String"))

        t.Columns.Add(field1)
        t.Columns.Add(field2)
        t.Columns.Add(field3)
        t.Columns.Add(field4)
        t.Columns.Add(field5)
        t.Columns.Add(field6)
        t.Columns.Add(field7)
        t.Columns.Add(field8)
        t.Columns.Add(field9)
        t.Columns.Add(field10)
        t.Columns.Add(field11)
        t.Columns.Add(field12)
        t.Columns.Add(field13)
        t.Columns.Add(field14)
        t.Columns.Add(field15)


        f1 = ""
        f2 = ""

        ' Any exception here, such as CDate failing on the service-date text, shows Error002 and
        ' returns before the report is built.
        Try
            dsRpt.Tables.Clear()

            Dim dr1 As DataRow
            dr1 = t.NewRow()
            ''1
            dr1("FIELD1") = ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode).ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
            ''2 
            dr1("FIELD2") = "วันที่คัดกรอง " & CDate(txtDATE_SERV.Text).ToString("d MMM yy")
            ''3     
            dr1("FIELD3") = "ชื่อ-สกุล " & tlName

            ''4
            dr1("FIELD4") = "วดป. เกิด " & tDisplayBirth & "" & " อายุ: " & tAge
            ''5
            dr1("FIELD5") = "ที่อยู่: " & ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(pPID)

            ''6
            dr1("FIELD6") = "เลขที่บัตรประชาชน " & tCID

            ' vbCrLf splits FIELD7 into a measurements line and a blood-pressure and blood-sugar
            ' line.
            dr1("FIELD7") = "น้ำหนัก  " & txtWEIGHT.Text & " กิโลกรัม         ส่วนสูง    " & txtHEIGHT.Text & " ซม.         รอบเอว    " & _
                             txtWAIST_CM.Text & "   ซม. " & vbCrLf & _
                             "ความดันโลหิตครั้งที่ 1    " & txtSBP_1.Text & "/" & txtDBP_1.Text & "  mmHg     " & _
                             "ความดันโลหิตครั้งที่ 2    " & txtSBP_2.Text & "/" & txtDBP_2.Text & "  mmHg     " & _
                             "ระดับน้ำตาลในเลือก    " & txtBSLEVEL.Text & "  mg%"


            ' FIELD8 to FIELD12 take the raw text-box codes without mapping.
            dr1("FIELD8") = txtSMOKE.Text

            dr1("FIELD9") = txtALCOHOL.Text
            dr1("FIELD10") = txtDMFAMILY.Text
            dr1("FIELD11") = txtHTFAMILY.Text
            dr1("FIELD12") = txtBSTEST.Text



            t.Rows.Add(dr1)
            dsRpt.Tables.Add(t)
        Catch exptt As Exception
            MessageBox.Show(exptt.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        Dim RptFrm As New frmReportView
        Dim s1 As New ReportParameter("RateId")

        RptFrm.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\" & "rptNCDscreenForm.rdlc"
        RptFrm.ReportViewer1.LocalReport.DataSources.Clear()
        ' This name must match the dataset name inside the rdlc, or the report cannot find its
        ' data.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.value = dsRpt.Tables(0)
        RptFrm.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When strForTest is "1", the report is set up but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            RptFrm.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Codes map as 1 to 1, 2 or 3 to 2, and 4 to 3. Any other code leaves the earlier value of
    ''' nSmoke or nAlcohol in place.
    ''' </summary>
    Private Sub cmdHealthStatus_Click(sender As Object, e As EventArgs) Handles cmdHealthStatus.Click

        If txtSMOKE.Text = "1" Then
            nSmoke = "1"
        ElseIf (txtSMOKE.Text = "2") Or (txtSMOKE.Text = "3") Then
            nSmoke = "2"
        ElseIf txtSMOKE.Text = "4" Then
            nSmoke = "3"
        End If

        If txtALCOHOL.Text = "1" Then
            nAlcohol = "1"
        ElseIf (txtALCOHOL.Text = "2") Or (txtALCOHOL.Text = "3") Then
            nAlcohol = "2"
        ElseIf txtALCOHOL.Text = "4" Then
            nAlcohol = "3"
        End If

        ' With no person selected, only a message is shown, and the mapped values are not cleared.
        If (pPID) = "" Then
            MessageBox.Show("กรุณากำหนดข้อมูลบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK)
        Else
            Dim RptFrm As New frmPersonHealth
            RptFrm.ShowDialog()
            ' Clearing both values after the dialog closes keeps them from carrying over into the
            ' next time it opens.
            nSmoke = ""
            nAlcohol = ""
        End If
    End Sub

End Class
