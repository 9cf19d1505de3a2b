' Lists people whose drug-allergy rows in my_drugallergy (matched to m_person by CID) have no row
' for the same PID and drug code in m_drugallergy. The user picks one of those people, ticks
' pending allergy rows and copies them into m_drugallergy. Load builds the columns and starts
' Timer1, whose single tick fills the people list through ShowData and DisplayData2. Clicking a
' person sets the shared tmpPID, fills the pending list through DisplayData and the stored list
' through ShowData3 and DisplayData1. cmdSave inserts the ticked rows for tmpPID and then re-runs
' all three queries, so a person must be clicked before saving.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math
Imports MySql.Data.MySqlClient
Public Class frmDrugallergyOther
    ''' <summary>
    ''' PID of the last clicked person, used by the per-person queries and by the insert; it stays
    ''' empty until ListView2 is clicked.
    ''' </summary>
    Dim tmpPID As String = ""
    Private Sub frmDrugallergyOther_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label4.Text = ""
        ' Zero-width columns hide raw codes that cmdSave reads back by index: 4 raw DATERECORD, 7
        ' DRUGALLERGY, 8 TYPEDX, 9 ALEVEL, 10 SYMPTOM, 11 INFORMANT, 12 INFORMHOSP, with 1 as the
        ' drug name; DisplayData must add subitems in exactly this order.
        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 100, HorizontalAlignment.Center)
            .Columns.Add("ความรุนแรง", 100, HorizontalAlignment.Center)
            .Columns.Add("DATERECORD", 0, HorizontalAlignment.Left)
            .Columns.Add("วันที่บันทึก", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่บันทึก", 150, HorizontalAlignment.Left)
            .Columns.Add("DRUGALLERGY", 0, HorizontalAlignment.Left)
            .Columns.Add("TYPEDX", 0, HorizontalAlignment.Left)
            .Columns.Add("ALEVEL", 0, HorizontalAlignment.Left)
            .Columns.Add("SYMPTOM", 0, HorizontalAlignment.Left)
            .Columns.Add("INFORMANT", 0, HorizontalAlignment.Left)
            .Columns.Add("INFORMHOSP", 0, HorizontalAlignment.Left)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Shows allergy rows already stored in m_drugallergy; the first, zero-width column holds
        ' the drug code.
        With ListView3
            .Columns.Add("DRUGALLERGY", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อยาที่แพ้", 250, HorizontalAlignment.Left)
            .Columns.Add("ประเภทการวินิจฉัย", 100, HorizontalAlignment.Center)
            .Columns.Add("ความรุนแรง", 100, HorizontalAlignment.Center)
            .Columns.Add("หน่วยบริการที่บันทึก", 150, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        With ListView2
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 200, HorizontalAlignment.Left)
            .Columns.Add("ที่อยู่", 200, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True
        ' Loading is deferred to the timer so the form can appear before the first query runs.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Timer1.Interval = 100
        Cursor.Current = Cursors.WaitCursor
        Call ShowData()
        Cursor.Current = Cursors.Default
        ' Disabling here makes the tick run only once per Load.
        Timer1.Enabled = False
    End Sub
    ''' <summary>
    ''' Escapes a value for the single-quoted string literals the queries and insert build by
    ''' concatenation; Nothing is returned unchanged.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return value
        Return MySqlHelper.EscapeString(value)
    End Function
    Private Sub ShowData()
        ' The LEFT JOIN with C.DRUGALLERGY IS NULL keeps only allergy rows that have no stored
        ' copy for that person and drug, and GROUP BY A.PID reduces the result to one row per
        ' person, so the count is of people, not of allergies.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,HN,A.CID,PRENAME,NAME,LNAME", "  m_person A JOIN my_drugallergy B ON(A.CID = B.PID) LEFT JOIN m_drugallergy C ON(A.PID = C.PID AND B.DRUGALLERGY = C.DRUGALLERGY) ", " WHERE DISCHARGE = '9'  AND C.DRUGALLERGY IS NULL GROUP BY A.PID ORDER BY A.PID")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData2(ds)
            Label17.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0").ToString() & " รายการ"
        Else
            ListView2.Items.Clear()
            Label17.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Fills ListView2 with one item per person: PID, prefix plus decoded first and last name, and
    ''' an address looked up by PID.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Sqlcmd(), staID As String, iRow As DataRow, Rowcolor As Color, lvItems As ListViewItem
        Dim MaxRec As String = "", sPID, sVN, sAN, sVISITNO, sCID, sPRENAME As String, sSEX, sNAME, sLNAME As String, sDefault_Hospcode As String
        Dim sAGE, sAGE_Y, sAGE_M, sAGE_D, sTYPEAREA, sTYPEPOP, sADDRESSPOP, sMOOPOP As String, I As Integer, V_Name As String = ""
        sVN = "" : sAN = "" : sVISITNO = "" : sCID = "" : sSEX = "" : sNAME = "" : sLNAME = "" : sADDRESSPOP = "" : sMOOPOP = "" : sDefault_Hospcode = ""
        sAGE = "" : sAGE_Y = "" : sAGE_M = "" : sAGE_D = "" : sTYPEAREA = "" : sTYPEPOP = "" : sPRENAME = "" : sPID = "" : V_Name = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For I = 0 To ds.Tables(0).Rows.Count - 1
                iRow = ds.Tables(0).Rows(I)

                lvItems = ListView2.Items.Add(iRow("PID"))
                If IsDBNull(iRow("PRENAME")) = False Then
                    sPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(iRow("PRENAME"))
                End If
                ' Decoding is wrapped separately so one undecodable name shows an error text in
                ' that row while the rest of the list still fills.
                Try
                    lvItems.SubItems.Add(sPRENAME & ModEnCrypt.Decode(iRow("NAME")) & " " & ModEnCrypt.Decode(iRow("LNAME")))
                    V_Name = sPRENAME & ModEnCrypt.Decode(iRow("NAME")) & " " & ModEnCrypt.Decode(iRow("LNAME"))
                Catch ex As Exception
                    lvItems.SubItems.Add("ข้อมูลผิดพลาด")
                    V_Name = ""
                End Try

                lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(iRow("PID")))
                ' Even-indexed rows are tinted to stripe the list.
                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If

            Next I
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message & sAGE & sAGE_D, "Error002 ", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' If several items are selected, the loop leaves tmpPID and the name label set to the last
    ''' one; the select-all box is cleared because ListView1 is about to be reloaded.
    ''' </summary>
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        CheckBox1.Checked = False
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            tmpPID = ListView2.SelectedItems(i).SubItems(0).Text
            Label4.Text = ListView2.SelectedItems(i).SubItems(1).Text
        Next
        ' Same pending-allergy join as ShowData but limited to one PID, grouped by drug code so
        ' each pending drug appears once.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.HOSPCODE,B.ROWID,A.PID,B.DATERECORD,B.DRUGALLERGY,B.DNAME,B.TYPEDX,B.ALEVEL,B.SYMPTOM,B.INFORMANT,B.INFORMHOSP", "  m_person A JOIN my_drugallergy B ON(A.CID = B.PID) LEFT JOIN m_drugallergy C ON(A.PID = C.PID AND B.DRUGALLERGY = C.DRUGALLERGY) ", " WHERE DISCHARGE = '9'  AND C.DRUGALLERGY IS NULL AND A.PID  = '" & SqlText(tmpPID) & "' GROUP BY B.DRUGALLERGY  ORDER BY A.PID")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        ' The stored list is refreshed for the same person after the pending list.
        Call ShowData3()
    End Sub
    ''' <summary>
    ''' Builds one ListView1 row per pending allergy, leaving the ROWID as the item text and adding
    ''' subitems in the column order set up in Load.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Sqlcmd(), staID As String, iRow As DataRow, Rowcolor As Color, lvItems As ListViewItem
        Dim MaxRec As String = ""
        Dim ODDatetime As Date = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Dim sSDATE As String = ""
        Dim sEDATE As String = ""
        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                iRow = ds.Tables(0).Rows(I)
                If IsDBNull(iRow("ROWID")) = False Then
                    lvItems = ListView1.Items.Add(iRow("ROWID"))
                Else
                    lvItems = ListView1.Items.Add("")
                End If

                ' TYPEDX and ALEVEL codes are turned into display names through lookups, while the
                ' raw codes are also kept in hidden columns for saving.
                If iRow("DNAME") <> "" Then
                    lvItems.SubItems.Add(iRow("DNAME"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If iRow("TYPEDX") <> "" Then
                    lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_TYPEDX(iRow("TYPEDX")))
                Else
                    lvItems.SubItems.Add("")
                End If
                If iRow("ALEVEL") <> "" Then
                    lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ALEVEL(iRow("ALEVEL")))
                Else
                    lvItems.SubItems.Add("")
                End If
                If iRow("DATERECORD") <> "" Then
                    ' The first four digits of DATERECORD get 543 added before parsing with
                    ' yyyyMMdd in the current culture; for example 20230115 becomes 25660115. Only
                    ' when CheckDate accepts the date are the raw value (hidden column 4) and a d
                    ' MMM yyyy form (column 5) stored; otherwise the hidden column is left blank,
                    ' so a saved row then carries an empty DATERECORD.
                    Dim sDate As Date = Date.ParseExact(CDbl(iRow("DATERECORD").ToString.Substring(0, 4)) + 543 & iRow("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(sDate.ToString("dd/MM/yyyy")) = True Then
                        lvItems.SubItems.Add(iRow("DATERECORD"))
                        lvItems.SubItems.Add(Date.ParseExact(CDbl(iRow("DATERECORD").ToString.Substring(0, 4)) + 543 & iRow("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvItems.SubItems.Add("")
                        lvItems.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If
                Else
                    lvItems.SubItems.Add("")
                    lvItems.SubItems.Add("")
                End If
                ' The visible column shows the hospital name, while the raw HOSPCODE goes into
                ' hidden column 12 and is later saved as INFORMHOSP.
                lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(iRow("HOSPCODE")))
                lvItems.SubItems.Add(iRow("DRUGALLERGY"))
                lvItems.SubItems.Add(iRow("TYPEDX"))
                lvItems.SubItems.Add(iRow("ALEVEL"))
                lvItems.SubItems.Add(iRow("SYMPTOM"))
                lvItems.SubItems.Add(iRow("INFORMANT"))
                lvItems.SubItems.Add(iRow("HOSPCODE"))

                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If
            Next I
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002" & MaxRec, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Loads this person's rows already in m_drugallergy, leaving out those with STATUS_AF equal to
    ''' 8.
    ''' </summary>
    Private Sub ShowData3()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_drugallergy A JOIN m_person B ON(A.PID = B.PID)", " WHERE A.PID = '" & SqlText(tmpPID) & "' AND  A.STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData1(ds)
        Else
            ListView3.Items.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Formats stored rows the same way DisplayData formats pending ones, but keeps only the
    ''' visible date column and no hidden copies.
    ''' </summary>
    Private Sub DisplayData1(ByVal ds As DataSet)
        Dim Sqlcmd(), staID As String, iRow As DataRow, Rowcolor As Color, lvItems As ListViewItem
        Dim MaxRec As String = ""
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()
            For I As Integer = 0 To ds.Tables(0).Rows.Count - 1
                iRow = ds.Tables(0).Rows(I)
                lvItems = ListView3.Items.Add(iRow("DRUGALLERGY"))
                If iRow("DNAME") <> "" Then
                    lvItems.SubItems.Add(iRow("DNAME"))
                Else
                    lvItems.SubItems.Add("")
                End If
                If iRow("TYPEDX") <> "" Then
                    lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_TYPEDX(iRow("TYPEDX")))
                Else
                    lvItems.SubItems.Add("")
                End If
                If iRow("ALEVEL") <> "" Then
                    lvItems.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_ALEVEL(iRow("ALEVEL")))
                Else
                    lvItems.SubItems.Add("")
                End If
                If iRow("DATERECORD") <> "" Then
                    Dim sDate As Date = Date.ParseExact(CDbl(iRow("DATERECORD").ToString.Substring(0, 4)) + 543 & iRow("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                    If CheckDate(sDate.ToString("dd/MM/yyyy")) = True Then
                        lvItems.SubItems.Add(Date.ParseExact(CDbl(iRow("DATERECORD").ToString.Substring(0, 4)) + 543 & iRow("DATERECORD").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                    Else
                        lvItems.SubItems.Add("วันที่ไม่ถูกต้อง")
                    End If
                Else
                    lvItems.SubItems.Add("")
                End If
                If lvItems.Index Mod 2 = 0 Then
                    lvItems.BackColor = Color.MintCream
                End If
            Next I
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Dim Sqlcmd(), staID, sts As String, iRow As DataRow, Rowcolor As Color, lvItems As ListViewItem
        Dim rowCount As Integer
        Cursor.Current = Cursors.WaitCursor
        ' MySQL_Sysdate is read as yyyyMMddHHmmss with a year 543 higher; subtracting 543 from the
        ' first four digits and appending the next ten gives D_UPDATE, for example 25670301120000
        ' becomes 20240301120000.
        Dim sysdate As String = "" : sysdate = ((ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10))
        For Each lvitem As ListViewItem In ListView1.Items
            ' Only ticked rows are inserted; unticked rows stay pending.
            If lvitem.Checked Then

                ' The value pieces follow the column list of the insert one for one, starting and
                ' ending the quoting so the last value is the literal '1' for STATUS_AF; HOSPCODE
                ' comes from vHcode and USER_REC from vUSERID.
                Sqlcmd = {"'", SqlText(vHcode), "','", SqlText(tmpPID), "','", SqlText(lvitem.SubItems(4).Text), "','", SqlText(lvitem.SubItems(7).Text), "','", SqlText(lvitem.SubItems(1).Text), "','", SqlText(lvitem.SubItems(8).Text), "','", SqlText(lvitem.SubItems(9).Text), "','", SqlText(lvitem.SubItems(10).Text), "','", SqlText(lvitem.SubItems(11).Text), "','", SqlText(lvitem.SubItems(12).Text), "','", SqlText(sysdate), "','", SqlText(vUSERID), "','1'"}
                ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_drugallergy (HOSPCODE,PID,DATERECORD,DRUGALLERGY,DNAME,TYPEDX,ALEVEL,SYMPTOM,INFORMANT,INFORMHOSP,D_UPDATE,USER_REC,STATUS_AF)", String.Concat(Sqlcmd))

            End If
        Next

        ' Re-running the pending query drops the rows just inserted, because they now have a match
        ' in m_drugallergy.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("B.HOSPCODE,B.ROWID,A.PID,B.DATERECORD,B.DRUGALLERGY,B.DNAME,B.TYPEDX,B.ALEVEL,B.SYMPTOM,B.INFORMANT,B.INFORMHOSP", "  m_person A JOIN my_drugallergy B ON(A.CID = B.PID) LEFT JOIN m_drugallergy C ON(A.PID = C.PID AND B.DRUGALLERGY = C.DRUGALLERGY) ", " WHERE DISCHARGE = '9'  AND C.DRUGALLERGY IS NULL AND A.PID  = '" & SqlText(tmpPID) & "' GROUP BY B.DRUGALLERGY  ORDER BY A.PID")
        If ds.Tables(0).Rows.Count > 0 Then
            Call DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If
        ' The people list is refreshed so a person with no pending rows left disappears, and the
        ' stored list then shows the new rows.
        Call ShowData()
        Call ShowData3()
        CheckBox1.Checked = False
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Ticks or unticks every pending row to match the box; the box is cleared whenever ListView1
    ''' is reloaded on a click or a save.
    ''' </summary>
    Private Sub CheckBox1_Click(sender As Object, e As EventArgs) Handles CheckBox1.Click
        If CheckBox1.Checked = True Then
            For I As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(I).Checked = True
            Next
        Else
            For I As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(I).Checked = False
            Next
        End If
    End Sub
End Class
