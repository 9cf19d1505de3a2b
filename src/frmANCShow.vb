''' <summary>
''' Shows the antenatal care visit records for one pregnancy in a list view. On load, the form
''' appends sName and sGRAVIDA to its title and builds the columns. It then calls ShowDataANC, which
''' queries m_anc by pPID and sGRAVIDA and hands the result to DisplayData to fill one row per
''' record. Those three values are read but not declared here, so they must be set before the form
''' loads.
''' </summary>
Public Class frmANCShow

	Private Sub frmANCShow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


		Me.Text = Me.Text & " " & sName & " ครรภ์ที่ " & sGRAVIDA
		With ListView1
			'add columns
			.Columns.Add("", 20, HorizontalAlignment.Center)
			.Columns.Add("ครั้งที่", 80, HorizontalAlignment.Center)
			.Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
			.Columns.Add("วันที่รับบริการ", 100, HorizontalAlignment.Center)
			.Columns.Add("อายุครรภ์", 80, HorizontalAlignment.Center)
			.Columns.Add("ANC ช่วง", 80, HorizontalAlignment.Center)
			.Columns.Add("ผลการตรวจ", 80, HorizontalAlignment.Center)
			.Columns.Add("สถานที่รับบริการ", 250, HorizontalAlignment.Left)
			.Columns.Add("ผู้ให้บริการ", 150, HorizontalAlignment.Left)
			.Columns.Add("ROW_ID", 0, HorizontalAlignment.Left)
		End With

		ListView1.View = View.Details
		ListView1.GridLines = True

		Call ShowDataANC()

	End Sub

	Private Sub ShowDataANC()
		Dim strSql As String = "ROWID,PID,GRAVIDA,DATE_SERV,GA,ANCNO,ANCRESULT,ANCPLACE,ANCPLACE,PROVIDER,FIRST_ANC,IFNULL(ANC_QC,'0') AS ANC_QC,STATUS_AF"
		' Backslashes are doubled and single quotes doubled before the values are inserted into
		' the WHERE text. Records with STATUS_AF '8' are excluded, and rows come back in DATE_SERV
		' order.
		Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE(strSql, "m_anc", " WHERE PID = '" & Replace(Replace(pPID, "\", "\\"), "'", "''") & "' AND GRAVIDA = '" & Replace(Replace(sGRAVIDA, "\", "\\"), "'", "''") & "' AND STATUS_AF <> '8' ORDER BY DATE_SERV  ")

		If ds.Tables(0).Rows.Count > 0 Then
			Call DisplayData(ds)
		Else
			ListView1.Items.Clear()
		End If
	End Sub

	Private Sub DisplayData(ByVal ds As DataSet)
		Dim Company() As String = Nothing
		Dim rsx As DataRow
		Dim lvw As ListViewItem
		Dim tmp As String = ""

		Try
			ListView1.SmallImageList = ImageList1
			ListView1.Items.Clear()
			ListView1.BeginUpdate()

			For i As Integer = 0 To (ds.Tables(0).Rows.Count - 1)
				rsx = ds.Tables(0).Rows(i)

				If Not IsDBNull(rsx("ANC_QC")) Then

					' ANC_QC "1" or "5" gets image 0; any other value gets image 1. The query maps
					' a null ANC_QC to '0'.
					If rsx("ANC_QC") = "1" Or rsx("ANC_QC") = "5" Then
						lvw = ListView1.Items.Add("", 0)
					Else
						lvw = ListView1.Items.Add("", 1)
					End If
				Else
					lvw = ListView1.Items.Add("")
				End If

				If Not IsDBNull(rsx!FIRST_ANC) Then
					lvw.SubItems.Add(rsx!FIRST_ANC)
				Else
					lvw.SubItems.Add("")
				End If

				If rsx!DATE_SERV <> "" Then
					lvw.SubItems.Add(rsx!DATE_SERV)
					' The year part is converted to a number before 543 is added, so "20240315"
					' becomes 2567 followed by "0315". That string is then parsed as yyyyMMdd.
					lvw.SubItems.Add(Date.ParseExact(rsx!DATE_SERV.ToString.Substring(0, 4) + 543 & rsx!DATE_SERV.ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
				Else
					lvw.SubItems.Add("")
					lvw.SubItems.Add("")
				End If

				If Not IsDBNull(rsx!GA) Then
					lvw.SubItems.Add(rsx!GA)
				Else
					lvw.SubItems.Add("")
				End If

				If Not IsDBNull(rsx!ANCNO) Then
					lvw.SubItems.Add(rsx!ANCNO)
				Else
					lvw.SubItems.Add("")
				End If

				If Not IsDBNull(rsx!ANCRESULT) Then
					' Result codes 1, 2 and 9 get text labels; any other code shows blank.
					If rsx!ANCRESULT = "1" Then
						lvw.SubItems.Add("ปกติ")
					ElseIf rsx!ANCRESULT = "2" Then
						lvw.SubItems.Add("ผิดปกติ")
					ElseIf rsx!ANCRESULT = "9" Then
						lvw.SubItems.Add("ไม่ทราบ")
					Else
						lvw.SubItems.Add("")
					End If
				Else
					lvw.SubItems.Add("")
				End If

				If Not IsDBNull(rsx!ANCPLACE) Then

					lvw.SubItems.Add(rsx!ANCPLACE & " : " & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(rsx!ANCPLACE))
				Else
					lvw.SubItems.Add("")
				End If

				If Not IsDBNull(rsx!PROVIDER) Then
					lvw.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_PROVIDER(rsx!PROVIDER))
				Else
					lvw.SubItems.Add("")
				End If

				If Not IsDBNull(rsx!ROWID) Then
					lvw.SubItems.Add(rsx!ROWID)
				Else
					lvw.SubItems.Add("")
				End If

				If lvw.Index Mod 2 = 0 Then
					lvw.BackColor = Color.MintCream
				End If

				If rsx!STATUS_AF = "0" Then
					lvw.BackColor = Color.Orange
				End If

			Next i

			ListView1.EndUpdate()

		Catch ex As Exception
			MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End Try
	End Sub

	Private Sub cmdPrintReport2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrintReport2.Click

	End Sub

End Class
