' Counts and processes people in a date range chosen on the form. Clicking Process turns both date
' pickers into yyyyMMdd strings in tmpDate1 and tmpDate2, then runs CountPerson and ProcessData.
' CountPerson counts people by sex from m_person and fills the male, female and total boxes.
Imports FenvaTro.ClsBusiness
Partial Public Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

    Private Sub frmNCDSCREENdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call ShowData()

    End Sub
    Private Sub cmdProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProcess.Click

        ' Subtracts 543 from the picker's four-digit year and appends its month and day, so a
        ' picker value of 25670115 becomes "20240115".
        tmpDate1 = CInt(DateTimePicker1.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker1.Value.ToString("yyyyMMdd").Substring(4, 4)
        tmpDate2 = CInt(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4)) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4)

        ' Both run only after the two dates are set; CountPerson uses only tmpDate2.
        Call CountPerson()
        Call ProcessData()

    End Sub
    Private Sub CountPerson()

        Cursor.Current = Cursors.WaitCursor

        ' Age is measured at tmpDate2 as the year difference, less one if the birthday falls later
        ' in the year. For tmpDate2 20240115 and birth 2009-03-01 this gives 15 - 1 = 14, so the
        ' person is excluded.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT, COUNT(CASE WHEN SEX = '1' THEN PID END) AS C_MALE, COUNT(CASE WHEN SEX = '2' THEN PID END) AS C_FEMALE", "m_person", " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND (DATE_FORMAT(" & tmpDate2 & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & tmpDate2 & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15  AND PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE 'E%' OR CHRONIC LIKE 'I%') ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtMale.Text = CInt(ds.Tables(0).Rows(0).Item("C_MALE")).ToString("#,##0")
            txtFemale.Text = CInt(ds.Tables(0).Rows(0).Item("C_FEMALE")).ToString("#,##0")
            txtAll.Text = CInt(ds.Tables(0).Rows(0).Item("C_COUNT")).ToString("#,##0")

        End If

        Cursor.Current = Cursors.Default

    End Sub
End Class
