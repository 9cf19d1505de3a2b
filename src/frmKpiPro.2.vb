' Builds a KPI tree from the l_kpi_pro table and, when a node is chosen, writes an HTML chart page
' and shows it in WebBrowser1. FillTree adds a node for one KPI_ITEM key with a child for each
' KPI_SUB_ITEM that has STATUS '1' rows. FillTree2 adds the deeper levels by recursion, naming
' each node by joining the keys above it. Selecting a node, or calling ActionProcess, acts only on
' six-character names: it calls ReportType, writes GIS\KPI.txt, copies it to GIS\KPI.html and
' navigates there. The page is built from form-level tmp fields, and the layout flags among them
' are cleared after every run.
Imports System.Text
Imports System.IO
Imports FenvaTro.ClsBusiness

Partial Public Class frmKpiPro
    Inherits System.Windows.Forms.Form

#Region "Variable"
#End Region

#Region "FillTree"
    ''' <summary>
    ''' Adds one node named Key, at the root when N is Nothing, then fills its children from the
    ''' grouped sub-items. The node name is what TreeView1_AfterSelect later reads back as ID.
    ''' </summary>
    Private Sub FillTree(ByVal Key As String, ByVal text As String, ByVal N As TreeNode)

        Dim ROW_NODE As TreeNode
        If N Is Nothing Then
            ROW_NODE = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            ROW_NODE = N.Nodes.Add(Key, text, 0, 1)
        End If
        Dim tCODE As String = ""
        Dim tNAME As String = ""
        Dim INF As String = ""
        ' One row per KPI_SUB_ITEM under this KPI_ITEM, with a row count. Backslashes in Key are
        ' doubled first, then single quotes, so a key such as O'K reaches the WHERE clause as
        ' 'O''K'.
        Dim dsData As DataSet = Lc_Business.SELECT_TABLE("KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEm_DESC, COUNT(*) AS m_COUNT", _
                                                         " l_kpi_pro", _
                                                         "WHERE KPI_ITEM = '" & Replace(Replace(Key, "\", "\\"), "'", "''") & "' AND STATUS = '1' " & _
                                                         " GROUP BY KPI_ITEM,KPI_SUB_ITEM ORDER BY KPI_ITEM,KPI_SUB_ITEM")
        ' With no active sub-items the node stays a childless leaf.
        If dsData.Tables(0).Rows.Count > 0 Then

            For iRow As Integer = 0 To dsData.Tables(0).Rows.Count - 1
                tCODE = dsData.Tables(0).Rows(iRow).Item("KPI_SUB_ITEM").ToString
                tNAME = dsData.Tables(0).Rows(iRow).Item("KPI_SUB_ITEm_DESC").ToString
                ' The count is shown in brackets with thousands separators, so 1234 becomes "
                ' [1,234]". Column lookup by name ignores case, which lets "M_COUNT" find the
                ' m_COUNT alias.
                INF = " [" & CInt(dsData.Tables(0).Rows(iRow).Item("M_COUNT")).ToString("#,##0") & "]"


                ' The child is named by FillTree2 from Key joined with the sub-item code, and its
                ' label carries the count.
                FillTree2(Key, tCODE, tNAME & INF, ROW_NODE)
            Next iRow
        End If
        TreeView1.Refresh()
    End Sub
    ''' <summary>
    ''' Adds a node named Key + Key2 under N, or a root node named Key when N is Nothing, then
    ''' recurses one level down for each KPI_SUB_ITEM2 found under that key pair.
    ''' </summary>
    Private Sub FillTree2(ByVal Key As String, ByVal Key2 As String, ByVal text As String, ByVal N As TreeNode)

        Dim ROW_NODE As TreeNode
        If N Is Nothing Then
            ROW_NODE = TreeView1.Nodes.Add(Key, text, 0, 1)
        Else
            ' Names concatenate down the tree. For example, keys "AB", "CD" and "EF" give "ABCD"
            ' at this level and "ABCDEF" one level lower, and only that six-character name opens a
            ' report.
            ROW_NODE = N.Nodes.Add(Key + Key2, text, 0, 1)
        End If
        Dim tCODE As String = ""
        Dim tNAME As String = ""
        Dim INF As String = ""
        ' Same escaping as in FillTree, now applied to both Key and Key2. Rows are grouped down to
        ' KPI_SUB_ITEM2, so each distinct code yields one child.
        Dim dsData As DataSet = Lc_Business.SELECT_TABLE("KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2,KPI_SUB_ITEm_DESC2,COUNT(*) AS m_COUNT", _
                                                         " l_kpi_pro", _
                                                         " WHERE KPI_ITEM = '" & Replace(Replace(Key, "\", "\\"), "'", "''") & "' AND KPI_SUB_ITEM  = '" & Replace(Replace(Key2, "\", "\\"), "'", "''") & "' AND STATUS = '1'" & _
                                                         " GROUP BY KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2 ORDER BY KPI_ITEM,KPI_SUB_ITEM,KPI_SUB_ITEM2")
        ' An empty result ends the recursion on this branch.
        If dsData.Tables(0).Rows.Count > 0 Then

            For iRow As Integer = 0 To dsData.Tables(0).Rows.Count - 1
                tCODE = dsData.Tables(0).Rows(iRow).Item("KPI_SUB_ITEM2").ToString
                tNAME = dsData.Tables(0).Rows(iRow).Item("KPI_SUB_ITEm_DESC2").ToString
                INF = " [" & CInt(dsData.Tables(0).Rows(iRow).Item("M_COUNT")).ToString("#,##0") & "]"

                ' The joined key becomes the next call's KPI_ITEM filter and tCODE the next
                ' sub-item, so deeper levels appear only if rows match those concatenated values.
                ' Here the label is tNAME alone.
                FillTree2(Key + Key2, tCODE, tNAME, ROW_NODE)
            Next iRow
        End If
        TreeView1.Refresh()
    End Sub
#End Region

#Region "TreeView1_AfterSelect"
    ''' <summary>
    ''' The handler runs when a tree node is selected. It acts only when the node name is exactly
    ''' six characters, but clears the layout flags at the end in every case.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        tmpHospName = ""
        ID = TreeView1.SelectedNode.Name
        If ID.Length = 6 Then
            Cursor.Current = Cursors.WaitCursor
            ' ReportType runs before any page text is written, so every tmp field it assigns is
            ' already set when the page reads it.
            ReportType()

            ' Both files are removed first because File.Copy without the overwrite flag throws if
            ' KPI.html already exists.
            If File.Exists(Application.StartupPath & "\GIS\KPI.txt") Then
                File.Delete(Application.StartupPath & "\GIS\KPI.txt")
            End If
            If File.Exists(Application.StartupPath & "\GIS\KPI.html") Then
                File.Delete(Application.StartupPath & "\GIS\KPI.html")
            End If
            Using outfile As New StreamWriter(Application.StartupPath & "\GIS\KPI.txt", False)

                outfile.WriteLine("<html>")
                outfile.WriteLine("<head>")
                outfile.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
                outfile.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
                outfile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
                outfile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")


                ' Backslashes in the startup path become forward slashes so the folder can be used
                ' as a script source path in the page.
                outfile.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/FusionCharts.js'></script>")
                outfile.WriteLine(" </head> ")
                outfile.WriteLine(" <body> ")
                'Header
                outfile.WriteLine("<table width='100%' border='0'><tr> ")
                outfile.WriteLine("<td align='center'>" & tmpHospName2 & "<br>" & tmpReportName & "</td></tr>")
                outfile.WriteLine("</table>")
                ' A non-empty tmpShowType skips the chart markup, leaving only the header and the
                ' tmpHospName text.
                If tmpShowType = "" Then
                    If tmpType = False Then
                        ' With tmpShowType2 = "1", the single chart's table takes half the page
                        ' height instead of all of it.
                        If tmpShowType2 = "1" Then
                            outfile.WriteLine("<table width='100%' height='50%' border='0'> ")
                        Else
                            outfile.WriteLine("<table width='100%' height='100%' border='0'> ")
                        End If

                        outfile.WriteLine("<tr><td align='center'><div id='chartContainer' style='height:100%;'></div></td>")
                        outfile.WriteLine("</tr></table>") 'Graph

                        outfile.WriteLine("<script type='text/javascript'> ")
                        ' The chart file name comes from tmpGraphtype under GIS\Charts, and the
                        ' data is loaded from GIS\Data.xml.
                        outfile.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")
                        outfile.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")
                        outfile.WriteLine("myChart.render('chartContainer');")
                        outfile.WriteLine("</script>")
                    Else
                        ' With tmpType True, two captioned charts of the same tmpGraphtype are
                        ' placed side by side, one reading Data.xml and the other Data2.xml.
                        outfile.WriteLine("<table width='100%' height='100%' border='0'> ")
                        outfile.WriteLine("<tr><td width='50%' height='10%' align='center'>" & tmpCaption1 & "</td>")
                        outfile.WriteLine("<td width='50%' height='10%' align='center'>" & tmpCaption2 & "</td>")
                        outfile.WriteLine("</tr><tr>")
                        outfile.WriteLine("<td width='50%' align='center' valign='top'><div id='chartContainer' style='height:100%;'></div></td>")
                        outfile.WriteLine("<td width='50%' align='center' valign='top'><div id='chartContainer2' style='height:100%;'></div></td>")

                        outfile.WriteLine("</tr></table>") 'Graph

                        outfile.WriteLine("<script type='text/javascript'> ")
                        outfile.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")
                        outfile.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")
                        outfile.WriteLine("myChart.render('chartContainer');")
                        outfile.WriteLine("</script>")

                        outfile.WriteLine("<script type='text/javascript'> ")
                        ' The second chart needs its own id and container. Reusing the myChart
                        ' variable is harmless because the first chart has already been rendered.
                        outfile.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId2', '90%', '90%', '0', '1' );")
                        outfile.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data2.xml');")
                        outfile.WriteLine("myChart.render('chartContainer2');")
                        outfile.WriteLine("</script>")
                    End If
                End If
                ' tmpHospName is written unescaped, as markup. It is cleared at the top of the
                ' handler, so it holds only what was assigned to it after that point.
                outfile.WriteLine(tmpHospName)
                outfile.WriteLine("</table>")
                outfile.WriteLine("</body>")
                outfile.WriteLine("</html>")
            End Using
            ' The page is written under a .txt name and then copied to the .html name that the
            ' browser opens.
            File.Copy(Application.StartupPath & "\GIS\KPI.txt", Application.StartupPath & "\GIS\KPI.html")

            Try
                Dim Location1 As StringBuilder = New StringBuilder
                Location1.Append(Application.StartupPath & "\GIS\KPI.html")
                WebBrowser1.Navigate(Location1.ToString)

            Catch ex As Exception
                ' Only exceptions thrown by Navigate are caught here. Errors in the file steps
                ' above escape the handler before the cursor and the flags are reset.
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try
            Cursor.Current = Cursors.Default
        End If
        ' These fields are reset so the next selection starts from the single-chart, full-height
        ' layout unless ReportType changes them again.
        tmpType = False
        tmpCaption1 = ""
        tmpCaption2 = ""
        tmpNeg = False
        tmpShowType = ""
        tmpShowType2 = ""
    End Sub
#End Region

#Region "ActionProcess"
    ''' <summary>
    ''' Builds and shows the same page as TreeView1_AfterSelect for whichever node is currently
    ''' selected. This lets the report be redrawn without a selection event, but
    ''' TreeView1.SelectedNode must not be Nothing.
    ''' </summary>
    Private Sub ActionProcess()
        tmpHospName = ""
        ID = TreeView1.SelectedNode.Name
        ' Same six-character rule as the selection handler, so only names built from three joined
        ' key levels produce a page.
        If ID.Length = 6 Then
            Cursor.Current = Cursors.WaitCursor
            ' ReportType is called before any of the tmp fields below are read.
            ReportType()

            If File.Exists(Application.StartupPath & "\GIS\KPI.txt") Then
                File.Delete(Application.StartupPath & "\GIS\KPI.txt")
            End If
            ' The old KPI.html must be gone before the File.Copy further down, because that copy
            ' does not overwrite.
            If File.Exists(Application.StartupPath & "\GIS\KPI.html") Then
                File.Delete(Application.StartupPath & "\GIS\KPI.html")
            End If
            Using outfile As New StreamWriter(Application.StartupPath & "\GIS\KPI.txt", False)

                outfile.WriteLine("<html>")
                outfile.WriteLine("<head>")
                outfile.WriteLine("<meta name='viewport' content='initial-scale=1.0, user-scalable=no' />")
                outfile.WriteLine("<meta http-equiv='content-type' content='text/html; charset=UTF-8'/>")
                outfile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=edge'>")
                outfile.WriteLine("<meta http-equiv='X-UA-Compatible' content='IE=11'>")


                outfile.WriteLine("<script type='text/javascript' src='" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/FusionCharts.js'></script>")
                outfile.WriteLine(" </head> ")
                outfile.WriteLine(" <body> ")
                'Header
                outfile.WriteLine("<table width='100%' border='0'><tr> ")
                outfile.WriteLine("<td align='center'>" & tmpHospName2 & "<br>" & tmpReportName & "</td></tr>")
                outfile.WriteLine("</table>")
                ' The layout choice mirrors the selection handler: no chart when tmpShowType is
                ' set, one chart when tmpType is False, two charts otherwise.
                If tmpShowType = "" Then
                    If tmpType = False Then
                        If tmpShowType2 = "1" Then
                            outfile.WriteLine("<table width='100%' height='50%' border='0'> ")
                        Else
                            outfile.WriteLine("<table width='100%' height='100%' border='0'> ")
                        End If

                        outfile.WriteLine("<tr><td align='center'><div id='chartContainer' style='height:100%;'></div></td>")
                        outfile.WriteLine("</tr></table>") 'Graph

                        outfile.WriteLine("<script type='text/javascript'> ")
                        outfile.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")
                        outfile.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")
                        outfile.WriteLine("myChart.render('chartContainer');")
                        outfile.WriteLine("</script>")
                    Else
                        outfile.WriteLine("<table width='100%' height='100%' border='0'> ")
                        outfile.WriteLine("<tr><td width='50%' height='10%' align='center'>" & tmpCaption1 & "</td>")
                        outfile.WriteLine("<td width='50%' height='10%' align='center'>" & tmpCaption2 & "</td>")
                        outfile.WriteLine("</tr><tr>")
                        outfile.WriteLine("<td width='50%' align='center' valign='top'><div id='chartContainer' style='height:100%;'></div></td>")
                        outfile.WriteLine("<td width='50%' align='center' valign='top'><div id='chartContainer2' style='height:100%;'></div></td>")

                        outfile.WriteLine("</tr></table>") 'Graph

                        outfile.WriteLine("<script type='text/javascript'> ")
                        outfile.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId', '90%', '90%', '0', '1' );")
                        outfile.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data.xml');")
                        outfile.WriteLine("myChart.render('chartContainer');")
                        outfile.WriteLine("</script>")

                        outfile.WriteLine("<script type='text/javascript'> ")
                        ' The second chart uses id myChartId2, container chartContainer2 and data
                        ' from Data2.xml, so it cannot collide with the first.
                        outfile.WriteLine("var myChart = new FusionCharts('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Charts/" & tmpGraphtype & "','myChartId2', '90%', '90%', '0', '1' );")
                        outfile.WriteLine("myChart.setXMLUrl('" & Application.StartupPath.ToString.Replace("\", "/") & "/GIS/Data2.xml');")
                        outfile.WriteLine("myChart.render('chartContainer2');")
                        outfile.WriteLine("</script>")
                    End If
                End If
                outfile.WriteLine(tmpHospName)
                outfile.WriteLine("</table>")
                outfile.WriteLine("</body>")
                outfile.WriteLine("</html>")
            End Using
            ' KPI.html is produced by copying the freshly closed KPI.txt, so the Using block must
            ' end before this line.
            File.Copy(Application.StartupPath & "\GIS\KPI.txt", Application.StartupPath & "\GIS\KPI.html")

            Try
                Dim Location1 As StringBuilder = New StringBuilder
                Location1.Append(Application.StartupPath & "\GIS\KPI.html")
                WebBrowser1.Navigate(Location1.ToString)

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Problem encountered please check internet connection!")
            End Try
            Cursor.Current = Cursors.Default
        End If
        ' Flags are cleared whether or not a page was produced.
        tmpType = False
        tmpCaption1 = ""
        tmpCaption2 = ""
        tmpNeg = False
        tmpShowType = ""
        tmpShowType2 = ""

    End Sub
#End Region

End Class
