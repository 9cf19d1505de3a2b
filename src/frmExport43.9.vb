' Lists sent export files with their per-file counts, sets which tables are checked for export,
' and copies lab results into follow-up lab records. A click on ListView2 stores that row's id and
' path in the shared fields tmpRowID and tmpPath. ShowData2 then queries r_files_send_detail with
' the id, and DisplayData1 fills ListView1 and the total labels. The option and checkbox handlers
' switch related controls and check ListView1 items by their first column. Every value placed in a
' SQL string goes through SqlText first.
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core
Imports MySql.Data.MySqlClient
Partial Public Class frmExport43
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Concatenating with an empty string turns any value, including Nothing, into text;
    ''' EscapeString then escapes it so it can sit inside a single-quoted MySQL literal.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return MySqlHelper.EscapeString("" & value)
    End Function
    ''' <summary>
    ''' Column 0 holds the row id and column 5 the path. With several rows selected the last one
    ''' wins, and with none the fields keep their earlier values.
    ''' </summary>
    Private Sub ListView2Action()
        Dim X1 As ListViewItem
        Dim i As Integer
        For i = 0 To ListView2.SelectedItems.Count - 1
            X1 = ListView2.SelectedItems.Item(i)
            tmpRowID = X1.SubItems.Item(0).Text
            tmpPath = X1.SubItems.Item(5).Text
        Next
    End Sub
    Private Sub ListView2_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles ListView2.Click
        ' The fields must be set before ShowData2, which reads tmpRowID for its query.
        ListView2Action()
        ShowData2()
    End Sub
    Private Sub ListView2_DoubleClick(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        ListView2Action()
        ' The path is wrapped in quotes so explorer gets it as one argument even with spaces, and
        ' WaitForExit holds this handler until that process ends.
        Dim IEProcess As New Process
        IEProcess.StartInfo.FileName = "explorer.exe"
        IEProcess.StartInfo.Arguments = """" & tmpPath & """"
        IEProcess.Start()
        IEProcess.WaitForExit()
        IEProcess.Close()
        IEProcess.Dispose()
    End Sub
    ''' <summary>
    ''' Reloads ListView1 with the detail rows of the file in tmpRowID; with no rows the list is
    ''' emptied and the count label reads zero.
    ''' </summary>
    Private Sub ShowData2()
        Dim ds As DataSet
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_files_send_detail ", _
                                      " WHERE ROWID = '" & SqlText(tmpRowID) & "' ")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData1(ds)
            ' The count is formatted with thousands separators, so 1234 rows show as 1,234.
            Label2.Text = "จำนวน " & ds.Tables(0).Rows.Count.ToString("#,##0") & " รายการ"
        Else
            ListView1.Items.Clear()
            Label2.Text = "จำนวน 0 รายการ"
        End If
    End Sub
    ''' <summary>
    ''' Each detail row becomes one ListView1 item, with FILENAME as its text and AMOUNT as its
    ''' second column. Any exception is shown in an Error002 message box, and the list is left as
    ''' far as it got.
    ''' </summary>
    Private Sub DisplayData1(ByVal ds As DataSet)
        Dim Str() As String = Nothing
        Dim row1 As DataRow
        Dim objLvwItm As ListViewItem
        Dim i As Integer = 0
        Try
            ListView1.Items.Clear()
            For lnCount As Integer = 0 To ds.Tables(0).Rows.Count - 1
                row1 = ds.Tables(0).Rows(lnCount)

                objLvwItm = ListView1.Items.Add(row1("FILENAME"))
                ' A null AMOUNT is shown as 0, so the running total below still reads a number
                ' from every row.
                If Not IsDBNull(row1("AMOUNT")) Then
                    objLvwItm.SubItems.Add(CInt(row1("AMOUNT")).ToString("#,##0"))
                Else
                    objLvwItm.SubItems.Add("0")
                End If
                If objLvwItm.Index Mod 2 = 0 Then '//ทุก ๆ index เลขคู่
                    objLvwItm.BackColor = Color.MintCream
                End If
                ' The total is built from the text just shown in the second column, not from the
                ' data row. lblAmount then reports it next to the file count.
                i += ListView1.Items(lnCount).SubItems(1).Text

            Next
            lblAmount.Text = "จำนวนแฟ้ม " & ds.Tables(0).Rows.Count.ToString() & " แฟ้ม จำนวนข้อมูล " & i.ToString("#,##0") & " รายการ "
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox1.Text = FolderBrowserDialog1.SelectedPath
        ' Send is enabled only when a folder path was chosen; otherwise the Save button itself is
        ' the one re-enabled.
        If TextBox1.Text <> "" Then cmdSend.Enabled = True Else cmdSave.Enabled = True
    End Sub

    Private Sub optAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.Click
        ' Panel2 is enabled only for optUpdate; optAll and optNew both disable it.
        Panel2.Enabled = False
    End Sub

    Private Sub optUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUpdate.Click
        Panel2.Enabled = True
    End Sub

    Private Sub optNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNew.Click
        Panel2.Enabled = False
    End Sub

    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckBox1.Click
        ShowData()
    End Sub

    Private Sub chkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.Click
        ' Checking chkAll also clears chkNHSO and forces UTF-8 and RadioButton1; unchecking it
        ' only unchecks the list items.
        If chkAll.Checked = True Then
            chkNHSO.Checked = False
            chkUTF8.Checked = True
            RadioButton1.Checked = True
            For i As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = True
            Next
        Else
            For i As Integer = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
        End If
    End Sub
    Private Sub chkNHSO_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chkNHSO.Click
        Dim i, lnCount As Integer
        Dim MyTab As String
        Dim Myds As DataSet
        Dim lsvItem As ListViewItem
        ' Checking NHSO first unchecks every item, so afterwards only tables flagged NHSO = '1' in
        ' l_table43 stay checked.
        If chkNHSO.Checked = True Then
            chkUTF8.Checked = True
            chkZipFolder.Checked = True
            chkPersonService.Checked = True
            chkAll.Checked = False
            For i = 0 To ListView1.Items.Count - 1
                ListView1.Items(i).Checked = False
            Next
            Myds = ClsBusiness.Lc_Business.SELECT_TABLE("M_TABLE,M_FIELD,DATE_SEND,PERSON_USE", "l_table43", "  WHERE NHSO = '1' ")
            If Myds.Tables(0).Rows.Count > 0 Then
                For i = 0 To Myds.Tables(0).Rows.Count - 1
                    MyTab = Myds.Tables(0).Rows(i)("M_TABLE")
                    For Each lsvItem In ListView1.Items
                        ' Items are matched by exact text of their first column against M_TABLE; a
                        ' table name with no item is skipped.
                        If lsvItem.SubItems.Item(0).Text = MyTab Then
                            lsvItem.Checked = True
                        End If
                    Next
                Next
            End If
        Else
            chkUTF8.Checked = True
            RadioButton1.Checked = True
            chkPersonService.Checked = False
            ' Setting Checked in code does not raise chkAll's Click handler, so the items keep the
            ' state they had.
            chkAll.Checked = True


        End If

    End Sub
    ''' <summary>
    ''' Copies lab results into m_labfu for each lab code that l_labprice links to a follow-up code
    ''' flagged SEND43 in l_lab. Each m_lab row with STATUS_AF '2' and a non-blank result is checked
    ''' for an existing follow-up with the same PID, DATE_SERV, SEQ and test. A missing one is
    ''' inserted, and the m_lab row is then set to STATUS_AF '1'.
    ''' </summary>
    Private Sub LabFUdata()
        Dim ds, ds2, ds3 As DataSet
        Dim ROWID, PCODE, PIDx, DATE_SERVx, LAB_CODE, LABFU_CODE As String
        Dim SEQx As String
        Dim i, ii As Integer
        Cursor.Current = Cursors.WaitCursor

        ds = ClsBusiness.Lc_Business.SELECT_TABLE(" a.LAB_CODE,LABFU_CODE ", _
                                      " l_labprice a JOIN l_lab b ON(a.LABFU_CODE = b.LAB_CODE)  ", _
                                      " WHERE SEND43 = '1' ")
        If ds.Tables(0).Rows.Count > 0 Then
            For i = 0 To ds.Tables(0).Rows.Count - 1
                LAB_CODE = ds.Tables(0).Rows(i)("LAB_CODE")
                LABFU_CODE = ds.Tables(0).Rows(i)("LABFU_CODE")


                ds2 = ClsBusiness.Lc_Business.SELECT_TABLE(" * ", _
                                      " m_lab ", _
                                      " WHERE STATUS_AF = '2' AND LAB_CODE = '" & SqlText(LAB_CODE) & "' AND IFNULL(LABRESULT,'') <> ''")
                If ds2.Tables(0).Rows.Count > 0 Then

                    For ii = 0 To ds2.Tables(0).Rows.Count - 1
                        ROWID = ds2.Tables(0).Rows(ii)("ROWID")
                        SEQx = ds2.Tables(0).Rows(ii)("SEQ")
                        PIDx = ds2.Tables(0).Rows(ii)("PID")
                        DATE_SERVx = ds2.Tables(0).Rows(ii)("DATE_SERV")

                        ' Rows with STATUS_AF '8' do not count as existing, so a new record is
                        ' written beside them.
                        ds3 = ClsBusiness.Lc_Business.SELECT_TABLE(" SEQ ", _
                                                       " m_labfu ", _
                                                       " WHERE PID = '" & SqlText(PIDx) & "' AND DATE_SERV = '" & SqlText(DATE_SERVx) & "' " & _
                                                       "AND SEQ = '" & SqlText(SEQx) & "' AND LABTEST = '" & SqlText(LABFU_CODE) & "' AND STATUS_AF <> '8' ")
                        ' Inserting only when no match exists keeps repeated runs from adding
                        ' duplicate follow-up rows.
                        If ds3.Tables(0).Rows.Count = 0 Then
                            ' HOSPCODE comes from vHcode and LABPLACE from the m_lab row's
                            ' HOSPCODE. LABTEST takes the follow-up code, and the last three
                            ' literals fill CHARGEITEM, STATUS_AF and FILE_ID in that order.
                            ClsBusinessEntity.Lc_BusinessEntity.Insertm_table("m_labfu " & _
                                                  "(HOSPCODE,LABPLACE,PID,SEQ,DATE_SERV,LABTEST,LABRESULT,D_UPDATE,USER_REC," & _
                                                  "PRICE,COST,PAYPRICE,CHARGEITEM,STATUS_AF,FILE_ID)", _
                                                  "'" & SqlText(vHcode) & "','" & SqlText(ds2.Tables(0).Rows(ii)("HOSPCODE")) & "','" & SqlText(ds2.Tables(0).Rows(ii)("PID")) & _
                                              "'" & "," & "'" & SqlText(ds2.Tables(0).Rows(ii)("SEQ")) & "'" & "," & "'" & _
                                              SqlText(ds2.Tables(0).Rows(ii)("DATE_SERV")) & "'" & "," & "'" & SqlText(LABFU_CODE) & "'" & "," & "'" & SqlText(ds2.Tables(0).Rows(ii)("LABRESULT")) & "'" & "," & _
                                              "'" & SqlText(ds2.Tables(0).Rows(ii)("D_UPDATE")) & "'" & "," & "'" & SqlText(ds2.Tables(0).Rows(ii)("USER_REC")) & "'" & _
                                              "," & "'" & SqlText(ds2.Tables(0).Rows(ii)("PRICE")) & "'" & "," & "'" & SqlText(ds2.Tables(0).Rows(ii)("COST")) & "'" & _
                                              "," & "'" & SqlText(ds2.Tables(0).Rows(ii)("PAYPRICE")) & "'" & "," & "'07','2','2'")

                            ' Changing the source row's status takes it out of the STATUS_AF '2'
                            ' query, so the next run skips it.
                            ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(" m_lab ", " STATUS_AF = '1' ", _
                                                             " ROWID = '" & SqlText(ROWID) & "'  ")
                        End If
                    Next
                End If

            Next
        End If

        Cursor.Current = Cursors.Default
    End Sub
End Class
