' Shows the people of the current village who match a status or role condition, and lets the user
' link the current house to one of them. The address and house come from shared variables
' hCHANGWAT, hAMPUR, hTAMBON, hVILLAGE, hHOUSE and hHID. Load builds both lists and calls
' Showdata, which fills ListView1 through DisplayData2. A click on a person stores the PID in
' tmpPID, and Showdata2 lists that person's houses through DisplayData. Button1 writes tmpPID into
' the current house's VHVID and then lists the houses again.
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports FenvaTro.ModEnCrypt
Imports FenvaTro.ModVariable
Imports FenvaTro.ClsBusiness
Imports FenvaTro.ClsBusinessEntity

Public Class frmVHVID
    ''' <summary>
    ''' PID of the last clicked person. It stays empty until ListView1_Click runs, and Button1_Click
    ''' refuses to update while it is empty.
    ''' </summary>
    Dim tmpPID As String = ""

    Private Sub frmVHVID_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.Text = hVILLAGE & "," & hTAMBON & "," & hAMPUR & "," & hCHANGWAT

        ' CInt(...).ToString("#0") drops leading zeros from the village code, so "03" is shown as
        ' 3.
        Label3.Text = "รายชื่อ อสม. หมู่ที่" & CInt(hVILLAGE).ToString("#0") & " ต." & Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) & " อ." & Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR)
        Label2.Text = "บ้านเลขที่ " & hHOUSE & " หมู่ที่ " & CInt(hVILLAGE).ToString("#0") & " ต." & Lc_Business.SELECT_NAME_TAMBOL(hCHANGWAT, hAMPUR, hTAMBON) & " อ." & Lc_Business.SELECT_NAME_AMPHUR(hCHANGWAT, hAMPUR) & " จ." & Lc_Business.SELECT_NAME_PROVINCE(hCHANGWAT)

        With ListView1
            .Columns.Add("", 30, HorizontalAlignment.Center)
            ' This column has width 0, so it is hidden but still holds the PID. ListView1_Click
            ' reads it as SubItems(1), so the column order here must match the order in which
            ' DisplayData2 adds subitems.
            .Columns.Add("PID", 0, HorizontalAlignment.Center)
            .Columns.Add("CID", 120, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 170, HorizontalAlignment.Left)
            .Columns.Add("เพศ", 0, HorizontalAlignment.Center)
            .Columns.Add("วันเดือนปีเกิด", 0, HorizontalAlignment.Center)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("จำนวนบ้านที่ดูแล", 120, HorizontalAlignment.Center)
        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        With ListView2
            .Columns.Add("บ้านเลขที่", 100, HorizontalAlignment.Center)
        End With
        ListView2.View = View.Details
        ListView2.GridLines = True


        Showdata()
    End Sub

    Private Sub Showdata()
        ' Here the village code is padded to two digits ("00"), so 3 is compared as "03". The LEFT
        ' JOIN on B.VHVID = A.PID lets COUNT(B.HID) give 0 for people who have no house linked,
        ' instead of dropping them.
        Dim _strWHERE As String = "WHERE (A.VSTATUS = '2' OR A.VHVID = '1') AND A.HID IN(SELECT HID FROM m_home WHERE CHANGWAT = '" & MySqlHelper.EscapeString(CStr(hCHANGWAT)) & "' AND AMPUR = '" & MySqlHelper.EscapeString(CStr(hAMPUR)) & "' AND TAMBON = '" & MySqlHelper.EscapeString(CStr(hTAMBON)) & "' AND VILLAGE = '" & CInt(hVILLAGE).ToString("00") & "') GROUP BY PID,CID,PRENAME,NAME,LNAME,A.HID,SEX,BIRTH  ORDER BY NAME, LNAME "
        Dim ds As DataSet

        With Lc_Business
            ds = .SELECT_TABLE("PID,CID,PRENAME,NAME,LNAME,A.HID,SEX,BIRTH,COUNT(B.HID) AS m_COUNT ", "m_person A LEFT JOIN m_home B ON(A.PID = B.VHVID)", _strWHERE)
            ' When the query returns no rows, ListView1 is left as it is.
            If ds.Tables(0).Rows.Count > 0 Then DisplayData2(ds)
        End With

    End Sub

    Private Sub DisplayData2(ByVal ds As DataSet)
        Dim ArrData() As String = Nothing
        Dim f_Item As ListViewItem
        Dim strRowid As String = ""
        Dim tmp_BIRTH As String

        Dim sPrename As String = ""
        Dim sBIRTH As String = ""
        Dim [cdate] As DateTime = DateTime.ParseExact(Lc_Business.MySQL_Sysdate(), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture)
        ListView1.SmallImageList = ImageList1

        Try
            ListView1.Items.Clear()
            ListView1.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    sPrename = ""
                    If .Item("SEX") = "1" Then
                        f_Item = ListView1.Items.Add("", 2)
                    Else
                        f_Item = ListView1.Items.Add("", 3)
                    End If

                    If Not IsDBNull(.Item("PID")) Then
                        f_Item.SubItems.Add(.Item("PID"))
                    Else
                        f_Item.SubItems.Add("-")
                    End If

                    If Not IsDBNull(.Item("CID")) Then
                        ' A failed Decode is caught for this cell alone, so the row is still added
                        ' with an error text.
                        Try
                            f_Item.SubItems.Add(Decode(.Item("CID")))
                        Catch ex As Exception
                            f_Item.SubItems.Add("มีข้อผิดพลาด!!!")
                        End Try
                    Else
                        f_Item.SubItems.Add("-")
                    End If


                    If Not IsDBNull(.Item("PRENAME")) Then
                        sPrename = Lc_Business.SELECT_NAME_PRENAME(.Item("PRENAME"))
                    End If
                    Try
                        f_Item.SubItems.Add(sPrename & Decode(.Item("NAME")) & " " & Decode(.Item("LNAME")))
                    Catch ex As Exception
                        f_Item.SubItems.Add("มีข้อผิดพลาด!!!")
                    End Try

                    If .Item("SEX") = "1" Then
                        f_Item.SubItems.Add("ชาย")
                    Else
                        f_Item.SubItems.Add("หญิง")
                    End If

                    If IsDBNull(.Item("BIRTH")) Then
                        f_Item.SubItems.Add("")
                    Else
                        tmp_BIRTH = CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4)
                        Dim d_BIRTH As DateTime = DateTime.ParseExact(tmp_BIRTH, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)

                        Dim tmp_YY As Integer = 0
                        Dim tmp_MM As Integer = 0
                        Dim tmp_DD As Integer = 0
                        Dim tmp_age As String = Nothing

                        If d_BIRTH < DateTime.Now Then
                            ' The elapsed ticks are turned into a DateTime that counts from year
                            ' 1, so one is subtracted from its year. For example, 30 years and 40
                            ' days gives year 31, which shows as an age of 30. The months and days
                            ' are computed but not shown.
                            Dim dif As TimeSpan = DateTime.Now - d_BIRTH
                            Dim zbirthdate As New DateTime(dif.Ticks)
                            tmp_YY = zbirthdate.Year - 1
                            tmp_MM = zbirthdate.Month - 1
                            tmp_DD = zbirthdate.Day - 1
                            tmp_age = tmp_YY.ToString & " ปี "
                        Else
                            tmp_age = "วันเดือนปีเกิดไม่ถูกต้อง"
                        End If


                        ' The hidden birth-date column, formatted as "d MMM yyyy" in the current
                        ' culture.
                        f_Item.SubItems.Add(DateTime.ParseExact(CDbl(.Item("BIRTH").ToString.Substring(0, 4)) + 543 & .Item("BIRTH").ToString.Substring(4, 4), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                        f_Item.SubItems.Add(tmp_age)
                        ' The age and house-count cells are added only in this branch, so a row
                        ' whose BIRTH is null ends with fewer subitems.
                        f_Item.SubItems.Add(CInt(.Item("M_COUNT")).ToString("#,##0"))

                    End If

                    ' Every other row is shaded, starting from index 0.
                    If (f_Item.Index Mod 2) = 0 Then
                        f_Item.BackColor = Color.MintCream
                    End If

                End With
            Next
            ListView1.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub ListView1Action()

    End Sub

    Private Sub ListView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Click
        Dim intX As Integer
        ' When several items are selected, the last one sets tmpPID. With no selection, tmpPID
        ' keeps its earlier value, and Showdata2 still lists that person's houses again.
        For intX = 0 To ListView1.SelectedItems.Count - 1
            With ListView1.SelectedItems.Item(intX)
                tmpPID = .SubItems(1).Text

            End With
        Next
        Showdata2()
    End Sub

    Private Sub Showdata2()
        Dim ds As DataSet

        With Lc_Business
            ' HOUSE+0 makes MySQL compare house numbers as numbers, so "2" comes before "10".
            ds = .SELECT_TABLE("HOUSE", "m_home", "WHERE VHVID = '" & MySqlHelper.EscapeString(tmpPID) & "' ORDER BY HOUSE+0 ")
            If ds.Tables(0).Rows.Count > 0 Then
                DisplayData(ds)
            Else
                ' The list is cleared so that the previous person's houses do not remain on
                ' screen.
                ListView2.Items.Clear()
            End If
        End With


    End Sub


    Private Sub DisplayData(ByVal ds As DataSet)
        Dim ArrData() As String = Nothing
        Dim f_Item As ListViewItem

        Try
            ListView2.Items.Clear()
            ListView2.BeginUpdate()
            For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                With ds.Tables(0).Rows(i)
                    f_Item = ListView2.Items.Add(.Item("HOUSE"))

                    If (f_Item.Index Mod 2) = 0 Then
                        f_Item.BackColor = Color.MintCream
                    End If


                End With
            Next
            ListView2.EndUpdate()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If tmpPID = "" Then
            MessageBox.Show("กรุณาเลือกบุคคลก่อน!!!", vProgram, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Sets VHVID to tmpPID on the m_home row whose HID equals hHID, linking the current house
        ' to the selected person. Only ListView2 is refreshed afterwards; the count column in
        ' ListView1 keeps the value it had at load.
        Lc_BusinessEntity.Updatem_table("m_home", "VHVID = '" & MySqlHelper.EscapeString(tmpPID) & "'", " HID = '" & MySqlHelper.EscapeString(CStr(hHID)) & "'")

        Showdata2()
    End Sub
End Class
