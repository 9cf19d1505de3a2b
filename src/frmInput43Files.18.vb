' Checks the rows imported for the upload in tmpROWID, held in tables with an m_ prefix, and turns
' the results into report data. Each check flags a failing row by setting STATUS_AF to '0' and
' appending a comma-led error code to CODE_ID. Checks only touch rows whose STATUS_AF is '3' or
' '0', and rows at '8' are left out of duplicate grouping. After the checks, updateCODE_ID strips
' the leading comma and UpdateStatus2 moves rows still at '3' to '1', so both must run after every
' check. The print handlers fill the form-level dsRpt with a string table and bind its first table
' to a report viewer under the name DataSet20F.
Partial Public Class frmInput43Files
    Inherits System.Windows.Forms.Form

#Region "Report Distinct Warning"
    ''' <summary>
    ''' Flags rows of m_strTable that have no partner in m_strTable2 under the join condition
    ''' strFIELD. The LEFT JOIN leaves B.ROWID null exactly when no partner exists. tmpP_EXT is
    ''' appended verbatim after strWhere. When tmpHaveDATA is '1', A.strFIELD2 must also be
    ''' non-empty. When tmpHaveFIELD is '1', the column named in tmpHaveFIELD2 must be non-empty if
    ''' tmpHaveFIELD2_1 is '1', and otherwise must hold one of the values listed in tmpHaveFIELD2_2.
    ''' </summary>
    Private Sub CheckRelate(ByVal strTable As String, ByVal strTable2 As String, ByVal strFIELD As String, ByVal strFIELD2 As String, ByVal strWhere As String, ByVal strError As String)

        strTable = "m_" & strTable
        strTable2 = "m_" & strTable2
        ' The leading comma lets codes pile up as a list. The SET clause first removes this code
        ' and then appends it, so a rerun does not repeat it. With code E01, a CODE_ID of
        ' ',E01,E02' becomes ',E02' and then ',E02,E01'.
        strError = "," & strError

        ' Callers pass a bare condition, and AND is added here. An empty strWhere adds nothing.
        If strWhere <> "" Then
            strWhere = " AND " & strWhere
        End If

        If tmpHaveDATA <> "1" Then
            If tmpHaveFIELD <> "1" Then
                ' No column filter applies here: every unmatched row of the current file that is
                ' at '3' or '0' is flagged.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')" _
                                                                  , " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & " AND A.FILE_ID = '" & tmpROWID & "'")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')" _
                                                                  , " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') <> '' AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & " AND A.FILE_ID = '" & tmpROWID & "'")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')" _
                                                                  , " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(" & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & " AND A.FILE_ID = '" & tmpROWID & "'")

            End If
        Else
            ' The same three cases as above, each also requiring A.strFIELD2 to be non-empty, so a
            ' row with a blank key column is never reported as unmatched.
            If tmpHaveFIELD <> "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')" _
                                                                  , " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(A." & strFIELD2 & ",'') <> ''  AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & " AND A.FILE_ID = '" & tmpROWID & "'")
            ElseIf tmpHaveFIELD2_1 = "1" Then
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')" _
                                                                  , " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(A." & strFIELD2 & ",'') <> '' AND IFNULL(A." & tmpHaveFIELD2 & ",'') <> '' AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & " AND A.FILE_ID = '" & tmpROWID & "'")
            Else
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable & " A  LEFT JOIN " & strTable2 & " B ON(" & strFIELD & ")", "A.STATUS_AF = '0', A.CODE_ID = CONCAT(REPLACE(IFNULL(A.CODE_ID,''),'" & strError & "',''),'" & strError & "')" _
                                                                  , " (A.STATUS_AF = '3' OR A.STATUS_AF = '0') AND IFNULL(A." & strFIELD2 & ",'') <> '' AND IFNULL(A." & tmpHaveFIELD2 & ",'') IN (" & tmpHaveFIELD2_2 & ") AND B.ROWID IS NULL " & strWhere & " " & tmpP_EXT & " AND A.FILE_ID = '" & tmpROWID & "'")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Passes a complete statement built by the caller straight to UpdateSQL. No table prefix,
    ''' status filter or file filter is added here.
    ''' </summary>
    Private Sub CheckSQL(ByVal strSQL As String)
        ClsBusinessEntity.Lc_BusinessEntity.UpdateSQL(strSQL)
    End Sub

    ''' <summary>
    ''' Flags duplicates by the key columns listed in tmpP_EXT. It finds groups with more than one
    ''' row among rows not at '8' and keeps the row with the smallest ROWID in each group. Every
    ''' other row of the current file with the same concatenated key gets strError.
    ''' </summary>
    Private Sub CheckDuplication(ByVal strTable As String, ByVal strError As String)

        Dim i As Integer
        Dim strROWID As String
        Dim strFIELDS As String
        Dim dss As DataSet
        Dim ds As DataSet

        strTable = "m_" & strTable
        strError = "," & strError

        ' For m_epi, only vaccine types marked DUP = '1' in l_vaccinetype are grouped here, and
        ' CheckDuplicationEpi runs its own pass before the loop below.
        If strTable = "m_epi" Then
            ' ROWID+0 makes MIN compare numbers instead of text, so rows 9 and 10 give 9 rather
            ' than the text minimum 10.
            dss = ClsBusiness.Lc_Business.SELECT_TABLE(tmpP_EXT & ",MIN(ROWID+0) ROWID, COUNT(*)", strTable, " WHERE STATUS_AF <> '8' AND VACCINETYPE IN(SELECT VACCINE_CODE FROM l_vaccinetype WHERE DUP = '1') GROUP BY " & tmpP_EXT & " HAVING COUNT(*) > 1 ")
            CheckDuplicationEpi()
        Else

            dss = ClsBusiness.Lc_Business.SELECT_TABLE(tmpP_EXT & ",MIN(ROWID+0) ROWID, COUNT(*)", strTable, " WHERE STATUS_AF <> '8' GROUP BY " & tmpP_EXT & " HAVING COUNT(*) > 1 ")
        End If

        ' An empty result means no duplicates, and nothing is updated.
        If dss.Tables(0).Rows.Count > 0 Then
            For i = 0 To dss.Tables(0).Rows.Count - 1
                strROWID = dss.Tables(0).Rows(i).Item("ROWID").ToString
                ' Reads the kept row's key as one concatenated string, so the update can match the
                ' rest of its group with a single CONCAT comparison. The value is escaped because
                ' it comes from imported data.
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(" & tmpP_EXT & ") AS C_FIELDS ", strTable, " WHERE ROWID = '" & strROWID & "'  ")
                strFIELDS = ds.Tables(0).Rows(0).Item("C_FIELDS").ToString

                ' ROWID <> kept row leaves the lowest row unflagged: rows 4, 7 and 12 sharing a
                ' key flag only 7 and 12. Unlike the grouping query, this update is limited to
                ' FILE_ID = tmpROWID.
                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND CONCAT(" & tmpP_EXT & ") = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(strFIELDS) & "' AND ROWID <> " & strROWID & " AND FILE_ID = '" & tmpROWID & "'")
            Next
        End If

    End Sub

    ''' <summary>
    ''' Flags m_epi rows that repeat the same PID, VACCINETYPE and DATE_SERV with the fixed code
    ''' EP99999, keeping the lowest ROWID of each group. Neither query here filters by FILE_ID, so
    ''' rows of every file in m_epi are compared and updated.
    ''' </summary>
    Private Sub CheckDuplicationEpi()

        Dim i As Integer
        Dim strROWID As String
        Dim strFIELDS As String
        Dim dss As DataSet
        Dim ds As DataSet
        ' The code carries its own leading comma because this method bypasses the prefixing done
        ' in CheckDuplication.
        Dim strError As String = ",EP99999"

        dss = ClsBusiness.Lc_Business.SELECT_TABLE("PID,VACCINETYPE,DATE_SERV,MIN(ROWID+0) ROWID, COUNT(*)", "m_epi", " WHERE STATUS_AF <> '8' GROUP BY PID,VACCINETYPE,DATE_SERV HAVING COUNT(*) > 1 ")

        If dss.Tables(0).Rows.Count > 0 Then

            For i = 0 To dss.Tables(0).Rows.Count - 1
                strROWID = dss.Tables(0).Rows(i).Item("ROWID").ToString
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("CONCAT(PID,VACCINETYPE,DATE_SERV) AS C_FIELDS ", "m_epi", " WHERE ROWID = '" & strROWID & "' ")
                strFIELDS = ds.Tables(0).Rows(0).Item("C_FIELDS").ToString

                ClsBusinessEntity.Lc_BusinessEntity.Updatem_table("m_epi A", "STATUS_AF = '0', CODE_ID = CONCAT(REPLACE(IFNULL(CODE_ID,''),'" & strError & "',''),'" & strError & "')", " (STATUS_AF = '3' OR STATUS_AF = '0') AND CONCAT(PID,VACCINETYPE,DATE_SERV) = '" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(strFIELDS) & "' AND ROWID <> " & strROWID & "")
            Next
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Drops the first character of CODE_ID on flagged rows of the file, turning ',E01,E02' into
    ''' 'E01,E02'. Each call removes one more character, so it must run once per table, after all
    ''' checks. The table name is used as given, without the m_ prefix the checks add.
    ''' </summary>
    Private Sub updateCODE_ID(ByVal strTable As String)
        ClsBusinessEntity.Lc_BusinessEntity.Updatem_table(strTable, " CODE_ID = SUBSTRING(CODE_ID,2)", " STATUS_AF = '0' AND FILE_ID = '" & tmpROWID & "' ")
    End Sub

    ''' <summary>
    ''' Rows still at '3' were not flagged by any check, so they become '1' with an empty CODE_ID.
    ''' UpdateALL receives the WHERE clause inside its second argument.
    ''' </summary>
    Private Sub UpdateStatus2(ByVal strTable As String)
        ClsBusinessEntity.Lc_BusinessEntity.UpdateALL(strTable, "STATUS_AF = '1', CODE_ID = '' WHERE STATUS_AF = '3' AND FILE_ID = '" & tmpROWID & "' ")
    End Sub

    ''' <summary>
    ''' Builds the analysis report table, one row for each r_data_analysis row of the upload,
    ''' ordered by checked file and then error code. The join to l_configcheck supplies the error
    ''' description and remark. All twelve columns are strings, and counts are formatted with
    ''' thousands separators before they are stored.
    ''' </summary>
    Private Sub PrintAalysis()

        Dim i As Integer
        Dim ds As DataSet
        Dim strHOSPNAMEtemp() As String
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " r_data_analysis A JOIN l_configcheck B ON(A.ERROR_CODE = B.ERROR_CODE)", " WHERE UPLOAD_ID = '" & tmpROWID & "' ORDER BY FILENAME_CHECK,A.ERROR_CODE")


        ' With no analysis rows, the method returns without touching dsRpt, which keeps whatever
        ' table it already held.
        If ds.Tables(0).Rows.Count > 0 Then

            Dim dt As DataTable
            Dim dr As DataRow
            Dim drTemp As DataRow
            strHOSPNAMEtemp = Nothing
            dt = New DataTable
            dt.Clear()
            Dim Column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim Column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim Column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim Column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim Column12 As New DataColumn("FIELD12", Type.GetType("System.String"))

            dt.Columns.Add(Column1)
            dt.Columns.Add(Column2)
            dt.Columns.Add(Column3)
            dt.Columns.Add(Column4)
            dt.Columns.Add(Column5)
            dt.Columns.Add(Column6)
            dt.Columns.Add(Column7)
            dt.Columns.Add(Column8)
            dt.Columns.Add(Column9)
            dt.Columns.Add(Column10)
            dt.Columns.Add(Column11)
            dt.Columns.Add(Column12)

            Dim strDate As String = ""
            Dim strHOSPNAME As String = ""
            Try

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows.Item(i)
                    ' dsRpt is cleared on each pass but only receives dt after the loop, so it
                    ' ends holding exactly this one table, which cmdPrint_Click reads as
                    ' Tables(0).
                    dsRpt.Tables.Clear()
                    drTemp = dt.NewRow()

                    drTemp("FIELD1") = "หน่วยบริการ : " & dr.Item("HCODE") & " :" & ClsBusiness.Lc_Business.SELECT_NAME_HOSPITAL(CStr(dr.Item("HCODE")))
                    drTemp("FIELD2") = "ไฟล์ที่ตรวจสอบ : " & dr.Item("FILENAME_SEND")
                    drTemp("FIELD3") = "วันที่ตรวจสอบ " & dr.Item("DATE_CHECK")
                    ' The pass rate uses floating-point division: SUm_COUNT 200 and SUm_ERROR 15
                    ' give 185 passed and 185*100/200 = 92.50. A SUm_COUNT of zero yields NaN text
                    ' rather than an exception.
                    drTemp("FIELD4") = "จำนวนข้อมูลที่นำเข้าทั้งหมด " & CInt(dr.Item("SUm_COUNT")).ToString("#,##0") & " รายการ จำนวนข้อมูลที่ผ่านการตรวจสอบ " & (CInt(dr.Item("SUm_COUNT")) - CInt(dr.Item("SUm_ERROR"))).ToString("#,##0") & " รายการ คิดเป็นร้อยละ " & (((CInt(dr.Item("SUm_COUNT")) - CInt(dr.Item("SUm_ERROR"))) * 100) / CInt(dr.Item("SUm_COUNT"))).ToString("0.00")
                    drTemp("FIELD5") = dr.Item("SUm_ERROR")
                    drTemp("FIELD6") = "แฟ้ม : " & dr.Item("FILENAME_CHECK") & " ข้อมูลที่ตรวจทั้งหมด " & CInt(dr.Item("COUNT_SEND")).ToString("#,##0") & " รายการ จำนวนข้อมูลที่ไม่ผ่านการตรวจสอบ " & CInt(dr.Item("COUNT_PASS")).ToString("#,##0") & " รายการ"
                    drTemp("FIELD7") = ""
                    drTemp("FIELD8") = dr.Item("COUNT_PASS")
                    drTemp("FIELD9") = dr.Item("ERROR_CODE") & " จำนวน " & CInt(dr.Item("COUNT")).ToString("#,##0") & " รายการ"
                    drTemp("FIELD10") = dr.Item("COUNT")
                    drTemp("FIELD11") = "ความหมาย : " & dr.Item("ERROR_DESC")
                    drTemp("FIELD12") = "ข้อแนะนำ : " & dr.Item("ERROR_REMARK")

                    dt.Rows.Add(drTemp)
                Next

                dsRpt.Tables.Add(dt)
                ListView1.EndUpdate()
            Catch ex As Exception
                ' Any failure while filling, such as a NULL count that CInt cannot convert, is
                ' shown in a message box, and dsRpt may then be left with no table.
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Data_Anlysis runs first under a wait cursor, then PrintAalysis fills dsRpt, then the report
    ''' opens modally.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Cursor.Current = Cursors.WaitCursor
        Data_Anlysis()
        Cursor.Current = Cursors.Default

        PrintAalysis()

        Dim frmAnalysis As New frmReportView
        Dim rp1 As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Report Definition 
        frmAnalysis.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDataCheckAnalysis.rdlc"
        frmAnalysis.ReportViewer1.LocalReport.DataSources.Clear()

        ' The name must match the dataset declared in the report definition.
        ' CurrentReportDataSource is a form-level object that is repointed at the new table on
        ' each print.
        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmAnalysis.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        frmAnalysis.ShowDialog()
    End Sub
    ''' <summary>
    ''' Builds the summary table from m_upload for the upload. It fills FIELD1 to FIELD6 with file
    ''' sent, date sent, file name, input count, passed count and error count, and the remaining six
    ''' columns stay empty.
    ''' </summary>
    Private Sub PrintCheck()

        Dim i As Integer
        Dim ds As DataSet
        Dim strHOSPNAMEtemp() As String
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_upload", " WHERE UPLOAD_ID = '" & tmpROWID & "'")

        If ds.Tables(0).Rows.Count > 0 Then

            Dim dt As DataTable
            Dim dr As DataRow
            Dim drTemp As DataRow
            strHOSPNAMEtemp = Nothing
            dt = New DataTable
            dt.Clear()
            Dim Column1 As New DataColumn("FIELD1", Type.GetType("System.String"))
            Dim Column2 As New DataColumn("FIELD2", Type.GetType("System.String"))
            Dim Column3 As New DataColumn("FIELD3", Type.GetType("System.String"))
            Dim Column4 As New DataColumn("FIELD4", Type.GetType("System.String"))
            Dim Column5 As New DataColumn("FIELD5", Type.GetType("System.String"))
            Dim Column6 As New DataColumn("FIELD6", Type.GetType("System.String"))
            Dim Column7 As New DataColumn("FIELD7", Type.GetType("System.String"))
            Dim Column8 As New DataColumn("FIELD8", Type.GetType("System.String"))
            Dim Column9 As New DataColumn("FIELD9", Type.GetType("System.String"))
            Dim Column10 As New DataColumn("FIELD10", Type.GetType("System.String"))
            Dim Column11 As New DataColumn("FIELD11", Type.GetType("System.String"))
            Dim Column12 As New DataColumn("FIELD12", Type.GetType("System.String"))

            dt.Columns.Add(Column1)
            dt.Columns.Add(Column2)
            dt.Columns.Add(Column3)
            dt.Columns.Add(Column4)
            dt.Columns.Add(Column5)
            dt.Columns.Add(Column6)
            dt.Columns.Add(Column7)
            dt.Columns.Add(Column8)
            dt.Columns.Add(Column9)
            dt.Columns.Add(Column10)
            dt.Columns.Add(Column11)
            dt.Columns.Add(Column12)

            Dim strDate As String = ""
            Dim strHOSPNAME As String = ""
            Try

                For i = 0 To ds.Tables(0).Rows.Count - 1
                    dr = ds.Tables(0).Rows.Item(i)
                    ' As in PrintAalysis, dsRpt ends with this single table as Tables(0), and an
                    ' empty result leaves it untouched.
                    dsRpt.Tables.Clear()
                    drTemp = dt.NewRow()

                    drTemp("FIELD1") = "ไฟล์ที่ตรวจสอบ : " & dr.Item("FILENAME_SEND")
                    drTemp("FIELD2") = "วันที่ตรวจสอบ " & dr.Item("DATE_SEND")
                    drTemp("FIELD3") = dr.Item("FILENAME")
                    drTemp("FIELD4") = dr.Item("INPUT")
                    ' Passed is INPUT minus ERROR, so 500 imported with 20 errors gives 480. The
                    ' subtraction is late-bound on the column values.
                    drTemp("FIELD5") = dr.Item("INPUT") - dr.Item("ERROR")
                    drTemp("FIELD6") = dr.Item("ERROR")

                    dt.Rows.Add(drTemp)
                Next

                dsRpt.Tables.Add(dt)
                ListView1.EndUpdate()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Prints the upload summary through rptDataCheck.rdlc, using the same data source name and
    ''' shared data source object as cmdPrint_Click.
    ''' </summary>
    Private Sub cmdPrint1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint1.Click
        PrintCheck()

        Dim frmAnalysis As New frmReportView
        Dim rp1 As Microsoft.Reporting.WinForms.ReportParameter = New Microsoft.Reporting.WinForms.ReportParameter("RateId")

        ' Report Definition 
        frmAnalysis.ReportViewer1.LocalReport.ReportPath = Application.StartupPath & "\Reports\rptDataCheck.rdlc"
        frmAnalysis.ReportViewer1.LocalReport.DataSources.Clear()

        CurrentReportDataSource.Name = "DataSet20F"
        CurrentReportDataSource.Value = dsRpt.Tables(0)
        frmAnalysis.ReportViewer1.LocalReport.DataSources.Add(CurrentReportDataSource)

        ' When ClsLicense.strForTest is '1', the report is prepared but never shown.
        If ClsLicense.strForTest = "1" Then
        Else
            frmAnalysis.ShowDialog()
        End If
    End Sub
End Class
