''' <summary>
''' Picks the dose instructions offered for one drug. The drug comes in through dDIDSTD and dDNAME.
''' Every dose text in use (d_drug_dose) is listed, and the ones this drug already has are ticked.
''' Save adds the newly ticked ones and a typed new dose to the drug and cancels (STATUS_AF '8') the
''' ones unticked; the caller then reloads its dose list.
''' </summary>
Public Class frmDrugSelectDose

    Private Sub frmDrugSelectDose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDrug.Text = dDIDSTD & " : " & dDNAME
        With ListView1
            .Columns.Add("วิธีใช้", 380, HorizontalAlignment.Left)
            .Columns.Add("คำนำหน้า", 130, HorizontalAlignment.Left)
        End With

        Dim dtMine As DataTable = DialogQuery("SELECT DRUG_DOSE FROM d_drug_dose WHERE DRUG_ID = @p0 AND STATUS_AF = '1'", dDIDSTD)
        Dim mine As New List(Of String)
        For Each r As DataRow In dtMine.Rows
            mine.Add(r("DRUG_DOSE").ToString)
        Next

        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("DRUG_DOSE,IFNULL(MAX(DOSE_PREFIX),'') AS DOSE_PREFIX", "d_drug_dose", " WHERE STATUS_AF = '1' AND IFNULL(DRUG_DOSE,'') <> '' GROUP BY DRUG_DOSE ORDER BY DRUG_DOSE")
        ListView1.BeginUpdate()
        For Each r As DataRow In ds.Tables(0).Rows
            Dim item As ListViewItem = ListView1.Items.Add(r("DRUG_DOSE").ToString)
            item.SubItems.Add(r("DOSE_PREFIX").ToString)
            item.Checked = mine.Contains(item.Text)
            ' Tag keeps whether the drug had this dose on opening, so Save touches only changes.
            item.Tag = item.Checked
            If item.Index Mod 2 = 0 Then item.BackColor = Color.Ivory
        Next
        ListView1.EndUpdate()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If dDIDSTD = "" Then
            Me.Close()
            Exit Sub
        End If
        Dim dUpdate As String = DialogNow()
        Const sqlAdd As String = "INSERT INTO d_drug_dose (DRUG_ID,DRUG_DOSE,DOSE_PREFIX,D_UPDATE,USER_REC,STATUS_AF,HOSPCODE) VALUES (@p0,@p1,@p2,@p3,@p4,'1',@p5)"

        For Each item As ListViewItem In ListView1.Items
            If item.Checked And Not CBool(item.Tag) Then
                DialogExec(sqlAdd, dDIDSTD, item.Text, item.SubItems(1).Text, dUpdate, vUSERID, vHcode)
            ElseIf Not item.Checked And CBool(item.Tag) Then
                DialogExec("UPDATE d_drug_dose SET STATUS_AF = '8', D_UPDATE = @p0, USER_REC = @p1 WHERE DRUG_ID = @p2 AND DRUG_DOSE = @p3 AND STATUS_AF = '1'", dUpdate, vUSERID, dDIDSTD, item.Text)
            End If
        Next

        If txtNewDose.Text.Trim <> "" Then
            Dim dt As DataTable = DialogQuery("SELECT ROWID FROM d_drug_dose WHERE DRUG_ID = @p0 AND DRUG_DOSE = @p1 AND STATUS_AF = '1'", dDIDSTD, txtNewDose.Text.Trim)
            If dt.Rows.Count = 0 Then
                DialogExec(sqlAdd, dDIDSTD, txtNewDose.Text.Trim, txtPrefix.Text.Trim, dUpdate, vUSERID, vHcode)
            End If
        End If
        Me.Close()
    End Sub

    Private Sub frmDrugSelectDose_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
End Class
