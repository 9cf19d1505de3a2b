' Fills a screening summary form from two MySQL queries and turns the same figures into a table
' for a report. ShowData reads one aggregate row from r_pingpong_sum and a population count from
' m_person. It writes formatted counts into text boxes, then reads those boxes back to work out
' percentages, so the steps must run in order. Print1 depends on ShowData having run first. It
' copies the period labels and the count and percentage boxes into a three-row table that it
' places in dsRpt.
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Text.RegularExpressions
Imports System.Globalization
Partial Public Class frmNCDSCREENdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the wait cursor and resets it only on the normal path. Everything after the first
    ''' query is skipped when that query returns no rows.
    ''' </summary>
    Private Sub ShowData()
        Cursor.Current = Cursors.WaitCursor
        ' Aggregates r_pingpong_sum grouped by HOSPCODE, and only row 0 is read later. Each DMHT
        ' code ('1', '2', '3') is split three ways: SEX '1', SEX '2', and both together. The split
        ' is applied to TYPE1+TYPE2, to TYPE1 and TYPE2 separately, and to WAIST, WAIST_OVER and
        ' BMI_OVER.
        Dim dt As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SUM(CASE WHEN SEX = '1' AND  DMHT = '3' THEN TYPE1 + TYPE2 ELSE 0  END) AS MALE, SUM(CASE WHEN SEX = '2' AND  DMHT = '3' THEN TYPE1 + TYPE2 ELSE 0  END) AS FEMALE, SUM(CASE WHEN DMHT = '3' THEN TYPE1 + TYPE2 ELSE 0  END) AS SUm_ALL,SUM(CASE WHEN SEX = '1' AND  DMHT = '3' THEN WAIST ELSE 0  END) AS MALE_WAIST, SUM(CASE WHEN SEX = '2' AND  DMHT = '3' THEN WAIST ELSE 0  END) AS FEMALE_WAIST, SUM(CASE WHEN DMHT = '3' THEN WAIST ELSE 0  END) AS SUm_WAIST,SUM(CASE WHEN SEX = '1' AND  DMHT = '1' THEN TYPE1 + TYPE2 ELSE 0  END) AS MALE1, SUM(CASE WHEN SEX = '2' AND  DMHT = '1' THEN TYPE1 + TYPE2 ELSE 0  END) AS FEMALE1, SUM(CASE WHEN DMHT = '1' THEN TYPE1 + TYPE2 ELSE 0  END) AS SUm_ALL1,SUM(CASE WHEN SEX = '1' AND  DMHT = '1' THEN TYPE1 ELSE 0  END) AS MALE_DM1, SUM(CASE WHEN SEX = '2' AND  DMHT = '1' THEN TYPE1 ELSE 0  END) AS FEMALE_DM1, SUM(CASE WHEN DMHT = '1' THEN TYPE1 ELSE 0  END) AS SUm_ALL_DM1,SUM(CASE WHEN SEX = '1' AND  DMHT = '1' THEN TYPE2 ELSE 0  END) AS MALE_DM2, SUM(CASE WHEN SEX = '2' AND  DMHT = '1' THEN TYPE2 ELSE 0  END) AS FEMALE_DM2, SUM(CASE WHEN DMHT = '1' THEN TYPE2 ELSE 0  END) AS SUm_ALL_DM2,SUM(CASE WHEN SEX = '1' AND  DMHT = '2' THEN TYPE1 + TYPE2 ELSE 0  END) AS MALE2, SUM(CASE WHEN SEX = '2' AND  DMHT = '2' THEN TYPE1 + TYPE2 ELSE 0  END) AS FEMALE2, SUM(CASE WHEN DMHT = '2' THEN TYPE1 + TYPE2 ELSE 0  END) AS SUm_ALL2,SUM(CASE WHEN SEX = '1' AND  DMHT = '2' THEN TYPE1 ELSE 0  END) AS MALE_HT1, SUM(CASE WHEN SEX = '2' AND  DMHT = '2' THEN TYPE1 ELSE 0  END) AS FEMALE_HT1, SUM(CASE WHEN DMHT = '2' THEN TYPE1 ELSE 0  END) AS SUm_ALL_HT1,SUM(CASE WHEN SEX = '1' AND  DMHT = '2' THEN TYPE2 ELSE 0  END) AS MALE_HT2, SUM(CASE WHEN SEX = '2' AND  DMHT = '2' THEN TYPE2 ELSE 0  END) AS FEMALE_HT2, SUM(CASE WHEN DMHT = '2' THEN TYPE2 ELSE 0  END) AS SUm_ALL_HT2,SUM(CASE WHEN SEX = '1' AND DMHT = '3' THEN WAIST_OVER ELSE 0  END) AS MALEWAIST, SUM(CASE WHEN SEX = '2' AND DMHT = '3' THEN WAIST_OVER ELSE 0  END) AS FEMALEWAIST, SUM(CASE WHEN DMHT = '3' THEN WAIST_OVER ELSE 0  END) AS SUm_ALL_WAIST,SUM(CASE WHEN SEX = '1' AND DMHT = '3' THEN BMI_OVER ELSE 0  END) AS MALEBMI, SUM(CASE WHEN SEX = '2' AND DMHT = '3' THEN BMI_OVER ELSE 0  END) AS FEMALEBMI, SUM(CASE WHEN DMHT = '3' THEN BMI_OVER ELSE 0  END) AS SUm_ALL_BMI,START_DATE,END_DATE", " r_pingpong_sum", "GROUP BY HOSPCODE ")
        Dim dt1 As DataSet
        If dt.Tables(0).Rows.Count > 0 Then
            ' START_DATE is handled as text with the date in its first eight characters. The code
            ' adds 543 to the first four, keeps MMdd, and parses and formats the result with the
            ' current culture's calendar. For example, "20230115" becomes "25660115" before it is
            ' parsed.
            Label28.Text = DateTime.ParseExact(CStr(CDbl(dt.Tables(0).Rows(0)("START_DATE").ToString().Substring(0, 4)) + 543) & dt.Tables(0).Rows(0)("START_DATE").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
            Label26.Text = DateTime.ParseExact(CStr(CDbl(dt.Tables(0).Rows(0)("END_DATE").ToString().Substring(0, 4)) + 543) & dt.Tables(0).Rows(0)("END_DATE").ToString().Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMMM yyyy")
            txtNCDmale.Text = CInt(dt.Tables(0).Rows(0)("MALE")).ToString("#,##0")
            txtNCDfemale.Text = CInt(dt.Tables(0).Rows(0)("FEMALE")).ToString("#,##0")
            txtNCDall.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL")).ToString("#,##0")
            txtWAISTmale.Text = CInt(dt.Tables(0).Rows(0)("MALE_WAIST")).ToString("#,##0")
            txtWAISTfemale.Text = CInt(dt.Tables(0).Rows(0)("FEMALE_WAIST")).ToString("#,##0")
            txtWAISTall.Text = CInt(dt.Tables(0).Rows(0)("SUm_WAIST")).ToString("#,##0")

            ' Counts m_person rows aged 15 or over on START_DATE, with the same filters and the
            ' chronic-code exclusion applied. START_DATE is pasted into the SQL as it stands. Age
            ' is the difference in years, minus 1 when the birthday's month-day falls after the
            ' start's month-day. Example: start 20230115 and birth 2008-03-01 give 15 − 1 = 14, so
            ' that person is excluded.
            dt1 = ClsBusiness.Lc_Business.SELECT_TABLE("COUNT(*) AS C_COUNT, COUNT(CASE WHEN SEX = '1' THEN PID END) AS C_MALE, COUNT(CASE WHEN SEX = '2' THEN PID END) AS C_FEMALE", "m_person", " WHERE STATUS_AF <> '8' AND DISCHARGE = '9' AND TYPEAREA IN('1','3','5') AND (DATE_FORMAT(" & dt.Tables(0).Rows(0)("START_DATE") & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') - (DATE_FORMAT(" & dt.Tables(0).Rows(0)("START_DATE") & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 15 AND PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE 'E%' OR CHRONIC LIKE 'I%') ")
            If dt.Tables(0).Rows.Count > 0 Then
                txtMale.Text = CInt(dt1.Tables(0).Rows(0)("C_MALE")).ToString("#,##0")
                txtFemale.Text = CInt(dt1.Tables(0).Rows(0)("C_FEMALE")).ToString("#,##0")
                txtAll.Text = CInt(dt1.Tables(0).Rows(0)("C_COUNT")).ToString("#,##0")
            End If

            ' The percentages reparse the "#,##0" text just written, relying on CInt to accept the
            ' group separators. VB's / returns a Double, so 45 * 100 / 300 gives "15.00" with no
            ' truncation. A zero denominator produces Infinity or NaN text rather than an
            ' exception.
            txtNCDP1.Text = ((CInt(txtNCDmale.Text) * 100) / CInt(txtMale.Text)).ToString("0.00")
            txtNCDP2.Text = ((CInt(txtNCDfemale.Text) * 100) / CInt(txtFemale.Text)).ToString("0.00")
            txtNCDP3.Text = ((CInt(txtNCDall.Text) * 100) / CInt(txtAll.Text)).ToString("0.00")

            ' Waist percentages share the population denominators from txtMale, txtFemale and
            ' txtAll with the screening rows above.
            txtWAISTP1.Text = ((CInt(txtWAISTmale.Text) * 100) / CInt(txtMale.Text)).ToString("0.00")
            txtWAISTP2.Text = ((CInt(txtWAISTfemale.Text) * 100) / CInt(txtFemale.Text)).ToString("0.00")
            txtWAISTP3.Text = ((CInt(txtWAISTall.Text) * 100) / CInt(txtAll.Text)).ToString("0.00")

            ' DMHT '1' figures. The combined TYPE1+TYPE2 totals below serve as the denominators
            ' for the TYPE1 and TYPE2 shares that follow.
            txtDMmale.Text = CInt(dt.Tables(0).Rows(0)("MALE1")).ToString("#,##0")
            txtDMfemale.Text = CInt(dt.Tables(0).Rows(0)("FEMALE1")).ToString("#,##0")
            txtDMall.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL1")).ToString("#,##0")

            txtDMmale1.Text = CInt(dt.Tables(0).Rows(0)("MALE_DM1")).ToString("#,##0")
            txtDMfemale1.Text = CInt(dt.Tables(0).Rows(0)("FEMALE_DM1")).ToString("#,##0")
            txtDMall1.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL_DM1")).ToString("#,##0")

            txtDMmale2.Text = CInt(dt.Tables(0).Rows(0)("MALE_DM2")).ToString("#,##0")
            txtDMfemale2.Text = CInt(dt.Tables(0).Rows(0)("FEMALE_DM2")).ToString("#,##0")
            txtDMall2.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL_DM2")).ToString("#,##0")

            ' The share of each TYPE1 sub-count within its DMHT '1' total. For example, 12 of 40
            ' gives "30.00".
            txtDM1P1.Text = ((CInt(txtDMmale1.Text) * 100) / CInt(txtDMmale.Text)).ToString("0.00")
            txtDM1P2.Text = ((CInt(txtDMfemale1.Text) * 100) / CInt(txtDMfemale.Text)).ToString("0.00")
            txtDM1P3.Text = ((CInt(txtDMall1.Text) * 100) / CInt(txtDMall.Text)).ToString("0.00")

            txtDM2P1.Text = ((CInt(txtDMmale2.Text) * 100) / CInt(txtDMmale.Text)).ToString("0.00")
            txtDM2P2.Text = ((CInt(txtDMfemale2.Text) * 100) / CInt(txtDMfemale.Text)).ToString("0.00")
            txtDM2P3.Text = ((CInt(txtDMall2.Text) * 100) / CInt(txtDMall.Text)).ToString("0.00")

            ' DMHT '2' figures, in the same pattern as the block above. These totals are reused
            ' later as the BMI denominators.
            txtHTmale.Text = CInt(dt.Tables(0).Rows(0)("MALE2")).ToString("#,##0")
            txtHTfemale.Text = CInt(dt.Tables(0).Rows(0)("FEMALE2")).ToString("#,##0")
            txtHTall.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL2")).ToString("#,##0")

            txtHTmale1.Text = CInt(dt.Tables(0).Rows(0)("MALE_HT1")).ToString("#,##0")
            txtHTfemale1.Text = CInt(dt.Tables(0).Rows(0)("FEMALE_HT1")).ToString("#,##0")
            txtHTall1.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL_HT1")).ToString("#,##0")

            txtHTmale2.Text = CInt(dt.Tables(0).Rows(0)("MALE_HT2")).ToString("#,##0")
            txtHTfemale2.Text = CInt(dt.Tables(0).Rows(0)("FEMALE_HT2")).ToString("#,##0")
            txtHTall2.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL_HT2")).ToString("#,##0")

            txtHT1P1.Text = ((CInt(txtHTmale1.Text) * 100) / CInt(txtHTmale.Text)).ToString("0.00")
            txtHT1P2.Text = ((CInt(txtHTfemale1.Text) * 100) / CInt(txtHTfemale.Text)).ToString("0.00")
            txtHT1P3.Text = ((CInt(txtHTall1.Text) * 100) / CInt(txtHTall.Text)).ToString("0.00")

            txtHT2P1.Text = ((CInt(txtHTmale2.Text) * 100) / CInt(txtHTmale.Text)).ToString("0.00")
            txtHT2P2.Text = ((CInt(txtHTfemale2.Text) * 100) / CInt(txtHTfemale.Text)).ToString("0.00")
            txtHT2P3.Text = ((CInt(txtHTall2.Text) * 100) / CInt(txtHTall.Text)).ToString("0.00")

            ' Copies the same WAIST sums shown in txtWAISTmale and the other first-row waist
            ' boxes. These copies are the denominators for the WAIST_OVER shares below.
            txtWAISTmale2.Text = CInt(dt.Tables(0).Rows(0)("MALE_WAIST")).ToString("#,##0")
            txtWAISTfemale2.Text = CInt(dt.Tables(0).Rows(0)("FEMALE_WAIST")).ToString("#,##0")
            txtWAISTall2.Text = CInt(dt.Tables(0).Rows(0)("SUm_WAIST")).ToString("#,##0")

            txtWAISTmale1.Text = CInt(dt.Tables(0).Rows(0)("MALEWAIST")).ToString("#,##0")
            txtWAISTfemale1.Text = CInt(dt.Tables(0).Rows(0)("FEMALEWAIST")).ToString("#,##0")
            txtWAISTall1.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL_WAIST")).ToString("#,##0")

            txtBMImale.Text = CInt(dt.Tables(0).Rows(0)("MALEBMI")).ToString("#,##0")
            txtBMIfemale.Text = CInt(dt.Tables(0).Rows(0)("FEMALEBMI")).ToString("#,##0")
            txtBMIall.Text = CInt(dt.Tables(0).Rows(0)("SUm_ALL_BMI")).ToString("#,##0")


            ' The WAIST_OVER count as a percentage of the WAIST sum within DMHT '3'.
            txtWAISTmaleP1.Text = ((CInt(txtWAISTmale1.Text) * 100) / CInt(txtWAISTmale2.Text)).ToString("0.00")
            txtWAISTfemaleP1.Text = ((CInt(txtWAISTfemale1.Text) * 100) / CInt(txtWAISTfemale2.Text)).ToString("0.00")
            txtWAISTallP1.Text = ((CInt(txtWAISTall1.Text) * 100) / CInt(txtWAISTall2.Text)).ToString("0.00")

            ' The BMI_OVER sums come from DMHT '3', but they are divided by the DMHT '2' totals in
            ' txtHTmale, txtHTfemale and txtHTall.
            txtBMImaleP1.Text = ((CInt(txtBMImale.Text) * 100) / CInt(txtHTmale.Text)).ToString("0.00")
            txtBMIfemaleP1.Text = ((CInt(txtBMIfemale.Text) * 100) / CInt(txtHTfemale.Text)).ToString("0.00")
            txtBMIallP1.Text = ((CInt(txtBMIall.Text) * 100) / CInt(txtHTall.Text)).ToString("0.00")
        End If
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the report's data table from the values ShowData left on the form, so calling it
    ''' before ShowData yields empty labels and boxes.
    ''' </summary>
    Private Sub Print1()
        'Prepare Data Table to insert Data and set the data types.
        Dim arrstr As String() = Nothing
        Dim dt As New System.Data.DataTable()
        dt.Clear()
        ' All thirteen columns are strings, so numbers reach the report already formatted. FIELD10
        ' to FIELD13 are never assigned and stay DBNull.
        Dim dc As New System.Data.DataColumn("FIELD1", Type.GetType("System.String"))
        Dim dc2 As New System.Data.DataColumn("FIELD2", Type.GetType("System.String"))
        Dim dc3 As New System.Data.DataColumn("FIELD3", Type.GetType("System.String"))
        Dim dc4 As New System.Data.DataColumn("FIELD4", Type.GetType("System.String"))
        Dim dc5 As New System.Data.DataColumn("FIELD5", Type.GetType("System.String"))
        Dim dc6 As New System.Data.DataColumn("FIELD6", Type.GetType("System.String"))
        Dim dc7 As New System.Data.DataColumn("FIELD7", Type.GetType("System.String"))
        Dim dc8 As New System.Data.DataColumn("FIELD8", Type.GetType("System.String"))
        Dim dc9 As New System.Data.DataColumn("FIELD9", Type.GetType("System.String"))
        Dim dc10 As New System.Data.DataColumn("FIELD10", Type.GetType("System.String"))
        Dim dc11 As New System.Data.DataColumn("FIELD11", Type.GetType("System.String"))
        Dim dc12 As New System.Data.DataColumn("FIELD12", Type.GetType("System.String"))
        Dim dc13 As New System.Data.DataColumn("FIELD13", Type.GetType("System.String"))
        dt.Columns.Add(dc)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)
        dt.Columns.Add(dc5)
        dt.Columns.Add(dc6)
        dt.Columns.Add(dc7)
        dt.Columns.Add(dc8)
        dt.Columns.Add(dc9)
        dt.Columns.Add(dc10)
        dt.Columns.Add(dc11)
        dt.Columns.Add(dc12)
        dt.Columns.Add(dc13)

        Dim Str As String = ""
        Dim Str1 As String = ""
        Try
            Dim rws As DataRow
            ' Adds one row per pass, three in total. FIELD3 holds the row caption, the even
            ' columns FIELD4 to FIELD8 hold counts, and the odd columns FIELD5 to FIELD9 hold
            ' percentages.
            For i As Integer = 0 To 2
                ' Empties dsRpt's tables on every pass. Only the Add after the loop puts dt in, so
                ' dsRpt ends up holding just this table.
                dsRpt.Tables.Clear()

                rws = dt.NewRow()
                ' Every row repeats the unit name and period. vHname has its abbreviated prefix
                ' swapped for the long form before the unit label is prepended.
                rws("FIELD1") = " หน่วยบริการ : " & vHname.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                rws("FIELD2") = "ข้อมูลตั้งแต่วันที่ " & Label28.Text & " ถึงวันที่ " & Label26.Text
                ' The first row holds the target-population counts, and its percentage columns
                ' stay empty because no rate applies.
                If i = 0 Then
                    rws("FIELD3") = "จำนวนประชากรกลุ่มเป้าหมาย"
                    rws("FIELD4") = txtMale.Text
                    rws("FIELD5") = ""
                    rws("FIELD6") = txtFemale.Text
                    rws("FIELD7") = ""
                    rws("FIELD8") = txtAll.Text
                    rws("FIELD9") = ""
                ElseIf i = 1 Then
                    ' The second row carries the screening counts with their percentages of the
                    ' target population.
                    rws("FIELD3") = "จำนวนประชากรที่ได้รับการคัดกรอง"
                    rws("FIELD4") = txtNCDmale.Text
                    rws("FIELD5") = txtNCDP1.Text
                    rws("FIELD6") = txtNCDfemale.Text
                    rws("FIELD7") = txtNCDP2.Text
                    rws("FIELD8") = txtNCDall.Text
                    rws("FIELD9") = txtNCDP3.Text
                ElseIf i = 2 Then
                    ' The third row carries the waist counts with their percentages of the same
                    ' population.
                    rws("FIELD3") = "จำนวนประชากรที่ได้รับการวัดรอบเอว"
                    rws("FIELD4") = txtWAISTmale.Text
                    rws("FIELD5") = txtWAISTP1.Text
                    rws("FIELD6") = txtWAISTfemale.Text
                    rws("FIELD7") = txtWAISTP2.Text
                    rws("FIELD8") = txtWAISTall.Text
                    rws("FIELD9") = txtWAISTP3.Text
                End If


                dt.Rows.Add(rws)
            Next

            'create data table to the data set 
            dsRpt.Tables.Add(dt)
        Catch ex As Exception
            ' Any failure while building the rows or attaching the table is shown with the caption
            ' "Error002". dsRpt is then left as it was at that point.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
