' Looks up person records by first name, last name or both, using the shared values vName and
' vLname, and lists the matches in ListView1. On load the raw inputs are copied, vName and vLname
' are overwritten with their Encode results, and one of three queries is built. Each query matches
' the encoded text against m_person (A) columns and the raw text against send_person (C) columns.
' DisplayData turns each returned row into a list item. A click, or Enter on the list, copies the
' chosen row's PID into pPID and closes the form.
Option Explicit On

Imports System
Imports System.Data
Imports System.Windows.Forms


Public Class frmNameSearch

    ''' <summary>
    ''' Keeps the unencoded first name so the send_person columns are searched with plain text while
    ''' the m_person columns get the encoded form.
    ''' </summary>
    Private tmpVname As String = ""
    Private tmpVLname As String = ""

    Private Sub frmNameSearch_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim ds As DataSet

        With ListView1
            .Columns.Add("", 20, HorizontalAlignment.Center)
            .Columns.Add("อาศัย", 80, HorizontalAlignment.Center)
            .Columns.Add("PID", 80, HorizontalAlignment.Center)
            .Columns.Add("ชื่่อ", 100, HorizontalAlignment.Left)
            .Columns.Add("นามสกุล", 100, HorizontalAlignment.Left)
            .Columns.Add("อายุ", 80, HorizontalAlignment.Center)
            .Columns.Add("ที่อยู่", 250, HorizontalAlignment.Left)

        End With

        ListView1.View = View.Details
        ListView1.GridLines = True

        ' The copies must be taken before Encode runs, because vName and vLname are overwritten
        ' and stay encoded after the form loads.
        tmpVname = vName
        tmpVLname = vLname

        vName = Encode(vName)
        vLname = Encode(vLname)

        '1 มีชื่อ แต่ไม่มีสกุล
        If Not vName = "" And vLname = "" Then
            ' Each branch asks for the same column list and joins. Only the WHERE clause differs,
            ' and every branch excludes rows whose STATUS_AF is '8' and sorts by A.NAME.
            ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.PRENAME,A.NAME,A.LNAME,A.BIRTH,B.HOUSE,B.VILLAGE,B.TAMBON,B.AMPUR,B.CHANGWAT,A.DISCHARGE,A.SEX,A.TYPEAREA", "m_person A LEFT JOIN m_home B ON(A.HID = B.HID) LEFT JOIN send_person C ON(A.PID = C.PID)", "WHERE (A.NAME LIKE '%" & SqlText(vName) & "%' OR C.NAME LIKE '%" & SqlText(tmpVname) & "%') AND A.STATUS_AF <> '8' ORDER BY A.NAME ")

        Else
            '2 ป้อนสกุล แต่ไม่มีชื่อ
            If Not vLname = "" And vName = "" Then
                ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.PRENAME,A.NAME,A.LNAME,A.BIRTH,B.HOUSE,B.VILLAGE,B.TAMBON,B.AMPUR,B.CHANGWAT,A.DISCHARGE,A.SEX,A.TYPEAREA", "m_person A LEFT JOIN m_home B ON(A.HID = B.HID) LEFT JOIN send_person C ON(A.PID = C.PID)", "WHERE (A.LNAME LIKE '%" & SqlText(vLname) & "%' OR C.LNAME LIKE '%" & SqlText(tmpVLname) & "%') AND A.STATUS_AF <> '8' ORDER BY A.NAME ")

            Else
                '3 ป้อนชื่อ-สกุล
                If Not vLname = "" And Not vName = "" Then
                    ds = ClsBusiness.Lc_Business.SELECT_TABLE("A.PID,A.PRENAME,A.NAME,A.LNAME,A.BIRTH,B.HOUSE,B.VILLAGE,B.TAMBON,B.AMPUR,B.CHANGWAT,A.DISCHARGE,A.SEX,A.TYPEAREA", "m_person A LEFT JOIN m_home B ON(A.HID = B.HID) LEFT JOIN send_person C ON(A.PID = C.PID)", "WHERE ((A.LNAME LIKE '%" & SqlText(vLname) & "%' AND A.NAME LIKE '%" & SqlText(vName) & "%') OR (C.LNAME LIKE '%" & SqlText(tmpVLname) & "%' AND C.NAME LIKE '%" & SqlText(tmpVname) & "%')) AND A.STATUS_AF <> '8' ORDER BY A.NAME ")
                End If
            End If

        End If

        If ds.Tables(0).Rows.Count > 0 Then     ' ถ้าค้นพบมากกว่า 0 
            DisplayData(ds)
            ListView1.Focus()
            ' Selecting the first row gives a bare Enter keypress something to act on in
            ' ListView1_KeyDown.
            ListView1.Items(0).Selected = True
        Else
            ListView1.Items.Clear()            'ล้างค่า
        End If

    End Sub

    ''' <summary>
    ''' Doubles backslashes first and then single quotes so the value can sit inside a quoted SQL
    ''' literal; for example O'Ne\l becomes O''Ne\\l.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(Replace(value, "\", "\\"), "'", "''")
    End Function


    Private Sub DisplayData(ByVal ds As DataSet)
        Dim row() As String = Nothing
        Dim tmp As String = ""
        Dim add0 As String = ""
        Dim prename As String = ""
        Dim strdate As String = ""
        Dim Dtal As DataRow
        Dim itmX As ListViewItem
        '1 = ชาย
        '2 = หญิง

        ListView1.SmallImageList = ImageList1

        Try

            ListView1.Items.Clear()         ' ให้ clear ListView1 ก่อนที่จะแสดงผลข้อมูล
            ' BeginUpdate stops redrawing while rows are added, and EndUpdate further down turns
            ' it back on.
            ListView1.BeginUpdate()         ' อัพเดทค่า

            For dbRecord As Integer = 0 To ds.Tables(0).Rows.Count - 1

                Dtal = ds.Tables(0).Rows(dbRecord)

                ' The name is shown with add0 in front of it, and the text held in prename goes
                ' into the last column.
                add0 = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(Dtal("PRENAME").ToString)
                prename = ClsBusiness.Lc_Business.SELECT_NAME_ADDRESS_PID(CStr(Dtal("PID")))
                ' SEX "1" uses image index 0. Any other value uses index 1.
                If Dtal("SEX") = "1" Then           ' เพศ ชาย รูป ผู้ชาย
                    itmX = ListView1.Items.Add("", 0)
                Else                                ' หญิง รูป ผู้หญิง
                    itmX = ListView1.Items.Add("", 1)
                End If

                ' TYPEAREA "4" shows one area label and every other value shows the other.
                If Dtal("TYPEAREA") = "4" Then
                    itmX.SubItems.Add("นอกเขต")
                Else
                    itmX.SubItems.Add("ในเขต")
                End If

                itmX.SubItems.Add(Dtal("PID"))

                itmX.SubItems.Add(add0 & Decode(CStr(Dtal("NAME"))))
                itmX.SubItems.Add(Decode(CStr(Dtal("LNAME"))))

                If IsDBNull(Dtal("BIRTH")) Then
                    itmX.SubItems.Add("ไม่มีข้อมูล")
                    itmX.SubItems.Add("")
                Else
                    If Dtal("BIRTH") <> "" Then
                        ' BIRTH is read as yyyyMMdd with 543 added to the year, so "19900115"
                        ' becomes "25330115". The result is parsed with the current culture, so
                        ' the outcome depends on that culture's calendar.
                        strdate = ((CDbl(Dtal("BIRTH").ToString.Substring(0, 4)) + 543) & Dtal("BIRTH").ToString.Substring(4, 4))
                        Dim dattee As DateTime = DateTime.ParseExact(strdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)


                        If CheckDate(dattee.ToString("dd/MM/yyyy")) Then
                            Dim dt As Date = Date.ParseExact(strdate, "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture)
                            Dim iYear As Integer = 0
                            Dim iMonth As Integer = 0
                            Dim iDay As Integer = 0
                            Dim strAges As String = Nothing
                            ' The elapsed ticks become a DateTime counted from 1 January of year
                            ' 1, so subtracting 1 from its year, month and day gives the age. For
                            ' example, 400 elapsed days lands on 5 February of year 2, which gives
                            ' 1 year, 1 month and 4 days.
                            If dt < DateTime.Now Then
                                Dim ts As TimeSpan = DateTime.Now - dt
                                Dim thisTime As DateTime = New DateTime((ts.Ticks))
                                iYear = thisTime.Year - 1
                                iMonth = thisTime.Month - 1
                                iDay = thisTime.Day - 1
                                strAges = iYear.ToString & " ปี " & iMonth.ToString & " เดือน " & iDay.ToString & " วัน "
                            Else
                                strAges = "วันเดือนปีเกิดไม่ถูกต้อง"
                            End If
                            itmX.SubItems.Add(strAges)
                        Else
                            itmX.SubItems.Add("")
                        End If
                    Else
                        itmX.SubItems.Add("")
                    End If
                End If

                itmX.SubItems.Add(prename)

                ' Even-indexed rows are tinted MintCream. The DISCHARGE check comes after, so a
                ' discharged row turns LightPink whatever its index.
                If itmX.Index Mod 2 = 0 Then
                    itmX.BackColor = Color.MintCream
                End If

                If Not IsDBNull(Dtal("DISCHARGE")) Then
                    If Dtal("DISCHARGE") = "1" Then
                        itmX.BackColor = Color.LightPink
                    End If
                End If

            Next

            ListView1.EndUpdate()

        Catch ex As Exception
            ' Any error stops the fill and shows a message. Rows already added stay in the list.
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub ListView1Action()
        ' When several items are selected, pPID ends up holding the last one. When nothing is
        ' selected, pPID is left as it was and the form still closes.
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            Dim lvi As ListViewItem = ListView1.SelectedItems(i)
            ' Subitem 2 is the PID column: index 0 is the icon item, index 1 is the area label and
            ' index 2 is the PID.
            pPID = lvi.SubItems(2).Text
        Next

        Me.Close()
    End Sub

    Private Sub ListView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        ' Any exception raised while handling the key is silently discarded.
        Try
            If e.KeyCode = Keys.Enter Then ' enter
                ListView1Action()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A single click is enough to pick the row under the pointer and close the form.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
        ListView1Action()
    End Sub
End Class
