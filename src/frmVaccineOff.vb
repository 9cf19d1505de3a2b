''' <summary>
''' Moves vaccine lots between two lists: ListView2 shows stock lots that match the vaccine filter
''' and are not yet recorded in d_vaccine_off, and ListView3 shows the rows of d_vaccine_off.
''' Clicking a row copies its values into the form fields, and Button2 and Button1 read those fields
''' to insert or delete a d_vaccine_off row. After either button, both lists are reloaded, so an
''' inserted lot leaves ListView2 and appears in ListView3. A row should be clicked before a button
''' is pressed, because otherwise the fields still hold the last values, which start as empty
''' strings.
''' </summary>
Public Class frmVaccineOff
    ''' <summary>
    ''' The key for both buttons. It is set by both click handlers, so it always holds the lot from
    ''' whichever list was clicked last.
    ''' </summary>
    Dim tmpLOT As String = ""
    ''' <summary>
    ''' This field and the description are set only from ListView2. An insert made after clicking
    ''' ListView3 reuses whatever ListView2 values they last held.
    ''' </summary>
    Dim tmpDNAME As String = ""
    Dim tmpLOT_DESC As String = ""

    Private Sub frmVaccineOff_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        With ListView2
            ' The zero width hides the lot number, but it stays the item text, and the click
            ' handlers read it back as SubItems(0).
            .Columns.Add("LOT_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("วัคซีน", 100, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 250, HorizontalAlignment.Left)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("LOT_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("วัคซีน", 100, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 250, HorizontalAlignment.Left)
        End With
        ListView3.View = View.Details
        ListView3.GridLines = True

        ShowLot1()
        ShowLot2()
    End Sub

    Private Sub ShowLot1()
        ' Joins stock rows to the price list by drug id and keeps those whose drug id starts with
        ' 0502 or whose ANTIBIOTIC is 7. It drops lots already in d_vaccine_off and groups the
        ' rest to one row per lot, earliest expiry first. DATE_EXP places characters 7–8, 5–6 and
        ' 1–4 of DATE_EXPIRED after the lot, with 543 added to the last part.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("LOT_NO,CONCAT(LOT_NO,' (Exp. ',SUBSTR(DATE_EXPIRED,7,2),'/',SUBSTR(DATE_EXPIRED,5,2),'/',SUBSTR(DATE_EXPIRED,1,4)+543,')') AS DATE_EXP,DATE_EXPIRED,DNAME", "d_drug_in A JOIN l_drugprice B ON(A.DRUG_ID = B.DIDSTD) ", " WHERE (DRUG_ID LIKE '0502%' OR ANTIBIOTIC = '7') AND LOT_NO NOT IN(SELECT LOT_NO FROM d_vaccine_off)  GROUP BY LOT_NO ORDER BY DATE_EXPIRED")

        ' An empty result clears the list, so the last lot disappears once it has been moved.
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView2.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim Dr As DataRow
        Dim Lvi As ListViewItem
        Dim AType As String() = Nothing
        Dim Firstname, Lastname As String
        Firstname = ""
        Lastname = ""
        Dim CheckNull As String = ""
        Dim MySQL_DateTime As DateTime
        MySQL_DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Try
            Dim ForeColor As System.Drawing.Color

            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            ' A null label becomes an empty subitem, so every item has index 2 for the click
            ' handler.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dr = ds.Tables(0).Rows(i)

                Lvi = ListView2.Items.Add(Dr("LOT_NO"))
                Lvi.SubItems.Add(Dr("DNAME"))
                If IsDBNull(Dr("DATE_EXP")) = False Then
                    Lvi.SubItems.Add(Dr("DATE_EXP"))
                Else
                    Lvi.SubItems.Add("")
                End If


                ' Items 0, 2, 4 and so on are tinted, which gives alternating row shading.
                If Lvi.Index Mod 2 = 0 Then
                    Lvi.BackColor = Color.MintCream
                End If
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub ShowLot2()
        ' Loads every column of d_vaccine_off, sorted by drug name and then by lot.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("*", "d_vaccine_off ", " ORDER BY DNAME,LOT_NO")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData2(ds)
        Else
            ListView3.Items.Clear()
        End If
    End Sub
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim Dr As DataRow
        Dim Lvi As ListViewItem
        Dim AType As String() = Nothing
        Dim FirstName, LastName As String
        FirstName = ""
        LastName = ""
        Dim CheckNull As String = ""
        Dim MySQL_DateTime As DateTime
        MySQL_DateTime = DateTime.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate, "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        Try
            Dim ForeColor As System.Drawing.Color

            ListView3.Items.Clear()
            ListView3.BeginUpdate()

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                Dr = ds.Tables(0).Rows(i)

                Lvi = ListView3.Items.Add(Dr("LOT_NO"))
                Lvi.SubItems.Add(Dr("DNAME"))
                ' Shows the label that Button2 stored, not a value recomputed from stock.
                If IsDBNull(Dr("LOT_NO_DESC")) = False Then
                    Lvi.SubItems.Add(Dr("LOT_NO_DESC"))
                Else
                    Lvi.SubItems.Add("")
                End If


                If Lvi.Index Mod 2 = 0 Then
                    Lvi.BackColor = Color.MintCream
                End If
            Next
            ListView3.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Private Sub ListView2_Click(sender As Object, e As EventArgs) Handles ListView2.Click
        Dim Lvi As ListViewItem
        ' If several rows are selected, the values from the last selected row win.
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1

            Lvi = ListView2.SelectedItems(i)
            tmpLOT = Lvi.SubItems(0).Text
            tmpDNAME = Lvi.SubItems(1).Text
            tmpLOT_DESC = Lvi.SubItems(2).Text
        Next
    End Sub
    Private Sub ListView3_Click(sender As Object, e As EventArgs) Handles ListView3.Click
        Dim Lvi As ListViewItem
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1

            Lvi = ListView3.SelectedItems(i)
            tmpLOT = Lvi.SubItems(0).Text
        Next
    End Sub
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        ' For example, a'b\c becomes a''b\\c, so the value stays inside its quotes; Nothing
        ' becomes an empty string.
        Return value.Replace("\", "\\").Replace("'", "''")
    End Function
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' The three escaped values are quoted in the column order that the table spec names.
        ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("d_vaccine_off (LOT_NO,DNAME,LOT_NO_DESC)", "'" + SqlText(tmpLOT) + "','" + SqlText(tmpDNAME) + "','" + SqlText(tmpLOT_DESC) + "'")
        ShowLot1()
        ShowLot2()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Deletes every row with this lot number. On reload, the lot goes back to ListView2 if the
        ' stock query still matches it.
        ClsBusinessEntity.Lc_BusinessEntity.Delete_table("d_vaccine_off", " WHERE LOT_NO = '" + SqlText(tmpLOT) + "'")

        ShowLot1()
        ShowLot2()

    End Sub
End Class
