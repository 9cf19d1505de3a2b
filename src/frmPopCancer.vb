' Exports person records from the database to a pipe-delimited text file inside a new timestamped
' subfolder of a folder the user picks. Picking a folder enables the export button. The export
' click builds an age filter from the picked date, queries through ClsBusiness and writes the rows
' with Exp_DataANSI. It then opens the folder in Explorer.
Imports System.IO
Imports System.Text

Public Class frmPopCancer

    Dim tmpFolder As String = ""
    Dim tmpFolder1 As String = ""
    Dim tmpFileName As String = ""
    Dim Path As String = ""

    Private Sub frmPopCancer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Export stays disabled until a folder is chosen, since every output path is built from
        ' TextBox2.
        Button1.Enabled = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        FolderBrowserDialog1.ShowDialog()
        TextBox2.Text = FolderBrowserDialog1.SelectedPath
        If TextBox2.Text <> "" Then
            Button1.Enabled = True
        Else
            Button1.Enabled = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The folder name is a timestamp to the second, so two exports within the same second
        ' share one folder.
        tmpFolder1 = Date.Now.ToString("yyyyMMddHHmmss")
        tmpFileName = "Eye_" & vHcode

        System.IO.Directory.CreateDirectory(TextBox2.Text & "\" & tmpFolder1)

        ' The picker's year minus 543 is joined to its MMdd to form a yyyyMMdd value, so year 2567
        ' becomes 2024. Age is the year difference minus 1 when the birthday's month-day is still
        ' ahead, and only ages 30 to 69 pass.
        Dim whe As String = " AND ((DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') " & _
                      "- (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) >= 30 " & _
                      "AND  (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'%Y')-DATE_FORMAT(BIRTH,'%Y') " & _
                      "- (DATE_FORMAT(" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543 & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 4) & ",'00-%m-%d')<DATE_FORMAT(BIRTH,'00-%m-%d'))) < 70)  "

        ' This applies the same year shift, formatted yyyy-MM-dd, and is selected as a constant
        ' final column.
        Dim RPTDate As String = CStr(DateTimePicker2.Value.ToString("yyyyMMdd").Substring(0, 4) - 543) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(4, 2) & "-" & DateTimePicker2.Value.ToString("yyyyMMdd").Substring(6, 2)

        Cursor.Current = Cursors.WaitCursor
        ' GROUP BY PID yields one line per person. The two '0' literals fill the cancer and
        ' abnormal columns of the header.
        Dim ds As DataSet = ClsBusiness.Lc_Business.SELECT_TABLE("CID AS cid,A.PRENAME,NAME AS fname,LNAME AS lname,DATE_FORMAT(A.BIRTH,'%Y-%m-%d') AS birth,A.SEX AS sex,CONCAT(D.CHANGWAT,D.AMPUR,D.TAMBON,D.VILLAGE) AS address_id,D.HOUSE AS address,'0','0',A.HOSPCODE,'" & RPTDate & "'", "send_person A JOIN m_home D ON(A.HID = D.HID)", " WHERE DISCHARGE = '9' AND SEX = '2' " & whe & " AND TYPEAREA IN('1','3') AND PID NOT IN(SELECT PID FROM m_chronic WHERE CHRONIC LIKE 'C50%' AND TYPEDISCH = '03') GROUP BY A.PID ")
        Exp_DataANSI(TextBox2.Text & "\" & tmpFolder1 & "\" & vHcode & ".txt", ds)

        Dim myProcess As New Process
        myProcess.StartInfo.FileName = "explorer.exe"
        myProcess.StartInfo.Arguments = TextBox2.Text & "\" & tmpFolder1
        myProcess.Start()
        ' This blocks the form until the Explorer process exits.
        myProcess.WaitForExit()
        myProcess.Close()

        myProcess.Dispose()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes a fixed header, then one line per row. The username variable serves as the separator:
    ''' it is empty before each row's first field and "|" after it.
    ''' </summary>
    Private Sub Exp_DataANSI(ByVal Path As String, ByVal dsx As DataSet)
        Dim username As String = ""
        Dim fileWriter As New StreamWriter(Path, False, System.Text.Encoding.UTF8)
        Dim dt As New DataTable
        fileWriter.Write("pid|pre|fname|lname|bdate|gender|areacode|address|cancer|abnormal|hospcode|registerdate")
        fileWriter.WriteLine()
        Try
            dt = dsx.Tables(0)
            For Each row As DataRow In dt.Rows
                For Each field As Object In row.ItemArray
                    fileWriter.Write(username)
                    username = "|"
                    fileWriter.Write(field)
                Next
                username = ""
                fileWriter.WriteLine()
            Next
        Catch Excep As Exception
            Console.Write("ERROR: " & Excep.Message)
        Finally
        End Try

        fileWriter.Close()
        fileWriter.Dispose()
        dt.Dispose()
    End Sub
End Class
