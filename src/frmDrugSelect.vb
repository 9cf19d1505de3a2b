''' <summary>
''' Presents a pick list of drugs and supplies drawn from a join of d_drug_amount and l_drugprice,
''' split across three tabs by CHARGEITEM code, and records the item the user picks. Load builds
''' identical ten-column layouts for the three ListViews and fills the first one through SearchDrug;
''' the other tabs are queried only when TabControl1 switches to them. Each query's DataSet goes to
''' the DisplayData routine for its list, which turns rows into items whose hidden columns carry
''' price, cost, code and unit. The letter buttons put a name-prefix filter into tmpSQL and rerun
''' the first tab's query through SearchDrug2. Picking an item writes its code and name to
''' sDRUG_CODE, dDIDSTD and dDNAME and closes the form.
''' </summary>
Public Class frmDrugSelect
    ''' <summary>
    ''' Extra WHERE fragment that SearchDrug2 places between the fixed conditions and ORDER BY. It
    ''' starts empty, so SearchDrug2 with no button pressed matches SearchDrug, and each button
    ''' replaces the previous value rather than adding to it, so only one letter filter applies at a
    ''' time.
    ''' </summary>
    Dim tmpSQL As String = ""
    ''' <summary>
    ''' Defines the columns for all three lists before any data arrives. The DisplayData routines
    ''' add subitems by position and the double-click handlers read SubItems(5) and SubItems(1), so
    ''' the column order here must match the order in which subitems are added.
    ''' </summary>
    Private Sub frmDrugSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With ListView1
            .Columns.Add("หมวด", 100, HorizontalAlignment.Center)
            .Columns.Add("รายการยา/เวชภัณฑ์", 300, HorizontalAlignment.Left)
            ' Zero-width columns hide their values on screen but still store them on each item, so
            ' AMOUNT_DEFAULT, DRUGPRICE, DRUGCOST, DIDSTD, CHARGEITEM and UNIT (indices 2 to 6 and
            ' 8) can be read back from a selected item; index 5, DIDSTD, is the code the
            ' double-click handlers return.
            .Columns.Add("AMOUNT_DEFAULT", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGPRICE", 0, HorizontalAlignment.Center)
            .Columns.Add("DRUGCOST", 0, HorizontalAlignment.Center)
            .Columns.Add("DIDSTD", 0, HorizontalAlignment.Center)
            .Columns.Add("CHARGEITEM", 0, HorizontalAlignment.Center)
            ' Visible stock column at index 7, filled in the dDrugStore = "1" path with AMOUNT
            ' formatted with thousands separators.
            .Columns.Add("คงเหลือ", 90, HorizontalAlignment.Right)
            .Columns.Add("UNIT", 0, HorizontalAlignment.Center)
            .Columns.Add("หน่วย", 100, HorizontalAlignment.Left)
        End With
        ' Details view is needed for the Columns collection to be shown at all; the other ListView
        ' views ignore column headers.
        ListView1.View = View.Details
        ListView1.GridLines = True

        ' Same layout as ListView1, so a selection in any tab is read back through the same
        ' subitem indices.
        With ListView2
            .Columns.Add("หมวด", 100, HorizontalAlignment.Center)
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
        ListView2.View = View.Details
        ListView2.GridLines = True

        With ListView3
            .Columns.Add("หมวด", 100, HorizontalAlignment.Center)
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

        ListView3.View = View.Details
        ListView3.GridLines = True

        ' Only the first tab is filled on load; ListView2 and ListView3 stay empty until
        ' TabControl1 selects them.
        SearchDrug()

    End Sub

    ''' <summary>
    ''' Loads the first tab unfiltered. It joins stock rows (A) to price rows (B) on the drug code,
    ''' keeps CHARGEITEM 04, 03 or 17 with STATUS 1, and sorts by name. When no rows come back,
    ''' DisplayData is skipped and ListView1 is cleared directly, so an empty result shows an empty
    ''' list rather than the previous one.
    ''' </summary>
    Private Sub SearchDrug()
        ' SELECT_TABLE receives the column list, the joined tables and the WHERE/ORDER tail as
        ' three separate strings. AMOUNT_DEFAULT has no table prefix, so it has to resolve to
        ' exactly one of the two tables for the SQL to be valid.
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE B.CHARGEITEM IN('04','03','17') AND B.STATUS = '1'  ORDER BY DNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Same query as SearchDrug with tmpSQL spliced in after the fixed conditions. After Button2,
    ''' for example, the tail reads AND B.STATUS = '1' AND (DNAME LIKE 'A%') ORDER BY DNAME. Results
    ''' always go to ListView1 through DisplayData, whichever tab is open, and the CHARGEITEM set
    ''' stays 04/03/17, so the letter filters act only on the first tab's categories.
    ''' </summary>
    Private Sub SearchDrug2()
        Dim ds As DataSet = Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE B.CHARGEITEM IN('04','03','17') AND B.STATUS = '1' " & tmpSQL & " ORDER BY DNAME")
        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Requeries the newly selected tab each time, so switching tabs refreshes from the database.
    ''' Returning to tab 0 runs the unfiltered query and replaces any letter-filtered result, even
    ''' though tmpSQL keeps its last value.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 0 Then
            Dim ds As DataSet = Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE  B.CHARGEITEM IN('04','03','17') AND B.STATUS = '1'  ORDER BY DNAME")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
            Else
                ListView1.Items.Clear()
            End If
        ElseIf TabControl1.SelectedIndex = 1 Then
            ' Tab 1 lists only CHARGEITEM 05 rows and fills ListView2 through DisplayData2.
            Dim ds2 As DataSet = Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE  B.CHARGEITEM = '05' AND B.STATUS = '1'  ORDER BY DNAME")
            If ds2.Tables(0).Rows.Count > 0 Then
                DisplayData2(ds2)
            Else
                ListView2.Items.Clear()
            End If
        ElseIf TabControl1.SelectedIndex = 2 Then
            ' Tab 2 lists only CHARGEITEM 10 rows and fills ListView3 through DisplayData3, the
            ' only routine whose label table has an entry for 10.
            Dim dsM As DataSet = Lc_Business.SELECT_TABLE("B.DIDSTD,B.DNAME,B.CHARGEITEM,A.DRUG_PRICE,A.DRUG_COST,AMOUNT_DEFAULT,A.AMOUNT,A.UNIT,B.STATUS", "d_drug_amount A JOIN l_drugprice B ON(A.DRUG_ID = DIDSTD) ", " WHERE  B.CHARGEITEM = '10' AND B.STATUS = '1'  ORDER BY DNAME")
            If dsM.Tables(0).Rows.Count > 0 Then
                DisplayData3(dsM)
            Else
                ListView3.Items.Clear()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds ListView1 from the first table of ds, one item per row in query order. Each item
    ''' gets a category label, the name and the default amount, and then a branch on dDrugStore
    ''' decides which price columns fill the hidden subitems. Any exception shows its message in a
    ''' box titled Error002; the rest of the loop is abandoned and the list keeps the items added
    ''' before the failure.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim subit() As String = Nothing
        Dim tmpD As String = ""
        Try
            ' Clearing first means each call replaces the list instead of appending to it, so
            ' repeated letter searches do not pile up items.
            ListView1.Items.Clear()
            ' Suspends repainting while items are added; EndUpdate after the loop resumes it.
            ListView1.BeginUpdate()

            Dim dr As DataRow
            Dim lvw As ListViewItem

            ' Walks the rows by index in query order (ORDER BY DNAME), so list position follows
            ' name order and the striping below follows it too.
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim sTYPECODE As String = ""
                ' Maps the CHARGEITEM code to the Thai label shown in the first column. A code not
                ' listed here leaves sTYPECODE as an empty string.
                If dr("CHARGEITEM") = "04" Then
                    sTYPECODE = "ยากลับบ้าน"
                ElseIf dr("CHARGEITEM") = "05" Then
                    sTYPECODE = "เวชภัณฑ์"
                ElseIf dr("CHARGEITEM") = "08" Then
                    sTYPECODE = "อุปกรณ์"
                ElseIf dr("CHARGEITEM") = "03" Then
                    sTYPECODE = "ยาในบัญชี"
                ElseIf dr("CHARGEITEM") = "17" Then
                    sTYPECODE = "ยานอกบัญชี"
                End If

                ' The "-" placeholder is used only when CHARGEITEM is DBNull; a non-null code that
                ' no branch above matched still adds an item, with an empty label.
                If Not IsDBNull(dr("CHARGEITEM")) Then
                    lvw = ListView1.Items.Add(sTYPECODE)
                Else
                    lvw = ListView1.Items.Add("-")
                End If
                ' DNAME goes to index 1, which the double-click handlers copy into dDNAME; a null
                ' name shows as "-".
                If Not IsDBNull(dr("DNAME")) Then
                    lvw.SubItems.Add(dr("DNAME"))
                Else
                    lvw.SubItems.Add("-")
                End If
                ' AMOUNT_DEFAULT goes to index 2. Each IsDBNull test adds a placeholder on its
                ' else path, so the number of subitems, and with it index 5 for DIDSTD, does not
                ' depend on which values are null.
                If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                    lvw.SubItems.Add(dr("AMOUNT_DEFAULT"))
                Else
                    lvw.SubItems.Add("0")
                End If


                ' dDrugStore is not a field of this form. When it equals "1", price and cost come
                ' from the DRUG_PRICE and DRUG_COST columns selected by the query, and the stock
                ' and unit-name columns are added as well; any other value takes the Else path,
                ' which reads the columns by the names DRUGPRICE and DRUGCOST instead.
                If dDrugStore = "1" Then
                    If Not IsDBNull(dr("DRUG_PRICE")) Then
                        lvw.SubItems.Add(dr("DRUG_PRICE"))
                    Else
                        lvw.SubItems.Add("0.00")
                    End If


                    If Not IsDBNull(dr("DRUG_COST")) Then
                        lvw.SubItems.Add(dr("DRUG_COST"))
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    ' DIDSTD lands at index 5, the position the double-click handlers read as the
                    ' drug code.
                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvw.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvw.SubItems.Add("")
                    End If


                    ' Raw CHARGEITEM code at index 6, kept alongside the label in column 0.
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvw.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    ' AMOUNT is converted to Integer before formatting. With "#,##0", a stock of
                    ' 12345 shows as 12,345 and 0 shows as 0, and a fractional amount is rounded
                    ' by the conversion first.
                    Dim iAmt As Integer
                    If Not IsDBNull(dr("AMOUNT")) Then
                        iAmt = dr("AMOUNT")
                        lvw.SubItems.Add(iAmt.ToString("#,##0"))
                    Else
                        lvw.SubItems.Add("0")
                    End If
                    ' UNIT fills two columns: the raw value at index 8 and, at index 9, the name
                    ' that Lc_Business.SELECT_NAME_UNIT returns for it. That is one extra lookup
                    ' per row that has a unit.
                    If Not IsDBNull(dr("UNIT")) Then
                        lvw.SubItems.Add(dr("UNIT"))
                        lvw.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        lvw.SubItems.Add("")
                        lvw.SubItems.Add("")
                    End If
                Else
                    If Not IsDBNull(dr("DRUGPRICE")) Then
                        ' An empty string is handled apart from DBNull; only a non-empty DRUGPRICE
                        ' is copied as-is.
                        If dr("DRUGPRICE") <> "" Then
                            lvw.SubItems.Add(dr("DRUGPRICE"))
                        Else
                            lvw.SubItems.Add(dr("0.00"))
                        End If
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DRUGCOST")) Then
                        If dr("DRUGCOST") <> "" Then
                            lvw.SubItems.Add(dr("DRUGCOST"))
                        Else
                            lvw.SubItems.Add(dr("0.00"))
                        End If
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvw.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvw.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        lvw.SubItems.Add(dr("UNIT"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                End If

                ' Stripes rows by position: items 0, 2, 4 and so on get an ivory background, and
                ' odd items keep the default. The STATUS test runs afterwards, so a row with
                ' STATUS "0" is pink whatever its position.
                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.Ivory
                End If
                If dr("STATUS") = "0" Then
                    lvw.BackColor = Color.LightPink
                End If
            Next

            ' Resumes drawing so the filled list appears in one repaint.
            ListView1.EndUpdate()

        Catch ex As Exception
            ' All three DisplayData routines use the same Error002 caption, so the box alone does
            ' not show which list failed.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same row-to-item conversion as DisplayData, writing into ListView2. It is fed only
    ''' CHARGEITEM 05 rows from the tab-1 query, so every item gets the label from the 05 branch. A
    ''' change to the column layout has to be made in all three routines, because the double-click
    ''' handlers share the subitem indices.
    ''' </summary>
    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim subit() As String = Nothing
        Dim tmpD As String = ""
        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()

            Dim dr As DataRow
            Dim lvw As ListViewItem

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim sTYPECODE As String = ""
                If dr("CHARGEITEM") = "04" Then
                    sTYPECODE = "ยากลับบ้าน"
                ElseIf dr("CHARGEITEM") = "05" Then
                    sTYPECODE = "เวชภัณฑ์"
                ElseIf dr("CHARGEITEM") = "08" Then
                    sTYPECODE = "อุปกรณ์"
                ElseIf dr("CHARGEITEM") = "03" Then
                    sTYPECODE = "ยาในบัญชี"
                ElseIf dr("CHARGEITEM") = "17" Then
                    sTYPECODE = "ยานอกบัญชี"
                End If

                If Not IsDBNull(dr("CHARGEITEM")) Then
                    lvw = ListView2.Items.Add(sTYPECODE)
                Else
                    lvw = ListView2.Items.Add("-")
                End If
                If Not IsDBNull(dr("DNAME")) Then
                    lvw.SubItems.Add(dr("DNAME"))
                Else
                    lvw.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                    lvw.SubItems.Add(dr("AMOUNT_DEFAULT"))
                Else
                    lvw.SubItems.Add("0")
                End If


                If dDrugStore = "1" Then
                    If Not IsDBNull(dr("DRUG_PRICE")) Then
                        lvw.SubItems.Add(dr("DRUG_PRICE"))
                    Else
                        lvw.SubItems.Add("0.00")
                    End If


                    If Not IsDBNull(dr("DRUG_COST")) Then
                        lvw.SubItems.Add(dr("DRUG_COST"))
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvw.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvw.SubItems.Add("")
                    End If


                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvw.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    Dim iAmt As Integer
                    If Not IsDBNull(dr("AMOUNT")) Then
                        iAmt = dr("AMOUNT")
                        lvw.SubItems.Add(iAmt.ToString("#,##0"))
                    Else
                        lvw.SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        lvw.SubItems.Add(dr("UNIT"))
                        lvw.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        lvw.SubItems.Add("")
                        lvw.SubItems.Add("")
                    End If
                Else
                    If Not IsDBNull(dr("DRUGPRICE")) Then
                        If dr("DRUGPRICE") <> "" Then
                            lvw.SubItems.Add(dr("DRUGPRICE"))
                        Else
                            lvw.SubItems.Add(dr("0.00"))
                        End If
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DRUGCOST")) Then
                        If dr("DRUGCOST") <> "" Then
                            lvw.SubItems.Add(dr("DRUGCOST"))
                        Else
                            lvw.SubItems.Add(dr("0.00"))
                        End If
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvw.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvw.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        lvw.SubItems.Add(dr("UNIT"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                End If

                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.Ivory
                End If
                If dr("STATUS") = "0" Then
                    lvw.BackColor = Color.LightPink
                End If
            Next

            ListView2.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same conversion into ListView3, with one more label entry, for CHARGEITEM 10. That is the
    ''' only code the tab-2 query returns, so without that entry every item in this tab would have
    ''' an empty label.
    ''' </summary>
    Private Sub DisplayData3(ByVal ds As DataSet)
        Dim subit() As String = Nothing
        Dim tmpD As String = ""
        Try
            ListView3.Items.Clear()
            ListView3.BeginUpdate()

            Dim dr As DataRow
            Dim lvw As ListViewItem

            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                dr = ds.Tables(0).Rows(i)
                Dim sTYPECODE As String = ""
                If dr("CHARGEITEM") = "04" Then
                    sTYPECODE = "ยากลับบ้าน"
                ElseIf dr("CHARGEITEM") = "05" Then
                    sTYPECODE = "เวชภัณฑ์"
                ElseIf dr("CHARGEITEM") = "08" Then
                    sTYPECODE = "อุปกรณ์"
                ElseIf dr("CHARGEITEM") = "03" Then
                    sTYPECODE = "ยาในบัญชี"
                ElseIf dr("CHARGEITEM") = "17" Then
                    sTYPECODE = "ยานอกบัญชี"
                ElseIf dr("CHARGEITEM") = "10" Then
                    sTYPECODE = "อุกรณ์"
                End If

                If Not IsDBNull(dr("CHARGEITEM")) Then
                    lvw = ListView3.Items.Add(sTYPECODE)
                Else
                    lvw = ListView3.Items.Add("-")
                End If
                If Not IsDBNull(dr("DNAME")) Then
                    lvw.SubItems.Add(dr("DNAME"))
                Else
                    lvw.SubItems.Add("-")
                End If
                If Not IsDBNull(dr("AMOUNT_DEFAULT")) Then
                    lvw.SubItems.Add(dr("AMOUNT_DEFAULT"))
                Else
                    lvw.SubItems.Add("0")
                End If


                If dDrugStore = "1" Then
                    If Not IsDBNull(dr("DRUG_PRICE")) Then
                        lvw.SubItems.Add(dr("DRUG_PRICE"))
                    Else
                        lvw.SubItems.Add("0.00")
                    End If


                    If Not IsDBNull(dr("DRUG_COST")) Then
                        lvw.SubItems.Add(dr("DRUG_COST"))
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvw.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvw.SubItems.Add("")
                    End If


                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvw.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    Dim iAmt As Integer
                    If Not IsDBNull(dr("AMOUNT")) Then
                        iAmt = dr("AMOUNT")
                        lvw.SubItems.Add(iAmt.ToString("#,##0"))
                    Else
                        lvw.SubItems.Add("0")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        lvw.SubItems.Add(dr("UNIT"))
                        lvw.SubItems.Add(Lc_Business.SELECT_NAME_UNIT(dr("UNIT")))
                    Else
                        lvw.SubItems.Add("")
                        lvw.SubItems.Add("")
                    End If
                Else
                    If Not IsDBNull(dr("DRUGPRICE")) Then
                        If dr("DRUGPRICE") <> "" Then
                            lvw.SubItems.Add(dr("DRUGPRICE"))
                        Else
                            lvw.SubItems.Add(dr("0.00"))
                        End If
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DRUGCOST")) Then
                        If dr("DRUGCOST") <> "" Then
                            lvw.SubItems.Add(dr("DRUGCOST"))
                        Else
                            lvw.SubItems.Add(dr("0.00"))
                        End If
                    Else
                        lvw.SubItems.Add("0.00")
                    End If
                    If Not IsDBNull(dr("DIDSTD")) Then
                        lvw.SubItems.Add(dr("DIDSTD"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("CHARGEITEM")) Then
                        lvw.SubItems.Add(dr("CHARGEITEM"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                    If Not IsDBNull(dr("UNIT")) Then
                        lvw.SubItems.Add(dr("UNIT"))
                    Else
                        lvw.SubItems.Add("")
                    End If
                End If

                If lvw.Index Mod 2 = 0 Then
                    lvw.BackColor = Color.Ivory
                End If
                If dr("STATUS") = "0" Then
                    lvw.BackColor = Color.LightPink
                End If
            Next

            ListView3.EndUpdate()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected item's DIDSTD (index 5) into both sDRUG_CODE and dDIDSTD and its name
    ''' (index 1) into dDNAME, then closes the form. These variables are not fields of the form, so
    ''' their values can still be read after Me.Close(). With several items selected, each pass
    ''' overwrites them and the last selected item wins; with none selected, they keep their
    ''' previous values and the form still closes.
    ''' </summary>
    Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvw As ListViewItem = ListView1.SelectedItems(i)
            sDRUG_CODE = lvw.SubItems(5).Text
            dDIDSTD = lvw.SubItems(5).Text
            dDNAME = lvw.SubItems(1).Text

        Next
        Me.Close()
    End Sub
    ''' <summary>
    ''' Same as ListView1_DoubleClick, for ListView2; the shared layout makes index 5 the code in
    ''' every tab.
    ''' </summary>
    Private Sub ListView2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView2.DoubleClick
        For i As Integer = 0 To ListView2.SelectedItems.Count - 1
            Dim lvw As ListViewItem = ListView2.SelectedItems(i)
            sDRUG_CODE = lvw.SubItems(5).Text
            dDIDSTD = lvw.SubItems(5).Text
            dDNAME = lvw.SubItems(1).Text

        Next
        Me.Close()
    End Sub
    ''' <summary>
    ''' Same as ListView1_DoubleClick, for ListView3.
    ''' </summary>
    Private Sub ListView3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView3.DoubleClick
        For i As Integer = 0 To ListView3.SelectedItems.Count - 1
            Dim lvw As ListViewItem = ListView3.SelectedItems(i)
            sDRUG_CODE = lvw.SubItems(5).Text
            dDIDSTD = lvw.SubItems(5).Text
            dDNAME = lvw.SubItems(1).Text

        Next
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each letter button sets tmpSQL to a LIKE prefix on DNAME and reloads the first tab. The
    ''' button numbers do not follow the alphabet, so only the letter inside each handler ties a
    ''' button to its filter.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' LIKE 'A%' keeps names that begin with A; whether a lower-case a also matches depends on
        ' the column's collation in the database.
        tmpSQL = " AND (DNAME LIKE 'A%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        tmpSQL = " AND (DNAME LIKE 'C%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        tmpSQL = " AND (DNAME LIKE 'B%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        tmpSQL = " AND (DNAME LIKE 'D%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        tmpSQL = " AND (DNAME LIKE 'E%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        tmpSQL = " AND (DNAME LIKE 'F%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        tmpSQL = " AND (DNAME LIKE 'G%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        tmpSQL = " AND (DNAME LIKE 'H%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        tmpSQL = " AND (DNAME LIKE 'I%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        tmpSQL = " AND (DNAME LIKE 'J%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        tmpSQL = " AND (DNAME LIKE 'K%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        tmpSQL = " AND (DNAME LIKE 'L%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        tmpSQL = " AND (DNAME LIKE 'M%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        tmpSQL = " AND (DNAME LIKE 'N%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        tmpSQL = " AND (DNAME LIKE 'O%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        tmpSQL = " AND (DNAME LIKE 'P%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        tmpSQL = " AND (DNAME LIKE 'Q%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        tmpSQL = " AND (DNAME LIKE 'R%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        tmpSQL = " AND (DNAME LIKE 'S%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        tmpSQL = " AND (DNAME LIKE 'T%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        tmpSQL = " AND (DNAME LIKE 'U%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        tmpSQL = " AND (DNAME LIKE 'V%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        tmpSQL = " AND (DNAME LIKE 'W%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        tmpSQL = " AND (DNAME LIKE 'X%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        tmpSQL = " AND (DNAME LIKE 'Y%') "
        Call SearchDrug2()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        tmpSQL = " AND (DNAME LIKE 'Z%') "
        Call SearchDrug2()
    End Sub

    ''' <summary>
    ''' Catch-all filter for names the letter buttons miss: it keeps names whose first character
    ''' does not match the class [A-z]. REGEXP is a MySQL-style operator, so this filter needs a
    ''' database that supports it.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        tmpSQL = " AND (DNAME NOT REGEXP '^[A-z]') "
        Call SearchDrug2()
    End Sub

    ''' <summary>Picks the item selected in the open tab's list, as a double-click on it does.</summary>
    Private Sub cmdRxHx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRxHx.Click
        ' Any index other than 0 or 1 goes to ListView3, which covers tab 2. The double-click
        ' handlers ignore their sender and e arguments, so passing the list and this click's e is
        ' enough, and the form closes even when nothing is selected.
        Select Case TabControl1.SelectedIndex
            Case 0 : ListView1_DoubleClick(ListView1, e)
            Case 1 : ListView2_DoubleClick(ListView2, e)
            Case Else : ListView3_DoubleClick(ListView3, e)
        End Select
    End Sub

End Class
