' Two form methods build drug-label rows for the visit held in sSEQ and leave them as the only
' table in dsRpt, ready for a report to render. Each method queries the visit's drug records
' joined to the drug price list, limited to the drug codes in strDID. It then fills a ten-column
' string DataTable, one row per result, with hospital, date, drug, dose and patient text from
' query columns, form text boxes and ClsBusiness lookups. PrintDrugLabel can switch to a non-Thai
' label through the shared tmpNationPrint flag. Both methods clear gICD2 when they finish without
' an error.
Imports MySql.Data.MySqlClient

Partial Public Class frmService
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' strDID goes straight into an IN(...) clause, so the caller must pass a comma-separated list
    ''' of SQL literals.
    ''' </summary>
    Private Sub PrintDrugLabel(ByVal strDID As String)
        Dim vNation As String = ""
        ' Grouping by SEQ and DIDSTD with SUM(AMOUNT) gives one label per drug, with every
        ' dispensed amount for that drug added together; the IFNULL calls turn missing text into
        ' empty strings so the later comparisons never meet DBNull.
        Dim dsPRINT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,A.DIDSTD,SUM(A.AMOUNT) AS AMOUNT,A.DATE_SERV,A.UNIT,B.DIDSTD,DRUG_CODE,B.DNAME,IFNULL(B.USED,'') AS DNAME_TH,IFNULL(B.INDICATION,'') AS INDICATION,IFNULL(B.WARNING,'') AS WARNING,IFNULL(A.DRUG_DOSE,'') AS DRUG_DOSE,IFNULL(A.LOT_NO,'') AS LOT_NO", " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)", _
                                                                " WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' AND A.DIDSTD IN(" & strDID & ") GROUP BY SEQ,A.DIDSTD ")

        ' tmpNationPrint is set only here, and only when the setting is "1" and the person row
        ' exists; otherwise it keeps whatever value it already had.
        If ModVariable.vLabelNation = "1" Then
            Dim select_DID As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("NATION", " m_person ", " WHERE PID = '" & MySqlHelper.EscapeString(txtPID.Text) & "' ")
            If select_DID.Tables(0).Rows.Count > 0 Then
                vNation = select_DID.Tables(0).Rows(0).Item("NATION")
                ' Nation "099" selects the Thai label ("0"); any other nation code selects the
                ' per-nation label ("1").
                If vNation = "099" Then
                    tmpNationPrint = "0"
                Else
                    tmpNationPrint = "1"
                End If
            End If
        End If
        If dsPRINT.Tables(0).Rows.Count > 0 Then
            Dim strOpts() As String = Nothing
            Dim dr, drow As DataRow
            Dim Field1, Field2, Field3, Field4, Field5 As DataColumn
            Dim Field6, Field7, Field8, Field9, Field10 As DataColumn

            ' All ten columns are strings, and the report binds them by name, including the column
            ' spelled "FEILD5" that the row code also uses.
            Dim DT As New DataTable
            DT.Clear()
            Field1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
            Field2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
            Field3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
            Field4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
            Field5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
            Field6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
            Field7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
            Field8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
            Field9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
            Field10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))

            DT.Columns.Add(Field1)
            DT.Columns.Add(Field2)
            DT.Columns.Add(Field3)
            DT.Columns.Add(Field4)
            DT.Columns.Add(Field5)
            DT.Columns.Add(Field6)
            DT.Columns.Add(Field7)
            DT.Columns.Add(Field8)
            DT.Columns.Add(Field9)
            DT.Columns.Add(Field10)

            Dim strSeq As String = ""
            Dim strMessage As String = ""
            Try
                ' dsRpt is emptied on every pass, but DT keeps building, so after the loop dsRpt
                ' holds one table with one row per drug.
                For i As Integer = 0 To dsPRINT.Tables(0).Rows.Count - 1
                    dr = dsPRINT.Tables(0).Rows(i)
                    dsRpt.Tables.Clear()


                    drow = DT.NewRow()
                    ' The abbreviated health-centre prefix in the hospital name is replaced with
                    ' its full form.
                    drow("FIELD1") = vHname.ToString.Replace("รพ.สต.", "โรงพยาบาลส่งเสริมสุขภาพตำบล")
                    If tmpNationPrint = "1" Then
                        ' DATE_SERV is taken as yyyyMMdd and rearranged to dd/MM/yyyy by slicing
                        ' characters, with no parsing.
                        drow("FIELD2") = (dr("DATE_SERV").ToString.Substring(6, 2) & "/" & dr("DATE_SERV").ToString.Substring(4, 2) & "/" & dr("DATE_SERV").ToString.Substring(0, 4))
                    Else
                        ' Adds 543 to the four-digit year, joins it to the MMdd part and reparses
                        ' it, so the year shown is the Buddhist-era one. Month names and the
                        ' two-digit year follow the current culture.
                        drow("FIELD2") = DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    End If
                    If tmpNationPrint = "1" Then
                        drow("FIELD4") = dr("DNAME")
                        ' The unit name comes from a unit-code lookup and is then passed to the
                        ' nation-specific label lookup. Labels "2" to "5" are prefixes taken from
                        ' the same lookup.
                        drow("FEILD5") = dr("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation_UNIT(vNation, ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                        drow("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(vNation, "2") & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(vNation, dr("INDICATION"))
                    Else
                        ' DNAME_TH holds the USED column; when it is empty the label falls back to
                        ' the drug's DNAME.
                        If dr("DNAME_TH") <> "" Then
                            drow("FIELD4") = "ยา " & dr("DNAME_TH")
                        Else
                            drow("FIELD4") = "ยา " & dr("DNAME")
                        End If
                        drow("FEILD5") = dr("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT"))
                        drow("FIELD6") = "สรรพคุณ: " & dr("INDICATION")
                    End If
                    ' FIELD3 is set in both branches, so it is never left null for the report.
                    If vTEL <> "" Then
                        drow("FIELD3") = "โทร " & vTEL
                    Else
                        drow("FIELD3") = ""
                    End If
                    If tmpNationPrint = "1" Then
                        ' The Thai title prefixes in the first name are swapped for English titles
                        ' by a chain of Replace calls, and each call sees the output of the one
                        ' before.
                        drow("FIELD7") = txtName.Text.Replace("ด.ช.", "Mr.").Replace("นาย", "Mr.").Replace("นาง", "Mrs.").Replace("น.ส.", "Miss ").Replace("ด.ญ.", "Miss ") & " " & txtLName.Text & "(" & txtPID.Text & ")"
                    Else
                        drow("FIELD7") = txtName.Text & " " & txtLName.Text & "(" & txtPID.Text & ")"
                    End If

                    If tmpNationPrint = "1" Then
                        If ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")) = "" Then
                            drow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(vNation, "3") & "  " & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(vNation, ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE")))
                        Else
                            drow("FIELD8") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(vNation, "3") & "  " & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(vNation, ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE")))
                        End If
                    Else
                        ' An empty expiry lookup for the drug and lot leaves the expiry line off.
                        ' Otherwise the expiry is printed as a Buddhist-era date followed by the
                        ' lot number.
                        If ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")) = "" Then
                            drow("FIELD8") = "วิธีใช้: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE"))
                        Else
                            drow("FIELD8") = "วิธีใช้: " & ClsBusiness.Lc_Business.SELECT_NAME_DRUGDOSE(dr("DRUG_DOSE")) & vbNewLine & "ยาหมดอายุ: " & DateTime.ParseExact(CDbl(ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(0, 4)) + 543 & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy") & " (" & dr("LOT_NO") & ")"
                        End If
                    End If

                    If tmpNationPrint = "1" Then
                        ' Slicing the expiry value needs at least eight characters. A shorter
                        ' value throws, and the catch below ends the print with nothing added to
                        ' dsRpt.
                        drow("FIELD9") = ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(vNation, "4") & "  " & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(6, 2) & "/" & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(4, 2) & "/" & ClsBusiness.Lc_Business.SELECT_NAME_DRUG_Exprie(dr("DIDSTD"), dr("LOT_NO")).ToString.Substring(0, 4) & " (" & dr("LOT_NO") & ")" & vbNewLine & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation(vNation, "5") & ClsBusiness.Lc_Business.SELECT_NAME_LABEl_nation2(vNation, dr("WARNING"))
                    Else
                        drow("FIELD9") = "คำเตือน: " & dr("WARNING")
                    End If

                    ' Every row carries the same logo path under the application's Reports folder.
                    drow("FIELD10") = Application.StartupPath & "\Reports\logo.png"
                    DT.Rows.Add(drow)
                Next
                ' The table is attached only after every row has been built, so a failure part-way
                ' leaves dsRpt empty.
                dsRpt.Tables.Add(DT)
            Catch ex As Exception
                ' Returning here skips the gICD2 reset below.
                MessageBox.Show(ex.Message, "Error PRINT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        End If
        gICD2 = ""
    End Sub
    ''' <summary>
    ''' Builds one summary row per dispensing record, with no grouping, for the same visit and drug
    ''' list, and adds the next appointment, provider and diagnosis text.
    ''' </summary>
    Private Sub PrintDrugLabelAll(ByVal strDID As String)
        Dim dsPRINT As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SEQ,A.DIDSTD,A.AMOUNT,A.DATE_SERV,A.UNIT,B.DIDSTD,DRUG_CODE,B.DNAME,A.DRUGPRICE,A.DRUGCOST,B.INDICATION,B.USED,B.WARNING,A.DRUG_DOSE", " m_drug_opd A JOIN l_drugprice B ON(A.DIDSTD = B.DIDSTD)", " WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8' AND A.DIDSTD IN(" & strDID & ") ")
        ' Only the first matching appointment row is used. When there is none, strAPDATE stays
        ' empty and the label shows the prompt with no date.
        Dim dsAPDATE As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("APDATE", " m_appointment", " WHERE SEQ = '" & sSEQ & "' AND STATUS_AF <> '8'")
        Dim strAPDATE As String = ""
        If dsAPDATE.Tables(0).Rows.Count > 0 Then
            strAPDATE = dsAPDATE.Tables(0).Rows(0).Item("APDATE")
        Else
            strAPDATE = ""
        End If
        If dsPRINT.Tables(0).Rows.Count > 0 Then
            Dim strOpts() As String = Nothing
            Dim dr, drow As DataRow
            Dim Field1, Field2, Field3, Field4, Field5 As DataColumn
            Dim Field6, Field7, Field8, Field9, Field10 As DataColumn
            Dim DT As New DataTable
            DT.Clear()
            Field1 = New DataColumn("FIELD1", System.Type.GetType("System.String"))
            Field2 = New DataColumn("FIELD2", System.Type.GetType("System.String"))
            Field3 = New DataColumn("FIELD3", System.Type.GetType("System.String"))
            Field4 = New DataColumn("FIELD4", System.Type.GetType("System.String"))
            Field5 = New DataColumn("FEILD5", System.Type.GetType("System.String"))
            Field6 = New DataColumn("FIELD6", System.Type.GetType("System.String"))
            Field7 = New DataColumn("FIELD7", System.Type.GetType("System.String"))
            Field8 = New DataColumn("FIELD8", System.Type.GetType("System.String"))
            Field9 = New DataColumn("FIELD9", System.Type.GetType("System.String"))
            Field10 = New DataColumn("FIELD10", System.Type.GetType("System.String"))

            DT.Columns.Add(Field1)
            DT.Columns.Add(Field2)
            DT.Columns.Add(Field3)
            DT.Columns.Add(Field4)
            DT.Columns.Add(Field5)
            DT.Columns.Add(Field6)
            DT.Columns.Add(Field7)
            DT.Columns.Add(Field8)
            DT.Columns.Add(Field9)
            DT.Columns.Add(Field10)

            Dim strSeq As String = ""
            Dim strMessage As String = ""
            Try
                For i As Integer = 0 To dsPRINT.Tables(0).Rows.Count - 1
                    dr = dsPRINT.Tables(0).Rows(i)
                    ' Clearing dsRpt here also discards any table that PrintDrugLabel left behind,
                    ' because both methods share dsRpt.
                    dsRpt.Tables.Clear()


                    drow = DT.NewRow()
                    drow("FIELD1") = vHname
                    ' The service date is converted to the Buddhist era the same way as in
                    ' PrintDrugLabel, and the time typed on the form is appended.
                    drow("FIELD2") = (DateTime.ParseExact(CDbl(dr("DATE_SERV").ToString.Substring(0, 4)) + 543 & dr("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy") & " เวลา : " & txtTIME_SERV.Text)
                    ' Rows are numbered from 1 in query order. For example, the third record gets
                    ' the prefix "3".
                    drow("FIELD4") = i + 1 & "   " & dr("DNAME")
                    drow("FEILD5") = dr("AMOUNT") & " " & ClsBusiness.Lc_Business.SELECT_NAME_UNIT(dr("UNIT"))
                    ' Unlike PrintDrugLabel, this method fills FIELD6 with SELECT_NAME_DRUG_DOSE2
                    ' and leaves FIELD10 empty.
                    drow("FIELD6") = ClsBusiness.Lc_Business.SELECT_NAME_DRUG_DOSE2(dr("DRUG_DOSE"))
                    If strAPDATE <> "" Then
                        ' APDATE must be yyyyMMdd, because it is sliced and converted to the
                        ' Buddhist era just like the service date.
                        drow("FIELD3") = "วันนัดครั้งต่อไป: " & DateTime.ParseExact(CDbl(strAPDATE.ToString.Substring(0, 4)) + 543 & strAPDATE.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yy")
                    Else
                        drow("FIELD3") = "วันนัดครั้งต่อไป: "
                    End If
                    drow("FIELD7") = txtName.Text & " " & txtLName.Text & " (" & txtPID.Text & ")"

                    drow("FIELD8") = "ผู้ให้บริการ: " & ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(txtPROVIDER.Text)
                    ' Diagnosis text longer than 20 characters is cut to its first 20. A
                    ' 35-character description prints characters 0 to 19 only.
                    If txtPDxDesc.Text.Length > 20 Then
                        drow("FIELD9") = "Dx: (" & txtPDx.Text & ") " & txtPDxDesc.Text.Substring(0, 20)
                    Else
                        drow("FIELD9") = "Dx: (" & txtPDx.Text & ") " & txtPDxDesc.Text
                    End If

                    DT.Rows.Add(drow)
                Next
                ' DT becomes the only table in dsRpt, replacing anything the loop cleared.
                dsRpt.Tables.Add(DT)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error APPOINT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        End If

        ' gICD2 is cleared only when the method completes. The error path returns early and leaves
        ' it unchanged.
        gICD2 = ""

    End Sub
End Class
