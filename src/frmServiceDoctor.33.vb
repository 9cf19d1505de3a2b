' Turns the current visit's dispensed drugs into label rows, toggles all checks in a list, opens a
' vital-sign or nutrition-chart dialog, and shows a BMI or child nutrition level. PrintDrugLabel
' reads drugs by ModVariable.sSEQ and picks a Thai or a translated layout through tmpNationPrint,
' then fills a ten-column table that becomes the only table in dsRpt. cmdVitalSign_Click and BMI
' both branch on tmpAge: above 5 they use adult handling, otherwise child chart handling keyed on
' tmpSex and height. Values pass to the dialogs through ModVariable fields set before each dialog
' opens.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices

Partial Public Class frmServiceDoctor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' strDID is pasted inside IN(...) as is, so the caller must supply an already quoted,
    ''' comma-separated list of drug codes.
    ''' </summary>
    Private Sub PrintDrugLabel(ByVal strDID As String)
        Dim dsDrugLabel As DataSet
        Dim Nation As String = ""
        Dim dtNation As DataSet

        ' Grouping by SEQ and DIDSTD sums AMOUNT, so a drug dispensed on several rows prints one
        ' label; IFNULL turns missing text into empty strings so the later <> "" tests and
        ' concatenations never meet DBNull.
        dsDrugLabel = ClsBusiness.Lc_Business.SELECT_TABLE _
        ("SEQ,A.DIDSTD,SUM(A.AMOUNT) AS AMOUNT,A.DATE_SERV,A.UNIT,B.DIDSTD,DRUG_CODE,B.DNAME,IFNULL(B.USED,'') AS DNAME_TH,IFNULL(B.INDICATION,'') AS INDICATION,IFNULL(B.WARNING,'') AS WARNING,IFNULL(A.DRUG_DOSE,'') AS DRUG_DOSE,IFNULL(A.LOT_NO,'') AS LOT_NO", _
        " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)", _
        " WHERE SEQ = '" & ModVariable.sSEQ & "' AND STATUS_AF <> '8' AND A.DIDSTD IN(" & strDID & ") GROUP BY SEQ,A.DIDSTD ")

        ' When vLabelNation is not "1", Nation stays empty and tmpNationPrint keeps whatever value
        ' it already had.
        If ModVariable.vLabelNation = "1" Then
            dtNation = ClsBusiness.Lc_Business.SELECT_TABLE("NATION", " m_person ", " WHERE PID = '" & txtPID.Text.Replace("\", "\\").Replace("'", "''") & "' ")
            If dtNation.Tables(0).Rows.Count > 0 Then
                Nation = dtNation.Tables(0).Rows(0)("NATION")

                ' Code "099" selects the Thai layout ("0"); any other code selects the translated
                ' layout ("1"); if no person row is found tmpNationPrint is left unchanged.
                If Nation = "099" Then
                    tmpNationPrint = "0"
                Else
                    tmpNationPrint = "1"
                End If
            End If
        End If


        If dsDrugLabel.Tables(0).Rows.Count > 0 Then
            Dim myField() As String = Nothing
            Dim dt1 As New DataTable
            dt1.Clear()
            Dim Field1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Field2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Field3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Field4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            ' The column is named "FEILD5" and every later write uses that same spelling, so the
            ' column name and the writes must stay matched.
            Dim Field5 As New DataColumn("FEILD5", Type.GetType("System.String"))
            Dim Field6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Field7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Field8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Field9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Field10 As New DataColumn("FIELD10", Type.GetType("System.String"))

            dt1.Columns.Add(Field1)
            dt1.Columns.Add(Field2)
            dt1.Columns.Add(Field3)
            dt1.Columns.Add(Field4)
            dt1.Columns.Add(Field5)
            dt1.Columns.Add(Field6)
            dt1.Columns.Add(Field7)
            dt1.Columns.Add(Field8)
            dt1.Columns.Add(Field9)
            dt1.Columns.Add(Field10)

            Dim StringTemp As String = ""
            Dim DRUG_CODE As String = ""

            Try
                For j = 0 To dsDrugLabel.Tables(0).Rows.Count - 1
                    Dim myRow As DataRow = dsDrugLabel.Tables(0).Rows(j)
                    ' dsRpt is emptied on each pass, but dt1 is added only once after the loop; on
                    ' an exception dsRpt is left empty.
                    dsRpt.Tables.Clear()

                    Dim dr As DataRow = dt1.NewRow()
                    dr("FIELD1") = ModVariable.vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล") 'ชื่อหน่วยบริการ
                    If tmpNationPrint = "1" Then
                        ' DATE_SERV is read as yyyyMMdd text and rearranged to dd/MM/yyyy by
                        ' slicing, with no parsing.
                        dr("FIELD2") = myRow("DATE_SERV").ToString.Substring(6, 2) & "/" & myRow("DATE_SERV").ToString.Substring(4, 2) & "/" & myRow("DATE_SERV").ToString.Substring(0, 4) 'วันที่จ่ายยา
                    Else
                        ' The Thai layout adds 543 to the year (2000 becomes 2543) before parsing
                        ' with the current culture and formatting as "d MMM yy".
                        dr("FIELD2") = Date.ParseExact((CDbl(myRow("DATE_SERV").ToString.Substring(0, 4)) + 543) & myRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    End If
                    If tmpNationPrint = "1" Then
                        dr("FIELD4") = myRow("DNAME") 'ชื่อยา
                        ' The unit code is first resolved to a name, then that name is passed with
                        ' Nation for the translated unit text.
                        dr("FEILD5") = myRow("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation_UNIT(Nation, ClsBusiness.Lc_Business.SELECT_NAME_UNIT(myRow("UNIT"))) 'จำนวนจ่ายยา+หน่วย
                        dr("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(Nation, "2") & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(Nation, myRow("INDICATION")) 'สรรพคุณ
                    Else

                        ' The name from B.USED is preferred; the standard DNAME is used only when
                        ' it is empty.
                        If myRow("DNAME_TH") <> "" Then
                            dr("FIELD4") = "ยา " & "" & myRow("DNAME_TH") 'ชื่อยา
                        Else
                            dr("FIELD4") = "ยา " & "" & myRow("DNAME") 'ชื่อยา
                        End If

                        dr("FEILD5") = myRow("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(myRow("UNIT")) 'จำนวนจ่ายยา+หน่วย
                        dr("FIELD6") = "สรรพคุณ: " & myRow("INDICATION") 'สรรพคุณ
                    End If
                    If vTEL <> "" Then
                        dr("FIELD3") = "โทร " & vTEL
                    Else
                        dr("FIELD3") = ""
                    End If


                    If tmpNationPrint = "1" Then
                        ' Thai title prefixes are swapped for English honorifics by plain text
                        ' replacement, and the PID is appended in parentheses.
                        dr("FIELD7") = txtName.Text.Replace("ด.ช.", "Mr.").Replace("นาย", "Mr.").Replace("นาง", "Mrs.").Replace("น.ส.", "Miss ").Replace("ด.ญ.", "Miss ") & " " & txtLName.Text & "(" & txtPID.Text & ")" 'ชื่อ-สกุล-PID
                    Else
                        dr("FIELD7") = txtName.Text & " " & txtLName.Text & "(" & txtPID.Text & ")" 'ชื่อ-สกุล-PID
                    End If

                    If tmpNationPrint = "1" Then
                        ' The translated layout puts only the heading for key "3" and the
                        ' translated dose here; expiry and lot go into FIELD9 instead.
                        If ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")) = "" Then
                            dr("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(Nation, "3") & "  " & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(Nation, ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(myRow("DRUG_DOSE")))
                        Else
                            dr("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(Nation, "3") & "  " & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(Nation, ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(myRow("DRUG_DOSE")))
                        End If
                    Else
                        ' An empty expiry for this drug and lot means only the dose is printed;
                        ' otherwise expiry (year shifted by 543) and lot number follow on a new
                        ' line.
                        If ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")) = "" Then
                            dr("FIELD8") = "วิธีใช้: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(myRow("DRUG_DOSE"))
                        Else
                            dr("FIELD8") = "วิธีใช้: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(myRow("DRUG_DOSE")) & vbCrLf & "ยาหมดอายุ: " & Date.ParseExact((CDbl(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")).ToString.Substring(0, 4)) + 543) & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")).ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy") & " (" & myRow("LOT_NO") & ")" 'วิธีใช้ยา + หมดอายุ+Lot No
                        End If
                    End If


                    If tmpNationPrint = "1" Then
                        ' The expiry text is sliced at fixed positions into dd/MM/yyyy; an expiry
                        ' shorter than eight characters makes Substring throw, which lands in the
                        ' Catch below.
                        dr("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(Nation, "4") & "  " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")).ToString.Substring(6, 2) & "/" & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")).ToString.Substring(4, 2) & "/" & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(myRow("DIDSTD"), myRow("LOT_NO")).ToString.Substring(0, 4) & " (" & myRow("LOT_NO") & ")" & vbCrLf & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(Nation, "5") & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(Nation, myRow("WARNING")) 'คำเตือน
                    Else
                        dr("FIELD9") = "คำเตือน: " & myRow("WARNING") 'คำเตือน
                    End If

                    ' FIELD10 holds the logo file path under the Reports folder beside the
                    ' executable.
                    dr("FIELD10") = System.Windows.Forms.Application.StartupPath & "\Reports\logo.png"
                    dt1.Rows.Add(dr)
                Next j
                dsRpt.Tables.Add(dt1)

            Catch ex As Exception
                ' Any failure while building rows shows the message and leaves before gICD2 is
                ' reset.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        ' gICD2 is cleared only when the method finishes normally.
        ModVariable.gICD2 = ""
    End Sub
    ''' <summary>
    ''' Every ListView4 item's check is set to match chkAll.
    ''' </summary>
    Private Sub chkAll_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        If chkAll.Checked Then
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = True
            Next i
        Else
            For i = 0 To ListView4.Items.Count - 1
                ListView4.Items(i).Checked = False
            Next i
        End If

    End Sub
    ''' <summary>
    ''' Without a PID nothing opens; pPID is set only for the life of the modal dialog and cleared
    ''' after it closes.
    ''' </summary>
    Private Sub cmdVitalSign_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdVitalSign.Click

        If txtPID.Text = "" Then
            Exit Sub
        End If

        ModVariable.sDATE_SERV = txtDATE_SERV.Text
        ModVariable.pPID = txtPID.Text
        ' Above 5, frmVitalSign opens; otherwise sex, weight and height are handed to
        ' frmNutriChart.
        If CDbl(tmpAge) > 5 Then
            Dim frm As New frmVitalSign
            frm.ShowDialog()
        Else
            ModVariable.sSex = tmpSex
            ModVariable.sWEIGHT = txtWEIGHT.Text
            ModVariable.sHEIGHT = txtHEIGHT.Text
            ModVariable.sDATE_SERV = txtDATE_SERV.Text
            Dim frm As New frmNutriChart
            frm.ShowDialog()
        End If
        ModVariable.pPID = ""

    End Sub
    Private Sub BMI()
        Dim BMI As Double = 0
        Dim HEIGHT2 As Integer = 0
        Dim NLEVEL As String = ""
        If CDbl(tmpAge) > 5 Then
            ' CInt throws on text that is not numeric; both values must be above zero or the label
            ' is cleared.
            If CInt(txtWEIGHT.Text) > 0 And CInt(txtHEIGHT.Text) > 0 Then
                HEIGHT2 = CInt(txtHEIGHT.Text) / 100
                ' BMI is kilograms over metres squared: 60 kg at 160 cm gives 60 / (1.6 × 1.6) ≈
                ' 23.4, shown in blue.
                BMI = CInt(txtWEIGHT.Text) / ((CInt(txtHEIGHT.Text) / 100) * (CInt(txtHEIGHT.Text) / 100))
                ' Converting through "0.0" rounds the stored value, so the threshold test uses the
                ' rounded figure: 24.94 becomes 24.9 and stays blue, while 24.96 becomes 25.0 and
                ' turns crimson.
                BMI = BMI.ToString("0.0")
                Label94.Text = "(BMI = " & BMI.ToString("0.0") & ")"
                If BMI > 24.9 Then
                    Label94.ForeColor = Color.Crimson
                Else
                    Label94.ForeColor = Color.Blue
                End If

            Else
                Label94.ForeColor = Color.Blue
                Label94.Text = ""
            End If
        Else
            Dim WEIGHT As Double = 0
            ' For children the weight is parsed in the current culture; text that fails to parse
            ' clears the label.
            If Not Double.TryParse(txtWEIGHT.Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, WEIGHT) Then
                Label94.Text = ""
                Exit Sub
            End If
            ' The "R" round-trip form in invariant culture always uses '.' as the decimal point,
            ' so the SQL number literal is the same on any locale.
            Dim strWEIGHT As String = WEIGHT.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            ' A chart row matches on sex, exact height text and a weight in the half-open range
            ' (WEIGHT_MIN, WEIGHT_MAX]: with bounds 15 and 17, a weight of 15 misses and 17
            ' matches.
            Dim ds7 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE _
                             ("NLEVEL", "l_bwh_chart", " WHERE SEX = '" & tmpSex & "' AND HEIGHT = '" & txtHEIGHT.Text.Replace("\", "\\").Replace("'", "''") & "' AND (WEIGHT_MIN < " & strWEIGHT & " AND WEIGHT_MAX >= " & strWEIGHT & ") ")
            If ds7.Tables(0).Rows.Count > 0 Then
                NLEVEL = ds7.Tables(0).Rows(0)("NLEVEL")
                ' Levels "1" to "6" map to the chart's labels; only "3" is shown in blue, and any
                ' unknown level shows the same text as "6".
                Select Case NLEVEL
                    Case "1"
                        Label94.Text = "ผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "2"
                        Label94.Text = "ค่อนข้างผอม"
                        Label94.ForeColor = Color.Crimson
                    Case "3"
                        Label94.Text = "สมส่วน"
                        Label94.ForeColor = Color.Blue
                    Case "4"
                        Label94.Text = "ท้วม"
                        Label94.ForeColor = Color.Crimson
                    Case "5"
                        Label94.Text = "ค่อนข้างอ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case "6"
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                    Case Else
                        Label94.Text = "อ้วน"
                        Label94.ForeColor = Color.Crimson
                End Select
            Else
                ' No matching chart row leaves the label empty.
                Label94.Text = ""
            End If
        End If

    End Sub
End Class
