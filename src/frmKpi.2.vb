' Builds a KPI tree from the l_kpi table and, when a report node is selected, shows its chart page
' in the embedded browser. FillTree2 adds one node and recurses over grouped sub-items, naming
' each node by joining the keys. ReportType later matches that name against
' CONCAT(KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2) to choose the report routine and graph type.
' TreeView1_AfterSelect must run ReportType before it writes the HTML page that loads
' FusionCharts, because the page depends on the shared form fields ID, tmpType, tmpGraphtype and
' the captions. Those fields are cleared again once the page is built.
Imports System.IO
Imports System.Text

Partial Public Class frmKpi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds one tree node, then works depth-first, adding a child node for each active grouped
    ''' sub-item row. A root node is named Key alone and a child is named Key+Key2, so names grow by
    ''' joining keys: Key "01" with Key2 "02" gives "0102". Recursion stops at any level whose query
    ''' returns no rows.
    ''' </summary>
    Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, ByVal text As String, ByVal N As TreeNode)
        Dim Childs As TreeNode
        Dim DS As DataSet
        Dim CurrentKey As String
        Dim CurrentKey2 As String
        Dim CurrentKey3 As String
        Dim i As Integer

        ' A Nothing parent means a top-level node. Image index 0 is shown normally and 1 when the
        ' node is selected.
        If (N Is Nothing) Then
            Childs = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            Childs = N.Nodes.Add(Key + Key2, text, 0, 1)
        End If
        CurrentKey = ""
        CurrentKey2 = ""
        CurrentKey3 = ""

        ' Backslashes and single quotes are doubled so each key stays inside its quoted literal.
        ' GROUP BY gives one row per KPI_SUB_ITEM2, with its row count as m_COUNT, and ORDER BY
        ' adds the children in key order.
        DS = ClsBusiness.Lc_Business.SELECT_TABLE("KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2,KPI_SUB_ITEm_DESC2,COUNT(*) AS m_COUNT", " l_kpi", " WHERE KPI_ITEM = '" & Key.Replace("\", "\\").Replace("'", "''") & "' AND KPI_SUB_ITEM  = '" & Key2.Replace("\", "\\").Replace("'", "''") & "' AND STATUS = '1' GROUP BY KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2 ORDER BY KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2")

        If DS.Tables(0).Rows.Count > 0 Then
            For i = 0 To DS.Tables(0).Rows.Count - 1 Step 1
                CurrentKey = DS.Tables(0).Rows(i)("KPI_SUB_ITEM2").ToString
                CurrentKey2 = DS.Tables(0).Rows(i)("KPI_SUB_ITEm_DESC2").ToString
                CurrentKey3 = " [" & CInt(DS.Tables(0).Rows(i)("M_COUNT")).ToString("#,##0") & "]"
                ' The child call passes Key & Key2 as its parent key and this row's sub-item as
                ' Key2. The child's node name and its own lookup are therefore both built from the
                ' joined path.
                Call FillTree2(Key & Key2, CurrentKey, CurrentKey2, Childs)
            Next
        End If

        ' This runs at every level of the recursion, not only once at the top.
        TreeView1.Refresh()
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        ' Node names are the joined keys from FillTree2. Only six-character names lead to a
        ' report, so any other node just gets its flags reset below.
        ID = TreeView1.SelectedNode.Name
        If ID.Length = 6 Then
            Cursor.Current = Cursors.WaitCursor
            ' ReportType must run first, because it sets tmpGraphtype and, for some reports,
            ' tmpType, which decide the layout written below.
            Call ReportType()

            ' Both old files are removed because the later File.Copy does not overwrite, so a
            ' leftover KPI.html would make it throw.
            If IO.File.Exists(Application.StartupPath & "\GIS\KPI.txt") Then
                IO.File.Delete(Application.StartupPath & "\GIS\KPI.txt")
            End If

            If IO.File.Exists(Application.StartupPath & "\GIS\KPI.html") Then
                IO.File.Delete(Application.StartupPath & "\GIS\KPI.html")
            End If

            ' False makes the writer overwrite the file instead of appending to it.
            Using sw As StreamWriter = New StreamWriter(Application.StartupPath & "\GIS\KPI.txt", False)
                sw.WriteLine("<html>")
                sw.WriteLine("<head>")
                sw.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
                sw.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
                sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
                sw.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")
                ' Backslashes in the startup path become forward slashes so the path works as a
                ' script and chart URL inside the page.
                sw.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/FusionCharts.js'></script>")
                sw.WriteLine(" </head> ")
                sw.WriteLine(" <body> ")
                sw.WriteLine("<table width='100%' border='0'><tr> ")
                ' The header row shows the name returned for vHcode above the report name.
                sw.WriteLine("<td align='center'>" & ClsBusiness.Lc_Business.SELECT_NAME_HCODE(vHcode) & "<br>" & tmpReportName & "</td></tr>")
                sw.WriteLine("</table>")
                ' When tmpType is False the page has one full-width chart. When it is True the
                ' page has two side-by-side charts, each under a caption.
                If Not tmpType Then
                    sw.WriteLine("<table width='100%' height='100%' border='0'> ")
                    sw.WriteLine("<tr><td align='center'><div id='chartContainer' style='height:100%;'></div></td>")
                    sw.WriteLine("</tr></table>")
                    sw.WriteLine("<script type='text/javascript'> ")
                    ' tmpGraphtype names the chart file under GIS/Charts. The chart fetches
                    ' GIS/Data.xml when it renders, so that file has to exist by then.
                    sw.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")
                    sw.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")
                    sw.WriteLine("myChart.render('chartContainer');")
                    sw.WriteLine("</script>")
                Else
                    sw.WriteLine("<table width='100%' height='100%' border='0'> ")
                    sw.WriteLine("<tr><td width='50%' height='10%' align='center'>" & tmpCaption1 & "</td>")
                    sw.WriteLine("<td width='50%' height='10%' align='center'>" & tmpCaption2 & "</td>")
                    sw.WriteLine("</tr><tr>")
                    sw.WriteLine("<td width='50%' align='center' valign='top'><div id='chartContainer' style='height:100%;'></div></td>")
                    sw.WriteLine("<td width='50%' align='center' valign='top'><div id='chartContainer2' style='height:100%;'></div></td>")
                    sw.WriteLine("</tr></table>")
                    sw.WriteLine("<script type='text/javascript'> ")
                    sw.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")
                    sw.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")
                    sw.WriteLine("myChart.render('chartContainer');")
                    sw.WriteLine("</script>")
                    sw.WriteLine("<script type='text/javascript'> ")
                    ' The second chart has its own id and container and reads Data2.xml, but it
                    ' uses the same graph type as the first.
                    sw.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId2', '90%', '90%', '0', '1' );")
                    sw.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data2.xml');")
                    sw.WriteLine("myChart.render('chartContainer2');")
                    sw.WriteLine("</script>")
                End If

                sw.WriteLine("</body>")
                sw.WriteLine("</html>")
            End Using

            ' The page is written as .txt and then copied to .html, so both files stay in GIS.
            System.IO.File.Copy(Application.StartupPath & "\GIS\KPI.txt", Application.StartupPath & "\GIS\KPI.html")

            Try
                Dim stBuilder As New StringBuilder

                ' Navigate is given the local file path of the copied page.
                stBuilder.Append(Application.StartupPath & "\GIS\KPI.html")
                WebBrowser1.Navigate(stBuilder.ToString)

            Catch ex As Exception
                ' Any failure to navigate is shown in a message box, and the cursor is restored
                ' below in either case.
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try

            Cursor.Current = Cursors.Default
        End If

        ' These flags are cleared on every selection, including non-report nodes. The next report
        ' therefore starts from the single-chart layout unless its ReportType case sets tmpType
        ' again.
        tmpType = False
        tmpCaption1 = ""
        tmpCaption2 = ""
        tmpNeg = False
    End Sub

    ''' <summary>
    ''' Looks up the selected ID against the joined three-level key and dispatches on the SQL_TEXT
    ''' of the first matching row. An SQL_TEXT value that matches no case calls no routine, but the
    ''' graph type is still read.
    ''' </summary>
    Private Sub ReportType()
        ' Escaping works as in FillTree2. CONCAT rebuilds the same joined key that FillTree2 uses
        ' as the node name.
        Dim DS As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("SQL_TEXT,GRAPH_TYPE", "l_kpi", "WHERE CONCAT(KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2) = '" & ID.Replace("\", "\\").Replace("'", "''") & "'")
        If DS.Tables(0).Rows.Count > 0 Then

            Try
                ' The field value is compared in turn against each case string.
                Select Case DS.Tables(0).Rows(0)("SQL_TEXT")


                    Case "my_01"
                        Call my_01()

                    Case "my_02"
                        Call my_02()

                    Case "poptype"
                        Call poptype()

                    Case "popAge"
                        Call popAge()

                    Case "popoccu"
                        Call popoccu()

                    Case "popMoo"
                        Call popMoo()

                    Case "popRelig"
                        Call popRelig()

                    Case "popEdu"
                        Call popEdu()

                    Case "popRight"
                        Call popRight()

                    Case "popRight1"
                        Call popRight1()

                    Case "popRight2"
                        Call popRight2()

                    Case "opvisit"
                        Call opvisit()

                    Case "opvisit_week"
                        Call opvisit_week()

                    Case "opvisit_month"
                        Call opvisit_month()

                    ' op10 and op20 share one routine and differ only in the argument passed.
                    Case "op10"
                        Call op10("10")

                    Case "op20"
                        Call op10("20")

                    Case "opvisit_504"
                        Call opvisit_504()

                    Case "opvisit_persontype01"
                        Call opvisit_persontype01()

                    Case "opvisit_persontype02"
                        Call opvisit_persontype02()

                    Case "opvisit_persontype03"
                        Call opvisit_persontype03()

                    Case "opvisit_persontype04"
                        Call opvisit_persontype04()

                    ' Surveillance cases pass a WHERE fragment over DIAGCODE plus a display label.
                    ' LIKE 'A09%' matches any code that starts with that prefix.
                    Case "op_a09"
                        Call op_surveil(" DIAGCODE LIKE 'A09%' ", "อุจจาระร่วง")

                    Case "op_a05"
                        Call op_surveil(" DIAGCODE LIKE 'A05%' ", "อาหารเป็นพิษ")

                    Case "op_b01"
                        Call op_surveil(" DIAGCODE LIKE 'B01%' ", "สุกใส")

                    Case "op_h109"
                        ' This case joins an exact code and a prefix match. The parentheses keep
                        ' the OR grouped inside whatever condition op_surveil builds around it.
                        Call op_surveil(" (DIAGCODE = 'H109' OR DIAGCODE LIKE 'B30%') ", "ตาแดง")

                    Case "op_a91"
                        Call op_surveil(" (DIAGCODE LIKE 'A91%' OR DIAGCODE = 'A90') ", "ไข้เลือดออก")

                    Case "op_r50"
                        Call op_surveil(" DIAGCODE LIKE 'R50%' ", "ไข้ไม่ทราบสาเหตุ")

                    Case "drug_price_year"
                        Call drug_price_year()

                    Case "drug_price_month"
                        Call drug_price_month()

                    Case "drug_price_day"
                        Call drug_price_day()

                    Case "drug_10_amount"
                        Call drug_10_amount()

                    Case "drug_10_cost"
                        Call drug_10_cost()

                    Case "drug_10_price"
                        Call drug_10_price()

                    Case "drug_10_amount_month"
                        Call drug_10_amount_month()

                    Case "drug_10_cost_month"
                        Call drug_10_cost_month()

                    Case "drug_10_price_month"
                        Call drug_10_price_month()

                    Case "kpi_postnatal"
                        Call kpi_postnatal()

                    Case "kpi_child_develop"
                        Call kpi_child_develop()

                    Case "kpi_child_milk"
                        Call kpi_child_milk()

                    Case "kpi_work_breast"
                        Call kpi_work_breast()

                    Case "kpi_work_ncd"
                        Call kpi_work_ncd()

                    Case "kpi_work_women"
                        Call kpi_work_women()

                    Case "kpi_mmr"
                        Call kpi_mmr()

                    Case "kpi_eldery_ncd"
                        Call kpi_eldery_ncd()

                    Case "kpi_kid_nutri"
                        ' These cases set tmpType before calling their routine so that AfterSelect
                        ' writes the two-chart layout.
                        tmpType = True
                        Call kpi_kid_nutri()

                    Case "kpi_boy_develop"
                        Call kpi_boy_develop()

                    Case "kpi_boy_nutri"
                        tmpType = True
                        Call kpi_boy_nutri()

                    Case "kpi_teen_nutri"
                        tmpType = True
                        Call kpi_teen_nutri()

                    Case "kpi_anc_first"
                        Call kpi_anc_first()

                    Case "kpi_anc_five"
                        Call kpi_anc_five()

                    Case "kpi_child_epi"
                        Call kpi_child_epi()

                    Case "kpi_boy_epi"
                        Call kpi_boy_epi()

                    Case "kpi_teen_epi"
                        Call kpi_teen_epi()

                    Case "kpi_teen_mmr"
                        Call kpi_teen_mmr()

                    Case "kpi_teen_dts"
                        Call kpi_teen_dts()

                    Case "kpi_work_cervix"
                        Call kpi_work_cervix()

                    Case "chronic_ht01"
                        Call chronic_ht01()

                    Case "chronic_ht02"
                        Call chronic_ht02()

                    Case "kpi_work_ht"
                        Call kpi_work_ht()

                    Case "kpi_work_dm"
                        Call kpi_work_dm()

                    ' This one entry runs two routines in sequence.
                    Case "chronic_ht03"
                        Call chronic_ht03()
                        Call kpi_work_dm()

                    Case "chronic_ht04"
                        Call chronic_ht04()

                    Case "kpi_boy_fat"
                        tmpType = True
                        Call kpi_boy_fat()

                    Case "kpi_boy_develop5"
                        tmpType = True
                        Call kpi_boy_develop5()

                    Case "kpi_teen_alcohol"
                        tmpType = True
                        Call kpi_teen_alcohol()

                    Case "thai_drug"
                        Call thai_drug()

                    Case "thai_drug_all"
                        Call thai_drug_all()

                    Case "thai_drug_price"
                        Call thai_drug_price()

                    Case "thai_drug_all_price"
                        Call thai_drug_all_price()

                    Case "surveil_01"
                        Call surveil_01()

                    Case "surveil_02"
                        Call surveil_02()

                    Case "surveil_03"
                        Call surveil_03()

                    Case "pp_epi1"
                        Call pp_epi1()

                    Case "pp_fp1"
                        Call pp_fp1()

                    Case "pp_anc1"
                        Call pp_anc1()

                End Select

            Catch ex As Exception
                ' If any routine throws, the method exits here before tmpGraphtype is set. The
                ' page is then built with the graph type left over from the previous selection.
                Exit Sub
            End Try

            ' The graph type is read from the same row, and AfterSelect uses it to choose the
            ' chart file.
            tmpGraphtype = DS.Tables(0).Rows(0)("GRAPH_TYPE")
        Else
            ' When no row matches, tmpGraphtype and tmpType keep their current values.
            Exit Sub
        End If
    End Sub


End Class
