' Loads one visit's data when a row in ListView1 is clicked: the person's details and photo, the
' visit's weight and the ACTUALPAY value, the drug rows for the visit, and a flag for any drug
' allergy record. The click handler copies PID, SEQ and SEQ2 from the selected row into form
' fields, and every search method here builds its query from those fields, so they must be set
' before the searches run. SearchDrug keeps the drug rows in dsRx and records in tmpUpdate whether
' any rows were found. SearchData fills txtCID, which ShowImage then uses to find the stored
' photo.
Imports System.Windows
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmDrugRoom
    Inherits System.Windows.Forms.Form

    Private tmpSEQ As String
    Private tmpSEQ2 As String
    Private tmpPID As String
    Private tmpSex As String
    Private tmpAge As String
    Private tmpFName As String
    Private tmpLNmae As String
    Private tmpTitle As String
    Private tmpDOB As String
    Private tmpUpdate As Boolean
    Dim dsRx As DataSet

    Friend WithEvents txtAGE As System.Windows.Forms.TextBox
    Friend WithEvents txtBIRTH As System.Windows.Forms.TextBox
    Friend WithEvents txtSex As System.Windows.Forms.TextBox
    Friend WithEvents txtPID As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtHN As System.Windows.Forms.TextBox
    Friend WithEvents txtLName As System.Windows.Forms.TextBox
    Friend WithEvents txtCID As System.Windows.Forms.MaskedTextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdPrintDrug As System.Windows.Forms.Button
    Friend WithEvents lblDrugAllergy As System.Windows.Forms.Label
    Friend WithEvents chkAll As System.Windows.Forms.CheckBox
    Friend WithEvents txtWEIGHT As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The subitem positions 1, 3 and 4 must match the column order used to fill ListView1. If
    ''' several rows are selected, the last one's values win. With no selection the loop assigns
    ''' nothing.
    ''' </summary>
    Private Sub ListView1_Click(sender As Object, e As System.EventArgs) Handles ListView1.Click
        ClearDataDrug()
        For i = 0 To ListView1.SelectedItems.Count - 1
            Dim item As ListViewItem = ListView1.SelectedItems(i)
            tmpPID = item.SubItems(1).Text
            tmpSEQ = item.SubItems(3).Text
            tmpSEQ2 = item.SubItems(4).Text
        Next i
        chkAll.Checked = False
        ShowData()
        SearchData()
        SearchDrug()
        DrugAllergySearch()
        searchWeight()
        CardSearch()
        DrugRemarkShow()
        ' This check runs after SearchDrug, so it decides the final state of cmdSave whatever
        ' SearchDrug set. A visit whose SEQ2 column is empty can be saved; one with a value
        ' cannot.
        If tmpSEQ2 = "" Then
            cmdSave.Enabled = True
        Else
            cmdSave.Enabled = False
        End If

    End Sub
    Private Sub DrugAllergySearch()
        ' The label shows when the person has at least one allergy row. The ORDER BY has no effect
        ' on that count.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_DATA("m_drugallergy", "WHERE PID = '" + tmpPID + "' ORDER BY ROWID DESC")
        If ds.Tables(0).Rows.Count > 0 Then
            lblDrugAllergy.Visible = True
        Else
            lblDrugAllergy.Visible = False
        End If
    End Sub
    Private Sub lblDrugAllergy_Click(sender As Object, e As System.EventArgs) Handles lblDrugAllergy.Click
        ' ShowDialog is modal, so this handler waits until the allergy form is closed.
        Dim myFrm As New frmDrugAllergyService
        myFrm.ShowDialog()
    End Sub
    Private Sub searchWeight()
        ' IFNULL turns a null WEIGHT into '0.00'. If no service row matches, both text boxes keep
        ' whatever they showed before.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("IFNULL(WEIGHT,'0.00') AS WEIGHT,ACTUALPAY", " m_service ", " WHERE SEQ = '" + tmpSEQ + "' AND PID = '" + tmpPID + "'")
        If ds.Tables(0).Rows.Count > 0 Then
            txtWEIGHT.Text = ds.Tables(0).Rows(0).Item("WEIGHT").ToString
            TextBox1.Text = ds.Tables(0).Rows(0).Item("ACTUALPAY").ToString
        End If
    End Sub
    Private Sub SearchData()
        Dim ds As DataSet
        Dim tmpPrename As String = ""
        Dim Today1 As Integer = 0
        ' Rows with STATUS_AF '8' are excluded. Only the first returned row is read, and nothing
        ' is filled when no row matches.
        ds = ClsBusiness.Lc_Business.SELECT_DATA("m_person", "WHERE PID = '" + tmpPID + "' AND STATUS_AF <> '8' ")
        If ds.Tables(0).Rows.Count > 0 Then
            txtPID.Text = ds.Tables(0).Rows(0).Item("PID").ToString
            pPID = txtPID.Text
            hHID = ds.Tables(0).Rows(0).Item("HID").ToString
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("HN")) Then
                txtHN.Text = ds.Tables(0).Rows(0).Item("HN").ToString
            Else
                txtHN.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("CID")) Then
                txtCID.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("CID")).ToString
            Else
                txtCID.Text = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("PRENAME")) Then
                tmpPrename = ds.Tables(0).Rows(0).Item("PRENAME").ToString
                ' The prefix code is swapped for its display text and joined to the first name
                ' with no separator.
                tmpPrename = ClsBusiness.Lc_Business.SELECT_NAME_PRENAME(tmpPrename)
                tmpTitle = tmpPrename
            Else
                tmpPrename = Nothing
                tmpTitle = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("NAME")) Then
                txtName.Text = tmpPrename + ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
                tmpFName = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("NAME")).ToString
            Else
                txtName.Text = ""
                tmpFName = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("LNAME")) Then
                txtLName.Text = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
                tmpLNmae = ModEnCrypt.Decode(ds.Tables(0).Rows(0).Item("LNAME")).ToString
            Else
                txtLName.Text = ""
                tmpLNmae = ""
            End If
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("SEX")) Then
                tmpSex = ds.Tables(0).Rows(0).Item("SEX").ToString
                ' Only codes "1" and "2" have labels. Any other non-null code leaves txtSex
                ' unchanged.
                If tmpSex = "1" Then
                    txtSex.Text = "ชาย"
                ElseIf tmpSex = "2" Then
                    txtSex.Text = "หญิง"
                End If
            Else
                txtSex.Text = ""
            End If
            ' AndAlso skips the empty-string comparison when BIRTH is DBNull. Both null and empty
            ' values leave the birth date blank and age untouched.
            If Not IsDBNull(ds.Tables(0).Rows(0).Item("BIRTH")) AndAlso ds.Tables(0).Rows(0).Item("BIRTH") <> "" Then
                ' The first four digits are taken as a year and raised by 543, then joined to the
                ' month-day digits. For example, "19900515" gives 1990 + 543 = 2533, so "25330515"
                ' is parsed as yyyyMMdd.
                tmpDOB = CDbl(ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(0, 4)) + 543 & ds.Tables(0).Rows(0).Item("BIRTH").ToString.Substring(4, 4)
                Dim date1 As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                ' If CheckDate rejects the formatted date, txtAGE shows an error message and
                ' txtBIRTH is left as it was.
                If ModEnCrypt.CheckDate(date1.ToString("dd/MM/yyyy")) = True Then
                    txtBIRTH.Text = Date.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy")
                    Dim BirthDate As Date = Date.ParseExact(tmpDOB, "yyyyMMdd", Globalization.CultureInfo.CurrentCulture)
                    Dim Month1 As Integer = 0
                    Dim Day1 As Integer = 0
                    Dim Age As String = Nothing
                    ' A birth date in the future would give negative ticks, which the DateTime
                    ' constructor rejects. It is reported as an invalid date instead.
                    If BirthDate < Date.Now Then
                        ' The age span is turned into a date counted from 1 January of year 1, so
                        ' one is subtracted from each part. For example, 400 days gives
                        ' 0002-02-05, which reads as 1 year, 1 month, 4 days.
                        Dim length As New DateTime((DateTime.Now - BirthDate).Ticks)
                        Today1 = length.Year - 1
                        tmpAge = Today1
                        Month1 = length.Month - 1
                        Day1 = length.Day - 1
                        txtAGE.Text = Today1.ToString & " ปี " & Month1.ToString & " เดือน " & Day1.ToString & " วัน "
                    Else
                        txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                    End If

                Else
                    txtAGE.Text = "วันเดือนปีเกิดไม่ถูกต้อง"
                End If
            Else
                txtBIRTH.Text = Nothing
            End If

            ' When vImage is "0", photos come from files under PicPer. The lookup tries the PID as
            ' .png, then as .jpg, then the masked CID as .png, then the CID with spaces removed as
            ' .jpg. If none exists, a default image is chosen by SEX. Any other vImage value reads
            ' the photo from the database.
            If vImage = "0" Then
                If File.Exists(PicPer + txtPID.Text + ".png") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + txtPID.Text + ".png")
                ElseIf File.Exists(PicPer + txtPID.Text + ".jpg") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + txtPID.Text + ".jpg")
                ElseIf File.Exists(PicPer + txtCID.Text + ".png") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + txtCID.Text + ".png")
                ElseIf File.Exists(PicPer + txtCID.Text.Replace(" ", "") + ".jpg") = True Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + txtCID.Text.Replace(" ", "") + ".jpg")
                ElseIf ds.Tables(0).Rows(0).Item("SEX") = "1" Then
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + "man.png")
                Else
                    PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + "woman.png")
                End If
            Else
                ShowImage()
            End If
        End If
    End Sub
    Private Sub ShowImage()
        Dim ds As DataSet
        Dim myImage As Image
        Dim ImageByte() As Byte
        Dim Image As MemoryStream
        ' The lookup uses the CID text that SearchData has already decoded into txtCID.
        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" + txtCID.Text + "'")
        If ds.Tables(0).Rows.Count > 0 Then
            ' If the stored bytes are not a readable image, the exception is swallowed and
            ' PictureBox1 keeps its previous image.
            Try
                ImageByte = ds.Tables(0).Rows(0).Item("IMG")
                Image = New MemoryStream(ImageByte)
                myImage = System.Drawing.Image.FromStream(Image)
                PictureBox1.Image = myImage
                Image.Close()
            Catch ex As Exception
            End Try
        Else
            ' Any sex code other than "1", including an empty one, gets the woman.png default.
            If tmpSex = "1" Then
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + "man.png")
            Else
                PictureBox1.Image = System.Drawing.Image.FromFile(PicPer + "woman.png")
            End If
        End If
    End Sub
    Private Sub SearchDrug()
        ' dsRx keeps this result at form level after the call returns, not just inside this
        ' method.
        dsRx = ClsBusiness.Lc_Business.SELECT_TABLE("*", " m_drug_opd ", " WHERE SEQ = '" + tmpSEQ + "' AND PID = '" + tmpPID + "' AND STATUS_AF <> '8'")
        If dsRx.Tables(0).Rows.Count > 0 Then
            'display item from dataset
            Me.DisplayDataView4(dsRx)
            cmdPrintDrug.Enabled = True
            cmdSave.Enabled = True
            cmdPrintDrug.Enabled = True
            ' tmpUpdate records whether drug rows already exist for this visit: True here, False
            ' in the else branch.
            tmpUpdate = True
            chkAll.Checked = True
            ' Every displayed drug row is checked, which matches chkAll being set just above.
            For i = 0 To ListView2.Items.Count - 1
                ListView2.Items(i).Checked = True
            Next
        Else
            ' When there are no drug rows, the list is cleared so rows from the previously
            ' selected visit are not left showing.
            ListView2.Items.Clear()
            tmpUpdate = False
        End If
    End Sub
End Class
