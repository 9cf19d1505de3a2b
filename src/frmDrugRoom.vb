' Lists a day's drug-dispensing patients and lets the user filter them by whether they already
' have a drug-room record. Loading the form, changing the date and picking a view option all call
' ShowData. ShowData picks a query by the checked option and passes the rows to DisplayData, which
' fills ListView1. Timer1 repeats ShowData so the list follows the database until the lot-number
' view turns it off. txtDATE_SERV holds the shared date as dd/MM/yyyy text, and ShowData turns it
' into the stored key before every query.
Imports System.Data.OleDb
Imports System.Globalization
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblINTYPE_NEW As System.Windows.Forms.Label
    Friend WithEvents lblMAIN As System.Windows.Forms.Label
    Public WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDrugRemark As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Shown only by ShowData, and only when the RadioButton1 view returns at least one row; every
    ''' other view hides it.
    ''' </summary>
    Friend WithEvents cmdClearStock As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdCutStock As System.Windows.Forms.Button

   ''' <summary>
   ''' Escape only hides the ListView8 lookup list if it is open; other keys reach their controls
   ''' unchanged.
   ''' </summary>
   Private Sub frmDrugRoom_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      Select Case e.KeyCode
         Case Keys.Escape
            If ListView8.Visible = True Then
               ListView8.Visible = False
            End If
      End Select
   End Sub
   Private Sub frmDrugRoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
      ' Reads the 14-digit server timestamp as yyyyMMddHHmmss in the current culture and keeps
      ' only the date, so a value such as 20240115093000 shows as 15/01/2024 in that culture's
      ' calendar.
      txtDATE_SERV.Text = Date.ParseExact(ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(0, 4) + ClsBusiness.Lc_Business.MySQL_Sysdate.ToString.Substring(4, 10), "yyyyMMddHHmmss", CultureInfo.CurrentCulture).ToString("dd/MM/yyyy")
      With Me
         ' Saving, printing and Button2 start disabled; nothing in this file enables them again.
         .cmdSave.Enabled = False
         .cmdPrintDrug.Enabled = False
         .lblINTYPE_NEW.Text = ""
         .lblMAIN.Text = ""
         .Button2.Enabled = False
         With Me.ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            ' The zero-width columns here and in ListView2 and ListView8 are hidden data carriers:
            ' items keep values such as PID and SEQ without showing them.
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("SEQ2", 0, HorizontalAlignment.Center)
         End With
         Me.ListView1.View = View.Details
         Me.ListView1.GridLines = True
         With Me.ListView2
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("รายการยา", 200, HorizontalAlignment.Left)
            .Columns.Add("จำนวน", 60, HorizontalAlignment.Right)
            .Columns.Add("หน่วย", 60, HorizontalAlignment.Right)
            .Columns.Add("จ่ายเพิ่ม", 0, HorizontalAlignment.Right)
            .Columns.Add("ราคาทุน", 0, HorizontalAlignment.Right)
            .Columns.Add("PROVIDER", 0, HorizontalAlignment.Right)
            .Columns.Add("ผู้ให้บริการ", 0, HorizontalAlignment.Left)
            .Columns.Add("หมวด", 0, HorizontalAlignment.Center)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("PRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("COST", 0, HorizontalAlignment.Center)
            .Columns.Add("LOT_NO", 80, HorizontalAlignment.Center)
            .Columns.Add("ราคาค่าบริการ", 80, HorizontalAlignment.Right)
            .Columns.Add("DRUG_DOSE", 0, HorizontalAlignment.Center)
            .Columns.Add("วิธีใช้", 300, HorizontalAlignment.Left)
            .Columns.Add("WITHDRAW_NO", 0, HorizontalAlignment.Center)
            .Columns.Add("ROWID", 0, HorizontalAlignment.Center)
            .Columns.Add("DATE_SERV", 0, HorizontalAlignment.Center)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
         End With
         Me.ListView2.View = View.Details
         Me.ListView2.GridLines = True

         With Me.ListView8
            .Columns.Add("หมวด", 60, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 300, HorizontalAlignment.Left)
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            .Columns.Add("คงเหลือ", 90, HorizontalAlignment.Right)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
         End With
         Me.ListView8.View = View.Details
         Me.ListView8.GridLines = True
         ' ListView8 starts hidden and only becomes visible through code outside this file; Escape
         ' in the form's KeyDown handler hides it.
         Me.ListView8.Visible = False

         ' Fills the list once before the timer starts, so the first view does not wait for a
         ' tick.
         Call ShowData()

         Me.Timer1.Enabled = True

      End With
   End Sub

   Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
      ' The first tick uses the designer interval; setting 5000 here makes every later refresh
      ' come five seconds apart.
      Timer1.Interval = 5000
      Cursor.Current = Cursors.WaitCursor
      Call ShowData()
      Cursor.Current = Cursors.Default
   End Sub
   ''' <summary>
   ''' Rebuilds ListView1's columns for the checked option, runs that option's query and shows the
   ''' person count in Label3. The option checks are tested in order, so only the first checked one
   ''' applies.
   ''' </summary>
   Private Sub ShowData()
      Dim DATE_SERV As String
      ' CDate parses the box with the current culture; text it cannot read throws to the caller.
      DATE_SERV = CDate(txtDATE_SERV.Text).ToString("yyyyMMdd")
      ' The year part is lowered by 543 to match the stored DATE_SERV key; for example 25670115
      ' gives 2567 - 543 = 2024, then 0115, so the key is 20240115.
      DATE_SERV = (DATE_SERV.ToString.Substring(0, 4) - 543) & DATE_SERV.ToString.Substring(4, 4)
      If optSeeAll.Checked = True Then
         ListView1.Columns.Clear()
         With Me.ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
         End With
         ListView1.View = View.Details
         ListView1.GridLines = True
         cmdClearStock.Visible = False

         ' All patients served on the date, except STATUS_AF 8 and the tmpSEQ visit. The LEFT JOIN
         ' leaves SEQ_B empty when the visit has no n_drug_room row. GROUP BY PID gives one row
         ' per person, so Label3 counts people rather than visits.
         Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,IFNULL(C.SEQ,'') AS SEQ_B", " m_drug_opd A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN n_drug_room C ON(A.SEQ = C.SEQ)", " WHERE DATE_SERV = '" & DATE_SERV & "' AND A.STATUS_AF <> '8' AND A.SEQ <> '" & tmpSEQ & "' " & " GROUP BY PID ORDER BY  A.SEQ ")
         If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            Me.Label3.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " คน"
         Else
            ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 คน"
         End If

      ElseIf optService.Checked = True Then
         ListView1.Columns.Clear()
         With Me.ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)

         End With
         ListView1.View = View.Details
         ListView1.GridLines = True
         cmdClearStock.Visible = False

         ' Same query, limited to visits that have a matching n_drug_room row, so SEQ_B equals
         ' SEQ.
         Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,IFNULL(C.SEQ,'') AS SEQ_B", " m_drug_opd A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN n_drug_room C ON(A.SEQ = C.SEQ)", " WHERE DATE_SERV = '" & DATE_SERV & "' AND A.STATUS_AF <> '8' AND IFNULL(C.SEQ,'') = A.SEQ AND A.SEQ <> '" & tmpSEQ & "'" & " GROUP BY PID ORDER BY  A.SEQ  ")
         If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            Me.Label3.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " คน"
         Else
            ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 คน"
         End If
      ElseIf optSeeNon.Checked = True Then
         ListView1.Columns.Clear()
         With Me.ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
         End With
         ListView1.View = View.Details
         ListView1.GridLines = True

         cmdClearStock.Visible = False
         ' Same query, limited to visits with no n_drug_room row, so SEQ_B is empty.
         Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,IFNULL(C.SEQ,'') AS SEQ_B", " m_drug_opd A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN n_drug_room C ON(A.SEQ = C.SEQ)", " WHERE DATE_SERV = '" & DATE_SERV & "' AND A.STATUS_AF <> '8' AND IFNULL(C.SEQ,'') = '' AND A.SEQ <> '" & tmpSEQ & "'" & " GROUP BY PID ORDER BY  A.SEQ ")
         If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            Me.Label3.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " คน"
         Else
            ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 คน"
         End If
      ElseIf RadioButton1.Checked = True Then

         ListView1.Columns.Clear()
         With Me.ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            .Columns.Add("PID", 0, HorizontalAlignment.Left)
            .Columns.Add("ชื่อ-นามสกุล", 180, HorizontalAlignment.Left)
            .Columns.Add("SEQ", 0, HorizontalAlignment.Center)
            .Columns.Add("SEQ2", 0, HorizontalAlignment.Center)
            .Columns.Add("วันที่รับบริการ", 120, HorizontalAlignment.Center)

         End With
         ListView1.View = View.Details
         ListView1.GridLines = True

         ' This view ignores the chosen date. It lists people whose visit SEQ has at least 11
         ' characters and still has an m_drug_opd line with an empty LOT_NO. DATE_SERV is selected
         ' so DisplayData can show it in the extra column.
         Dim dsData As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.DATE_SERV,PRENAME,NAME,LNAME,SEX,BIRTH,A.SEQ,IFNULL(C.SEQ,'') AS SEQ_B,LOT_NO", " m_drug_opd A JOIN m_person B ON(A.PID = B.PID) LEFT JOIN n_drug_room C ON(A.SEQ = C.SEQ) ", " WHERE A.STATUS_AF <> '8' AND LENGTH(A.SEQ) >= 11 AND A.SEQ IN(SELECT SEQ FROM m_drug_opd WHERE LENGTH(SEQ) >= 11 AND IFNULL(LOT_NO,'') = '' AND STATUS_AF <> '8' ) GROUP BY PID ORDER BY  A.SEQ ")
         If dsData.Tables(0).Rows.Count > 0 Then
            Call DisplayData(dsData)
            Me.Label3.Text = "จำนวน " & dsData.Tables(0).Rows.Count.ToString("#,##0") & " คน"
            ' Stops auto-refresh while these rows are listed, so the timer cannot redraw the list
            ' under the user. Nothing in this file turns the timer back on.
            Timer1.Enabled = False
            cmdClearStock.Visible = True
         Else
            ListView1.Items.Clear()
            Me.Label3.Text = "จำนวน 0 คน"
            cmdClearStock.Visible = False
         End If

      End If
   End Sub
   ''' <summary>
   ''' Adds one ListView1 item per row in a fixed subitem order: PID, name, SEQ, SEQ_B, then
   ''' DATE_SERV in the RadioButton1 view. The four-column views declare no SEQ_B column, so SEQ_B
   ''' is kept as an unshown subitem. Any exception is reported in a message box titled Error002.
   ''' </summary>
   Private Sub DisplayData(ByVal ds As DataSet)
      Dim DRow As DataRow
      Dim Item As ListViewItem
      Dim strPrename As String = ""
      Me.ListView1.SmallImageList = Me.ImageList1
      Try
         ListView1.Items.Clear()
         ListView1.BeginUpdate()
         For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            DRow = ds.Tables(0).Rows(i)

            ' Image 0 of ImageList1 is used when SEX is "1", image 1 for any other value.
            If DRow("SEX") = "1" Then
               Item = ListView1.Items.Add("", 0)
            Else
               Item = ListView1.Items.Add("", 1)
            End If
            If DRow("PID") <> "" Then
               Item.SubItems.Add(DRow("PID"))
            Else
               Item.SubItems.Add("")
            End If
            If Not IsDBNull(DRow("PRENAME")) Then
               strPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(DRow("PRENAME"))
            Else
               strPrename = ""
            End If
            ' The title comes from SELECT_NAME_PRENAME, and the first and last names pass through
            ' Decode, so the stored names are not shown raw.
            Item.SubItems.Add(strPrename & Decode(DRow("NAME")) & " " & Decode(DRow("LNAME")))
            If DRow("SEQ") <> "" Then
               Item.SubItems.Add(DRow("SEQ"))
            Else
               Item.SubItems.Add("")
            End If
            If DRow("SEQ_B") <> "" Then
               Item.SubItems.Add(DRow("SEQ_B"))
            Else
               Item.SubItems.Add("")
            End If
            If Me.RadioButton1.Checked = True Then
               If DRow("DATE_SERV") <> "" Then
                  ' Reverses the year shift from ShowData. For example, stored 20240115 becomes
                  ' 25670115, which is parsed in the current culture and shown in d MMM yyyy form.
                  Item.SubItems.Add(Date.ParseExact(CDbl(DRow("DATE_SERV").ToString.Substring(0, 4)) + 543 & DRow("DATE_SERV").ToString.Substring(4, 4), "yyyyMMdd", CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
               Else
                  Item.SubItems.Add("")
               End If
            End If

            ' Even-indexed rows get a light background, giving alternating bands.
            If Item.Index Mod 2 = 0 Then
               Item.BackColor = Color.MintCream
            End If

            ''ถ้าเปน สีเขียว
            If Me.optSeeAll.Checked = True Then
               ' In the all-patients view, a non-empty SEQ_B overrides the banding, so people
               ' already in the drug room stand out among the rest.
               If DRow("SEQ_B") <> "" Then
                  Item.BackColor = Color.YellowGreen
               End If
            End If

         Next
         ListView1.EndUpdate()
      Catch ex As Exception
         MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Enter reloads using the typed date. An error from ShowData, such as unreadable date text, is
   ''' caught and ignored, and the list stays as it was.
   ''' </summary>
   Private Sub txtDATE_SERV_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDATE_SERV.KeyDown
      Try
         If e.KeyCode = Keys.Enter Then
            Call ShowData()
         End If
      Catch ex As Exception

      End Try
   End Sub

   Private Sub DateTimePicker1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DateTimePicker1.KeyDown
      Try
         If e.KeyCode = Keys.Enter Then
            ' Copies the picker value in the same dd/MM/yyyy form that ShowData parses, then
            ' reloads.
            Me.txtDATE_SERV.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
            ShowData()
         End If
      Catch ex As Exception

      End Try
   End Sub
   ''' <summary>
   ''' Both this handler and ValueChanged reload the list, so one pick followed by leaving the
   ''' picker queries twice.
   ''' </summary>
   Private Sub DateTimePicker1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
      Me.txtDATE_SERV.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
      ShowData()
   End Sub
   Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
      Me.txtDATE_SERV.Text = Me.DateTimePicker1.Value.ToString("dd/MM/yyyy")
      ShowData()
   End Sub

   ''' <summary>
   ''' Only shows the picker; the picker's own handlers then set the date and reload.
   ''' </summary>
   Private Sub cmdDDISCHARGE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDDISCHARGE.Click
      Me.DateTimePicker1.Visible = True
   End Sub
   ''' <summary>
   ''' Panel4 and Label22 are shown only in the all-patients view, the only view where DisplayData
   ''' colours rows by drug-room status.
   ''' </summary>
   Private Sub optSeeAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSeeAll.Click
      Cursor.Current = Cursors.WaitCursor
      ShowData()
      Panel4.Visible = True
      Label22.Visible = True
      Cursor.Current = Cursors.Default
   End Sub

   Private Sub optSeeNon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSeeNon.Click
      Cursor.Current = Cursors.WaitCursor
      ShowData()
      Panel4.Visible = False
      Label22.Visible = False
      Cursor.Current = Cursors.Default
   End Sub

   Private Sub optService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.Click
      Cursor.Current = Cursors.WaitCursor
      ShowData()
      Panel4.Visible = False
      Label22.Visible = False
      Cursor.Current = Cursors.Default
   End Sub

End Class
