' Lists mothers and newborns whose maternal-care records are missing or still carry STATUS_AF '0',
' and opens the editor dialog for each care stage of the chosen row. Each option button runs one
' query with one stage table as the base, and DisplayData fills ListView1 from the result.
' Selecting a row copies its key values into variables declared outside this class, and the Chk
' methods use them to turn the six stage pictures and check boxes on or off. The stage button
' handlers read the same variables, check that earlier stages hold data, set more of them, and
' then open a modal dialog. ListView1Action must run before any button handler, because it sets
' pPID, sGRAVIDA and sMPID.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Public Class frmMotherAndChild
    Dim tmpPID As String = "", tmpGRAVIDA As String = ""

    ''' <summary>
    ''' Builds the seven list columns once. ROWID and MID have width 0, so they stay hidden but
    ''' still hold sub-item text that ListView1Action reads back by index: 0 ROWID, 1 PID, 4 name, 5
    ''' gravida, 6 mother's PID.
    ''' </summary>
    Private Sub frmMotherAndChild_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = ""
        Label3.Text = ""
        With ListView1
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("PID", 100, HorizontalAlignment.Center)
            .Columns.Add("HN", 100, HorizontalAlignment.Center)
            .Columns.Add("CID", 150, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 200, HorizontalAlignment.Left)
            .Columns.Add("ครรภ์ที่", 80, HorizontalAlignment.Center)
            .Columns.Add("MID", 0, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True
    End Sub

    ''' <summary>
    ''' Escapes a value so it can sit inside a single-quoted SQL literal in the hand-built WHERE
    ''' strings below; Nothing becomes an empty literal rather than an error.
    ''' </summary>
    Private Function SqlValue(value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function

#Region "Option Button Click"

    ''' <summary>
    ''' Runs before each new list load, so no ticks from an earlier selection stay on screen; the
    ''' stage pictures stay disabled until a row is selected and the Chk methods enable the ones
    ''' that have records.
    ''' </summary>
    Private Sub ClearData()
        ListView1.Items.Clear()
        picPrenatal.Enabled = False
        picANC.Enabled = False
        picLABOR.Enabled = False
        picNewborn.Enabled = False
        picPostnatal.Enabled = False
        picNewborecare.Enabled = False
        chkPrenatal0.Checked = False
        chkPrenatal1.Checked = False
        chkANC0.Checked = False
        chkANC1.Checked = False
        chkLabor0.Checked = False
        chkLabor1.Checked = False
        chkNB0.Checked = False
        chkNB1.Checked = False
        chkPostnatal0.Checked = False
        chkPostnatal1.Checked = False
        chkNBcare0.Checked = False
        chkNBcare1.Checked = False
    End Sub
    ''' <summary>
    ''' Shows pregnancies, based on m_prenatal, that are missing at least one linked stage or have a
    ''' stage record with STATUS_AF '0'.
    ''' </summary>
    Private Sub opt1_Click(sender As Object, e As EventArgs) Handles opt1.Click
        Label2.Text = "รายชื่อหญิงตั้งครรภ์ที่ข้อมูลยังไม่สมบูรณ์"
        ClearData()
        ' Every stage is linked by PID plus GRAVIDA, and m_newborn is linked through its MPID
        ' column. Because SQL binds AND tighter than OR, the DISCHARGE = '9' test joins only the
        ' STATUS_AF group, not the IS NULL group. GROUP BY folds the duplicate rows that come from
        ' several ANC or postnatal rows into one line per pregnancy.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(
            "A.ROWID,A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA",
            "m_prenatal A " &
            "LEFT JOIN m_labor B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) " &
            "JOIN m_person C ON(A.PID = C.PID) " &
            "LEFT JOIN m_anc D ON(A.PID = D.PID AND A.GRAVIDA = D.GRAVIDA) " &
            "LEFT JOIN m_postnatal E ON(A.PID = E.PID AND A.GRAVIDA = E.GRAVIDA) " &
            "LEFT JOIN m_newborn F ON(A.PID = F.MPID AND A.GRAVIDA = F.GRAVIDA)",
            " WHERE (B.PID IS NULL OR D.PID IS NULL OR E.PID IS NULL OR F.PID IS NULL) " &
            " OR (A.STATUS_AF = '0' OR B.STATUS_AF = '0' OR D.STATUS_AF = '0' OR E.STATUS_AF = '0' OR F.STATUS_AF = '0') " &
            "AND DISCHARGE = '9' " &
            "GROUP BY A.ROWID,A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            ' The count uses the "#,##0" format, so 1234 rows are shown as "1,234".
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Same shape as opt1_Click, but m_anc is the base table and there is no DISCHARGE condition,
    ''' so only pregnancies with at least one ANC row can show up.
    ''' </summary>
    Private Sub opt2_Click(sender As Object, e As EventArgs) Handles opt2.Click
        Label2.Text = "รายชื่อข้อมูลการฝากครรภ์ที่ยังไม่สมบูรณ์"
        ClearData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(
            "A.ROWID,A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA",
            "m_anc A " &
            "LEFT JOIN m_prenatal B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) " &
            "JOIN m_person C ON(A.PID = C.PID) " &
            "LEFT JOIN m_labor D ON(A.PID = D.PID AND A.GRAVIDA = D.GRAVIDA) " &
            "LEFT JOIN m_postnatal E ON(A.PID = E.PID AND A.GRAVIDA = E.GRAVIDA) " &
            "LEFT JOIN m_newborn F ON(A.PID = F.MPID AND A.GRAVIDA = F.GRAVIDA)",
            " WHERE (B.PID IS NULL OR D.PID IS NULL OR E.PID IS NULL OR F.PID IS NULL) " &
            " OR (A.STATUS_AF = '0' OR B.STATUS_AF = '0' OR D.STATUS_AF = '0' OR E.STATUS_AF = '0' OR F.STATUS_AF = '0') " &
            "GROUP BY A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Same pattern with m_labor as the base, so only pregnancies with a labor record are listed.
    ''' </summary>
    Private Sub opt3_Click(sender As Object, e As EventArgs) Handles opt3.Click
        Label2.Text = "รายชื่อข้อมูลการคลอดที่ยังไม่สมบูรณ์"
        ClearData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(
            "A.ROWID,A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA",
            "m_labor A " &
            "LEFT JOIN m_prenatal B ON(A.PID = B.PID AND A.GRAVIDA = B.GRAVIDA) " &
            "JOIN m_person C ON(A.PID = C.PID) " &
            "LEFT JOIN m_anc D ON(A.PID = D.PID AND A.GRAVIDA = D.GRAVIDA) " &
            "LEFT JOIN m_postnatal E ON(A.PID = E.PID AND A.GRAVIDA = E.GRAVIDA) " &
            "LEFT JOIN m_newborn F ON(A.PID = F.MPID AND A.GRAVIDA = F.GRAVIDA)",
            " WHERE (B.PID IS NULL OR D.PID IS NULL OR E.PID IS NULL OR F.PID IS NULL) " &
            " OR (A.STATUS_AF = '0' OR B.STATUS_AF = '0' OR D.STATUS_AF = '0' OR E.STATUS_AF = '0' OR F.STATUS_AF = '0') " &
            "GROUP BY A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA  ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Based on m_newborn: m_person is joined on the baby's own PID, so the names are the baby's.
    ''' The mother's stages are reached through A.MPID, and newborn care through the baby's PID.
    ''' </summary>
    Private Sub opt4_Click(sender As Object, e As EventArgs) Handles opt4.Click
        Label2.Text = "รายชื่อข้อมูลเด็กแรกเกิดที่ยังไม่สมบูรณ์"
        ClearData()
        ' MPID is selected here so DisplayData adds the hidden sixth sub-item that ListView1Action
        ' reads for options 4 and 6.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(
            "A.ROWID,A.PID,MPID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA",
            "m_newborn A " &
            " JOIN m_person B ON(A.PID = B.PID) " &
            "LEFT JOIN m_labor C ON(A.MPID = C.PID AND A.GRAVIDA = C.GRAVIDA) " &
            "LEFT JOIN m_anc D ON(A.MPID = D.PID AND A.GRAVIDA = D.GRAVIDA) " &
            "LEFT JOIN m_postnatal E ON(A.MPID = E.PID AND A.GRAVIDA = E.GRAVIDA) " &
            "LEFT JOIN m_newborncare F ON(A.PID = F.PID)",
            " WHERE (C.PID IS NULL OR D.PID IS NULL OR E.PID IS NULL OR F.PID IS NULL) " &
            " OR (A.STATUS_AF = '0' OR C.STATUS_AF = '0' OR D.STATUS_AF = '0' OR E.STATUS_AF = '0' OR F.STATUS_AF = '0') " &
            "GROUP BY A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Based on m_postnatal. IFNULL turns a missing gravida into an empty string, so the row still
    ''' shows and later lookups compare against ''.
    ''' </summary>
    Private Sub opt5_Click(sender As Object, e As EventArgs) Handles opt5.Click
        Label2.Text = "รายชื่อข้อมูลการเยี่ยมมารดาหลังคลอดที่ยังไม่สมบูรณ์"
        ClearData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(
            "A.ROWID,A.PID,MPID,HN,CID,PRENAME,NAME,LNAME,IFNULL(A.GRAVIDA,'') AS GRAVIDA",
            "m_postnatal A " &
            " JOIN m_person B ON(A.PID = B.PID) " &
            "LEFT JOIN m_labor C ON(A.PID = C.PID AND A.GRAVIDA = C.GRAVIDA) " &
            "LEFT JOIN m_anc D ON(A.PID = D.PID AND A.GRAVIDA = D.GRAVIDA) " &
            "LEFT JOIN m_newborn E ON(A.PID = E.MPID AND A.GRAVIDA = E.GRAVIDA) " &
            "LEFT JOIN m_newborncare F ON(A.PID = F.PID)",
            " WHERE (C.PID IS NULL OR D.PID IS NULL OR E.PID IS NULL OR F.PID IS NULL) " &
            " OR (A.STATUS_AF = '0' OR C.STATUS_AF = '0' OR D.STATUS_AF = '0' OR E.STATUS_AF = '0' OR F.STATUS_AF = '0') " &
            "GROUP BY A.PID,HN,CID,PRENAME,NAME,LNAME,A.GRAVIDA ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub

    ''' <summary>
    ''' Based on m_newborncare. The newborn row is a LEFT JOIN, so a care record without a matching
    ''' newborn still appears with an empty gravida, and the mother's tables are reached through
    ''' B.MPID.
    ''' </summary>
    Private Sub opt6_Click(sender As Object, e As EventArgs) Handles opt6.Click
        Label2.Text = "รายชื่อข้อมูลการเยี่ยมทารกหลังคลอดที่ยังไม่สมบูรณ์"
        ClearData()
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(
            "A.ROWID,A.PID,MPID,HN,CID,PRENAME,NAME,LNAME,IFNULL(B.GRAVIDA,'') AS GRAVIDA",
            "m_newborncare A " &
            "LEFT JOIN m_newborn B ON(A.PID = B.PID) " &
            "JOIN m_person C ON(A.PID = C.PID) " &
            "LEFT JOIN m_anc D ON(B.MPID = D.PID AND B.GRAVIDA = D.GRAVIDA) " &
            "LEFT JOIN m_postnatal E ON(B.MPID = E.PID AND B.GRAVIDA = E.GRAVIDA) " &
            "LEFT JOIN m_labor F ON(B.MPID = F.PID AND B.GRAVIDA = F.GRAVIDA)",
            " WHERE (B.PID IS NULL OR D.PID IS NULL OR E.PID IS NULL OR F.PID IS NULL) " &
            " OR (A.STATUS_AF = '0' OR B.STATUS_AF = '0' OR D.STATUS_AF = '0' OR E.STATUS_AF = '0' OR F.STATUS_AF = '0') " &
            "GROUP BY A.PID,HN,CID,PRENAME,NAME,LNAME,B.GRAVIDA ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
            Label1.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
            ListView1.Focus()
        Else
            ListView1.Items.Clear()
            Label1.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Turns the first table of a query result into list rows, using the fixed column order set at
    ''' load. NULL columns show "-", and a name or ID that ModEnCrypt.Decode cannot read shows an
    ''' error text instead of stopping the loop.
    ''' </summary>
    Private Sub DisplayData(ds As DataSet)
        Dim SendData As String() = Nothing
        Dim strPRENAME As String
        Dim ListViewItemX As ListViewItem
        strPRENAME = ""

        Try
            ListView1.Items.Clear()
            ' BeginUpdate stops the control from repainting after every added row until EndUpdate.
            ListView1.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                ' The ROWID becomes the item text, so it is sub-item 0, the index ListView1Action
                ' reads.
                ListViewItemX = ListView1.Items.Add(ds.Tables(0).Rows(i).Item("ROWID"))
                'PID
                If Not IsDBNull(ds.Tables(0).Rows(i).Item("PID")) Then
                    ListViewItemX.SubItems.Add(ds.Tables(0).Rows(i).Item("PID"))
                Else
                    ListViewItemX.SubItems.Add("-")
                End If

                'HN
                If Not IsDBNull(ds.Tables(0).Rows(i).Item("HN")) Then
                    ListViewItemX.SubItems.Add(ds.Tables(0).Rows(i).Item("HN"))
                Else
                    ListViewItemX.SubItems.Add("-")
                End If

                'CID
                If Not IsDBNull(ds.Tables(0).Rows(i).Item("CID")) Then
                    Try
                        ' CID is stored in encoded form and decoded only for display; a failure
                        ' affects this cell only.
                        ListViewItemX.SubItems.Add(ModEnCrypt.Decode(ds.Tables(0).Rows(i).Item("CID")))
                    Catch ex As Exception
                        ListViewItemX.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try
                Else
                    ListViewItemX.SubItems.Add("-")
                End If

                'PRENAME
                If Not IsDBNull(ds.Tables(0).Rows(i).Item("PRENAME")) Then
                    ' PRENAME holds a code that the business layer turns into a title to put in
                    ' front of the name. strPRENAME is declared outside the loop, so a row with a
                    ' NULL PRENAME keeps the title from the row before.
                    strPRENAME = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(ds.Tables(0).Rows(i).Item("PRENAME"))
                End If

                'NAME,LNAME
                Try
                    ListViewItemX.SubItems.Add(strPRENAME & ModEnCrypt.Decode(ds.Tables(0).Rows(i).Item("NAME")) & " " & ModEnCrypt.Decode(ds.Tables(0).Rows(i).Item("LNAME")))
                Catch ex As Exception
                    ListViewItemX.SubItems.Add("มีข้อผิดพลาด!!!")
                End Try

                'BG Color
                If ListViewItemX.Index Mod 2 = 0 Then : ListViewItemX.BackColor = Color.MintCream : End If
                'GRAVIDA
                If Not IsDBNull(ds.Tables(0).Rows(i).Item("GRAVIDA")) Then
                    ListViewItemX.SubItems.Add(ds.Tables(0).Rows(i).Item("GRAVIDA"))
                Else
                    ListViewItemX.SubItems.Add("")
                End If
                ' The MPID sub-item is added only for the two baby-based options, which keeps it
                ' in step with the same test in ListView1Action; other options have no sub-item 6.
                If opt4.Checked Or opt6.Checked Then
                    'MPID
                    If Not IsDBNull(ds.Tables(0).Rows(i).Item("MPID")) Then
                        ListViewItemX.SubItems.Add(ds.Tables(0).Rows(i).Item("MPID"))
                    Else
                        ListViewItemX.SubItems.Add("-")
                    End If
                End If
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region "ListView1"
    ''' <summary>
    ''' Click and ItemSelectionChanged both call the same action. A selection change fires for both
    ''' the item left and the item picked, so the action can run more than once per click, and the
    ''' last run sets the final state.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        ListView1Action()
    End Sub

    ''' <summary>
    ''' Copies the selected row into the shared variables and refreshes all six stage indicators. If
    ''' several items are selected, the loop leaves the values of the last one.
    ''' </summary>
    Private Sub ListView1Action()
        Label3.Text = ""
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim ListViewItemX As ListViewItem = Me.ListView1.SelectedItems(i)
            pROWID = ListViewItemX.SubItems(0).Text
            pPID = ListViewItemX.SubItems(1).Text
            sName = ListViewItemX.SubItems(4).Text
            sGRAVIDA = ListViewItemX.SubItems(5).Text
            ' For baby-based lists, sMPID keeps the mother's PID so the maternal stage checks can
            ' switch to it.
            If opt4.Checked Or opt6.Checked Then
                sMPID = ListViewItemX.SubItems(6).Text
            End If
        Next
        ' Mother-based lists label the panel as one pregnancy with its gravida, and baby-based
        ' lists label it as a newborn.
        If opt1.Checked Or opt2.Checked Or opt3.Checked Or opt5.Checked Then
            Label3.Text = "ข้อมูลการตั้งครรภ์ของ " & sName & " ครรภ์ที่ " & sGRAVIDA
        Else
            Label3.Text = "ข้อมูลแรกคลอดของ " & sName & " "
        End If
        ' ChkNEWBORNCARE must run first. For opt6 it needs pPID to still be the baby's PID from
        ' the row, and each Chk method after it replaces pPID with sMPID for options 4 and 6.
        ChkNEWBORNCARE()
        ChkPRENATAL()
        ChkANC()
        ChkLABOR()
        ChkNEWBORN()
        ChkPOSTNATAL()
    End Sub

#End Region

    ''' <summary>
    ''' Enables the prenatal picture when a non-'8' prenatal record exists for pPID and sGRAVIDA.
    ''' The '1' box is ticked when the first row's STATUS_AF is '0', and the '0' box otherwise. With
    ''' no record, both boxes are cleared.
    ''' </summary>
    Private Sub ChkPRENATAL()
        If opt4.Checked Or opt6.Checked Then
            pPID = sMPID
        End If
        ' Records with STATUS_AF '8' are left out of every lookup in this form.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_prenatal", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            picPrenatal.Enabled = True
            ' Only the first returned row is looked at, so with several prenatal rows the result
            ' depends on their order.
            If ds.Tables(0).Rows(0).Item("STATUS_AF") = "0" Then
                chkPrenatal1.Checked = True
                chkPrenatal0.Checked = False
            Else
                chkPrenatal1.Checked = False
                chkPrenatal0.Checked = True
            End If
        Else
            picPrenatal.Enabled = False
            chkPrenatal1.Checked = False
            chkPrenatal0.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Unlike the prenatal check, a second query ticks the '1' box if any ANC row for this
    ''' pregnancy has STATUS_AF '0', since one pregnancy can have several ANC rows.
    ''' </summary>
    Private Sub ChkANC()
        If opt4.Checked Or opt6.Checked Then
            pPID = sMPID
        End If
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_anc", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            picANC.Enabled = True
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_anc", " WHERE STATUS_AF = '0' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                chkANC1.Checked = True
                chkANC0.Checked = False
            Else
                chkANC1.Checked = False
                chkANC0.Checked = True
            End If
        Else
            picANC.Enabled = False
            chkANC1.Checked = False
            chkANC0.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same rule as ChkPRENATAL, applied to m_labor and using the first row's STATUS_AF only.
    ''' </summary>
    Private Sub ChkLABOR()
        If opt4.Checked Or opt6.Checked Then
            pPID = sMPID
        End If
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_labor", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            picLABOR.Enabled = True
            If ds.Tables(0).Rows(0).Item("STATUS_AF") = "0" Then
                chkLabor1.Checked = True
                chkLabor0.Checked = False
            Else
                chkLabor1.Checked = False
                chkLabor0.Checked = True
            End If
        Else
            picLABOR.Enabled = False
            chkLabor1.Checked = False
            chkLabor0.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' The existence test matches the newborn on MPID, the mother's PID, while the status-'0' query
    ''' filters on the PID column.
    ''' </summary>
    Private Sub ChkNEWBORN()
        If opt4.Checked Or opt6.Checked Then
            pPID = sMPID
        End If
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_newborn", " WHERE STATUS_AF <> '8' AND MPID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            picNewborn.Enabled = True
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_newborn", " WHERE STATUS_AF = '0' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                chkNB1.Checked = True
                chkNB0.Checked = False
            Else
                chkNB1.Checked = False
                chkNB0.Checked = True
            End If
        Else
            picNewborn.Enabled = False
            chkNB1.Checked = False
            chkNB0.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Same two-query pattern as ChkANC, applied to m_postnatal for the mother's PID and gravida.
    ''' </summary>
    Private Sub ChkPOSTNATAL()
        If opt4.Checked Or opt6.Checked Then
            pPID = sMPID
        End If
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_postnatal", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            picPostnatal.Enabled = True
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("PID,STATUS_AF", "m_postnatal", " WHERE STATUS_AF = '0' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then
                chkPostnatal1.Checked = True
                chkPostnatal0.Checked = False
            Else
                chkPostnatal1.Checked = False
                chkPostnatal0.Checked = True
            End If
        Else
            picPostnatal.Enabled = False
            chkPostnatal1.Checked = False
            chkPostnatal0.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Finds newborn-care records by joining m_newborn on the baby's PID, and compares the gravida
    ''' with IFNULL so an empty sGRAVIDA matches care rows that have no newborn row. For opt4 the
    ''' lookup switches to the mother's PID.
    ''' </summary>
    Private Sub ChkNEWBORNCARE()
        Dim ds, ds2 As DataSet
        If opt4.Checked Then
            pPID = sMPID
        End If
        ' เยี่ยมทารก จาก PID
        If opt6.Checked Then
            ' For opt6, pPID is still the baby's PID, so the care rows are matched on their own
            ' PID.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.STATUS_AF",
            "m_newborncare A LEFT JOIN m_newborn B ON(A.PID = B.PID)",
            " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND IFNULL(B.GRAVIDA,'') = '" & SqlValue(sGRAVIDA) & "' ")
        Else
            ' แม่เยี่ยมทารก จาก MPID
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.STATUS_AF",
           "m_newborncare A LEFT JOIN m_newborn B ON(A.PID = B.PID)",
           " WHERE A.STATUS_AF <> '8' AND B.MPID = '" & SqlValue(pPID) & "' AND IFNULL(B.GRAVIDA,'') = '" & SqlValue(sGRAVIDA) & "' ")
        End If
        ' A record with STATUS_AF other than '8' enables the picture, and the second query, built
        ' the same way as the first, ticks '1' when any matching care row has STATUS_AF '0'.
        If ds.Tables(0).Rows.Count > 0 Then
            picNewborecare.Enabled = True
            If opt6.Checked Then   ' ถ้าดูที่ Pid เยี่ยมเด็ก PID
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.STATUS_AF",
                "m_newborncare A LEFT JOIN m_newborn B ON(A.PID = B.PID)",
                " WHERE A.STATUS_AF = '0' AND A.PID = '" & SqlValue(pPID) & "' AND IFNULL(B.GRAVIDA,'') = '" & SqlValue(sGRAVIDA) & "' ")
            Else
                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.STATUS_AF",
                "m_newborncare A LEFT JOIN m_newborn B ON(A.PID = B.PID)",
                " WHERE A.STATUS_AF = '0' AND B.MPID = '" & SqlValue(pPID) & "' AND IFNULL(B.GRAVIDA,'') = '" & SqlValue(sGRAVIDA) & "' ")
            End If

            If ds2.Tables(0).Rows.Count > 0 Then
                chkNBcare1.Checked = True
                chkNBcare0.Checked = False
            Else
                chkNBcare1.Checked = False
                chkNBcare0.Checked = True
            End If
        Else
            picNewborecare.Enabled = False
            chkNBcare1.Checked = False
            chkNBcare0.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Looks up the prenatal ROWID for the current mother and pregnancy, shows frmPrenatalEdit
    ''' modally, and then refreshes the prenatal indicator so an edit shows up at once.
    ''' </summary>
    Private Sub cmdPrenatal_Click(sender As Object, e As EventArgs) Handles cmdPrenatal.Click, picPrenatal.Click
        Dim ds As DataSet
        ' For options 4 and 6, pPID already holds the mother's PID by this point, because the Chk
        ' methods copied sMPID into it. The extra joins only require that a newborn, and for opt6
        ' a care row, exist.
        If opt1.Checked Or opt2.Checked Or opt3.Checked Or opt5.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_prenatal", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt4.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt6.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) JOIN m_newborncare C ON(B.PID = C.PID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        End If

        ' When no prenatal row is found, pROWID keeps the value set from the selected list row.
        If ds.Tables(0).Rows.Count > 0 Then
            pROWID = ds.Tables(0).Rows(0).Item("ROWID")
        End If
        Dim f2 As New frmPrenatalEdit
        f2.ShowDialog()

        ChkPRENATAL()
    End Sub

    ''' <summary>
    ''' Before ANC entry, the prenatal record must give a gravida of at least 1 and an LMP. sGRAVIDA
    ''' and sLMP are overwritten from that record, then frmANCadd is shown.
    ''' </summary>
    Private Sub cmdANC_Click(sender As Object, e As EventArgs) Handles cmdANC.Click, picANC.Click
        Dim ds As DataSet
        If opt1.Checked Or opt2.Checked Or opt3.Checked Or opt5.Checked Then
            ' IFNULL turns a NULL LMP into '' and a NULL gravida into '0', so the checks below see
            ' a value rather than DBNull.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(A.LMP,'') AS LMP,IFNULL(A.GRAVIDA,'0') AS GRAVIDA", "m_prenatal A", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt4.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(A.LMP,'') AS LMP,IFNULL(A.GRAVIDA,'0') AS GRAVIDA", "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt6.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(A.LMP,'') AS LMP,IFNULL(A.GRAVIDA,'0') AS GRAVIDA", "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) JOIN m_newborncare C ON(B.PID = C.PID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            sGRAVIDA = ds.Tables(0).Rows(0).Item("GRAVIDA")
            ' OrElse stops the numeric comparison from running on an empty string; a text value
            ' such as "2" is then compared as the number 2.
            If sGRAVIDA = "" OrElse sGRAVIDA < 1 Then
                MessageBox.Show("กำหนดครรภ์ที่ก่อนในข้มูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If ds.Tables(0).Rows(0).Item("LMP") = "" Then
                MessageBox.Show("กำหนด LMP ก่อนในข้อมูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Adds 543 to the first four characters of the yyyyMMdd value, for example "20230115"
            ' becomes "25660115". This is the offset to the Thai Buddhist year, and the parse
            ' relies on the current culture reading that year back as the same date before sLMP is
            ' stored as dd/MM/yyyy.
            Dim dt3 As DateTime = DateTime.ParseExact((ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
            sLMP = dt3.ToString("dd/MM/yyyy")
        Else
            MessageBox.Show("กำหนดข้อมูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim f2 As New frmANCadd
        f2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Uses the same prenatal checks and LMP conversion as cmdANC_Click, then shows frmLABOR.
    ''' Unlike cmdPrenatal_Click, it does not refresh the stage boxes after the dialog closes.
    ''' </summary>
    Private Sub cmdLabor_Click(sender As Object, e As EventArgs) Handles cmdLabor.Click, picLABOR.Click
        Dim ds As DataSet
        If opt1.Checked Or opt2.Checked Or opt3.Checked Or opt5.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(A.LMP,'') AS LMP,IFNULL(A.GRAVIDA,'0') AS GRAVIDA", "m_prenatal A", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt4.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(A.LMP,'') AS LMP,IFNULL(A.GRAVIDA,'0') AS GRAVIDA", "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt6.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(A.LMP,'') AS LMP,IFNULL(A.GRAVIDA,'0') AS GRAVIDA", "m_prenatal A JOIN m_newborn B ON(A.PID = B.MPID) JOIN m_newborncare C ON(B.PID = C.PID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            sGRAVIDA = ds.Tables(0).Rows(0).Item("GRAVIDA")
            If sGRAVIDA = "" OrElse sGRAVIDA < 1 Then
                MessageBox.Show("กำหนดครรภ์ที่ก่อนในข้มูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If ds.Tables(0).Rows(0).Item("LMP") = "" Then
                MessageBox.Show("กำหนด LMP ก่อนในข้อมูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim dt3 As DateTime = DateTime.ParseExact((ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
            sLMP = dt3.ToString("dd/MM/yyyy")
        Else
            MessageBox.Show("กำหนดข้อมูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim f2 As New frmLABOR
        f2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Collects the labor details the newborn dialog uses and sets sROWID_NB to the newborn row to
    ''' edit, when one can be found.
    ''' </summary>
    Private Sub cmdNewborn_Click(sender As Object, e As EventArgs) Handles cmdNewborn.Click, picNewborn.Click
        Dim ds As DataSet
        ' ไม่จำเป็นต้อง Add PID ไป อีกรอบ เพราะ หน้าแบบนี้มี PID อยู่ละ สามารถ Query ไปเลย
        If opt4.Checked = True Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor A JOIN m_newborn B ON(A.PID = B.MPID)", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            ' In the newborn list the selected row is itself the newborn record, so its ROWID is
            ' used directly.
            sROWID_NB = pROWID
        ElseIf opt6.Checked = True Then
            ' The result of this join is read from a column named ROWID1; that value is then
            ' replaced by the newborn table's own ROWID whenever a newborn row matches the mother
            ' and gravida.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor A JOIN m_newborn B ON(A.PID = B.MPID)", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            If ds.Tables(0).Rows.Count > 0 Then sROWID_NB = ds.Tables(0).Rows(0).Item("ROWID1")
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborn", " WHERE STATUS_AF <> '8' AND MPID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then sROWID_NB = ds2.Tables(0).Rows(0).Item("ROWID")
        Else
            ' Mother-based lists read the labor row directly. sROWID_NB changes only if a newborn
            ' already exists, so otherwise it keeps its earlier value.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            Dim ds2 As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborn", " WHERE STATUS_AF <> '8' AND MPID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            If ds2.Tables(0).Rows.Count > 0 Then sROWID_NB = ds2.Tables(0).Rows(0).Item("ROWID")
        End If
        Dim dt1, dt2, dt3, dt4 As DateTime
        Dim ts As TimeSpan
        ' With no labor record, the dialog still opens as long as sGRAVIDA is at least 1, and none
        ' of the birth fields below are set.
        If ds.Tables(0).Rows.Count = 0 Then
            If sGRAVIDA = "" OrElse sGRAVIDA < 1 Then
                MessageBox.Show("กำหนดข้อมูลการคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        Else
            ' Each required labor field is checked in order, and the method stops at the first
            ' empty one, so a shared variable set before that point keeps its new value.
            sGRAVIDA = ds.Tables(0).Rows(0).Item("GRAVIDA")
            If sGRAVIDA = "" OrElse sGRAVIDA < 1 Then
                MessageBox.Show("กำหนดครรภ์ที่ก่อนในข้มูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Comparing BDATE with "" comes before the IsDBNull test further down, so a NULL BDATE
            ' reaches this comparison first.
            If ds.Tables(0).Rows(0).Item("BDATE") = "" Then
                MessageBox.Show("กำหนดวันคลอดในข้อมูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            sBDATE = ds.Tables(0).Rows(0).Item("BDATE")
            If ds.Tables(0).Rows(0).Item("LMP") = "" Then
                MessageBox.Show("กำหนด LMP ก่อนในข้อมูลการตั้งครรภ์ก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' LMP gets the same +543 year conversion as in cmdANC_Click.
            dt4 = DateTime.ParseExact((ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("LMP").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
            sLMP = dt4.ToString("dd/MM/yyyy")
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BDATE")) Then
                If sLMP <> "" Then
                    Try
                        ' Gestational age is the day count from LMP to birth date. With 274 days,
                        ' (274 − 1) / 7 = 39.0, so GA is "39". CInt rounds to the nearest whole
                        ' number, so 279 days give 39.71, which becomes "40". Any parse failure
                        ' leaves sGA empty.
                        dt2 = DateTime.ParseExact(sLMP, "dd/MM/yyyy", CultureInfo.CurrentCulture)
                        dt4 = DateTime.ParseExact((ds.Tables(0).Rows(0).Item("BDATE").ToString.Substring(0, 4) + 543) & ds.Tables(0).Rows(0).Item("BDATE").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture)
                        dt1 = CStr(dt4.ToString("dd/MM/yyyy"))

                        ts = dt1 - dt2  'TimeSpan
                        dt3 = New Date(ts.Days)
                        'GA
                        sGA = CInt((ts.Days - 1) / 7).ToString("0")
                    Catch ex As Exception
                        sGA = ""
                    End Try
                End If
            End If

            ' Birth place, hospital code, delivery type and attendant must all be filled in before
            ' the newborn dialog can open.
            If ds.Tables(0).Rows(0).Item("BPLACE") = "" Then
                MessageBox.Show("กำหนดสถานที่คอลดในข้อมูลการคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            sBPLACE = ds.Tables(0).Rows(0).Item("BPLACE")
            If ds.Tables(0).Rows(0).Item("BHOSP") = "" Then
                MessageBox.Show("กำหนดรหัสสถานพยาบาลที่คอลดในข้อมูลการคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            sBHOSP = ds.Tables(0).Rows(0).Item("BHOSP")
            If ds.Tables(0).Rows(0).Item("BTYPE") = "" Then
                MessageBox.Show("กำหนดวิธีการคลอดคอลดในข้อมูลการคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            sBTYPE = ds.Tables(0).Rows(0).Item("BTYPE")
            If ds.Tables(0).Rows(0).Item("BDOCTOR") = "" Then
                MessageBox.Show("กำหนดผู้ทำคอลดในข้อมูลการคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            sBDOCTOR = ds.Tables(0).Rows(0).Item("BDOCTOR")
        End If
        Dim f2 As New frmNewborn

        f2.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the postnatal dialog only when a labor record exists for this pregnancy, using the
    ''' same option-based joins as the other stage buttons.
    ''' </summary>
    Private Sub cmoPosnatal_Click(sender As Object, e As EventArgs) Handles cmoPosnatal.Click, picPostnatal.Click
        Dim ds As DataSet
        If opt1.Checked Or opt2.Checked Or opt3.Checked Or opt5.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor", " WHERE STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt4.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor A JOIN m_newborn B ON(A.PID = B.MPID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        ElseIf opt6.Checked Then
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_labor A JOIN m_newborn B ON(A.PID = B.MPID) JOIN m_newborncare C ON(B.PID = C.PID) ", " WHERE A.STATUS_AF <> '8' AND A.PID = '" & SqlValue(pPID) & "' AND A.GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        End If

        If ds.Tables(0).Rows.Count > 0 Then
            Dim f2 As New frmPostnatalPP
            f2.ShowDialog()
        Else
            MessageBox.Show("กำหนดข้อมูลคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' The newborn-care dialog needs a newborn record. For mother-based lists, pPID is switched to
    ''' the baby's PID first.
    ''' </summary>
    Private Sub cmdNBcare_Click(sender As Object, e As EventArgs) Handles cmdNBcare.Click, picNewborecare.Click
        Dim ds As DataSet
        If opt1.Checked Or opt2.Checked Or opt3.Checked Or opt5.Checked Then
            ' หาคนคลอด จาก ครรภ์
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "m_newborn", " WHERE STATUS_AF <> '8' AND MPID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
            ' ดึง PID เด็ก ไว้ใช้ เพราะ pPID ใช้กับแม่
            If ds.Tables(0).Rows.Count > 0 Then
                ' The baby's PID replaces the mother's PID in pPID, so the dialog works on the
                ' child. The next row selection sets pPID again from the list.
                pPID = ds.Tables(0).Rows(0).Item("PID")
            End If
        ElseIf opt4.Checked Or opt6.Checked Then
            ' เยี่ยมเด็ก ใช้ pPID ของเด็ก
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", "NEWBORN ", " WHERE A.STATUS_AF <> '8' AND PID = '" & SqlValue(pPID) & "' AND GRAVIDA = '" & SqlValue(sGRAVIDA) & "' ")
        End If

        ' The dialog opens only if the newborn lookup returned a row; otherwise the user is told
        ' to enter the newborn data first.
        If ds.Tables(0).Rows.Count > 0 Then
            Dim f2 As New frmNewborncarePP()
            f2.ShowDialog()
        Else
            MessageBox.Show("กำหนดข้อมูลเด็กแรกคลอดก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
