' Runs a fingerprint time clock: on load it reads stored fingerprint templates and starts a
' background thread that captures scans, matches each one against the left-finger templates and
' then the right-finger templates, and records the matched CID's arrival or departure for the day.
' The worker thread never touches controls directly except through BeginInvoke, so SearchData,
' AddData and the list refresh all run on the UI thread. The paired template and CID lists are
' filled once in the Load handler before the thread starts, and the worker only reads them
' afterwards. Closing the form clears the loop flag and cancels the pending capture so the thread
' can finish.
Imports DPUruNet
Imports System.IO
Imports System.Runtime.InteropServices
Imports MySql.Data.MySqlClient

Public Class frmUserRegisterWork

    ''' <summary>
    ''' Rows of CID, pin, print1 and print2 read from m_fingerprint in the Load handler; the
    ''' template lists below are built from it.
    ''' </summary>
    Public dataSet As DataSet

    ''' <summary>
    ''' Each template list runs parallel to the CID list of the same number: entry i of
    ''' fmdListPrint1 belongs to entry i of userIdList1. Identify returns positions in the template
    ''' list, and those positions are used as indexes into the CID list.
    ''' </summary>
    Private fmdListPrint1 As New List(Of Fmd)()
    Private fmdListPrint2 As New List(Of Fmd)()
    Private userIdList1 As New List(Of String)()
    Private userIdList2 As New List(Of String)()
    ''' <summary>
    ''' Opened and disposed by the worker thread; FormClosing also cancels and disposes it if it is
    ''' still set.
    ''' </summary>
    Private fpReader As Reader
    Private threadIdentify As Threading.Thread
    ''' <summary>
    ''' Loop flag read by IdentifyThread and cleared by FormClosing to stop the capture loop.
    ''' </summary>
    Private bContinueIdentify As Boolean
    ''' <summary>
    ''' PROVIDER of the last CID found by SearchData, written into new m_work_data rows by AddData.
    ''' </summary>
    Private tmpProvider As String = ""

    ''' <summary>
    ''' Worker loop: it takes the first attached reader, opens it cooperatively, then repeatedly
    ''' checks status, captures, converts the image to an ISO template and identifies it. A
    ''' left-list match jumps straight to the next scan. Otherwise the right list is tried. When the
    ''' right list is empty, the failure message is shown.
    ''' </summary>
    Private Sub IdentifyThread()
        fpReader = ReaderCollection.GetReaders()(0)

        If fpReader Is Nothing Then
            MessageBox.Show("ไม่พบเครื่องสแกนลายนิ้วมือ โปรดตรวจสอบการเชื่อมต่อเครื่องอีกครั้ง")
            Me.BeginInvoke(Function()
                               GroupBox1.Enabled = True
                               Return True
                           End Function)
            Exit Sub
        End If
        ' The initial failure value is replaced at once by the result of Open.
        Dim result As Constants.ResultCode = Constants.ResultCode.DP_DEVICE_FAILURE
        result = fpReader.Open(Constants.CapturePriority.DP_PRIORITY_COOPERATIVE)
        If result <> Constants.ResultCode.DP_SUCCESS Then
            Me.BeginInvoke(Function()
                               MessageBox.Show("ไม่สามารถเปิดอุปกรณ์ได้ โปรดตรวจสอบการเชื่อมต่อเครื่องอีกครั้งหรือเครื่องอ่านอาจถูกใช้งานกับโปรแกรมอื่นอยู่")
                               Close()
                               Return True
                           End Function)
            Exit Sub
        End If
        Dim captureResult As CaptureResult
        Dim users As New List(Of Fmd)()
        ' Each pass waits on one capture; the loop ends on a cancelled capture, a timeout or
        ' no-finger result, or a status or capture failure.
        While bContinueIdentify
            Dim resultVerify As IdentifyResult

            result = fpReader.GetStatus()
            If result <> Constants.ResultCode.DP_SUCCESS Then
                MessageBox.Show("การสแกนล้มเหลว")
                Me.BeginInvoke(Function()
                                   Close()
                                   Return True
                               End Function)
                Exit While
            End If
            ' Busy and not-ready states only show a message and loop again without capturing;
            ' calibration is run and the loop retries.
            If fpReader.Status.Status = Constants.ReaderStatuses.DP_STATUS_BUSY Then
                MessageBox.Show("อุปกรณ์กำลังใช้งาน โปรดลองอีกครั้ง")
            ElseIf fpReader.Status.Status = Constants.ReaderStatuses.DP_STATUS_NEED_CALIBRATION Then
                fpReader.Calibrate()
            ElseIf fpReader.Status.Status <> Constants.ReaderStatuses.DP_STATUS_READY Then
                MessageBox.Show("อุปกรณ์ไม่พร้อมใช้งาน โปรดลองอีกครั้ง")
            Else
                ' A timeout of -1 makes Capture wait until a finger is placed or the capture is
                ' cancelled, using the reader's first listed resolution.
                captureResult = fpReader.Capture(Constants.Formats.Fid.ISO, Constants.CaptureProcessing.DP_IMG_PROC_DEFAULT, -1, fpReader.Capabilities.Resolutions(0))
                If captureResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                    MessageBox.Show("การสแกนล้มเหลว")
                    Me.BeginInvoke(Function()
                                       Close()
                                       Return True
                                   End Function)
                    Exit While
                End If

                ' CancelCapture from FormClosing ends a waiting capture with this quality, which
                ' is what lets the thread leave the loop.
                If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_CANCELED Then
                    Exit While
                End If

                If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_NO_FINGER Or _
                 captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_TIMED_OUT Then
                    MessageBox.Show("หมดเวลาสแกน")
                    Exit While
                ElseIf captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_FAKE_FINGER Then
                    MessageBox.Show("ลองอีกครั้ง อาจไม่ใช่นิ้วที่ตรงกัน")
                Else
                    ' Only the first view of the captured image is shown, scaled to the picture
                    ' box size.
                    Dim img As Bitmap = CreateBitmap(captureResult.Data.Views(0).RawImage, captureResult.Data.Views(0).Width, captureResult.Data.Views(0).Height)
                    pbPrint.Image = New Bitmap(img, pbPrint.Width, pbPrint.Height)
                    Dim resultConversion As DataResult(Of Fmd) = FeatureExtraction.CreateFmdFromFid(captureResult.Data, Constants.Formats.Fmd.ISO)
                    If resultConversion.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                        MessageBox.Show("ไม่สามารถสแกนได้ โปรดลองอีกครั้ง")
                    Else
                        Me.BeginInvoke(Function()
                                           lblInfo.Text = "กำลังค้นหา ..."
                                           Return True
                                       End Function)

                        If fmdListPrint1.Count > 0 Then
                            ' The 21475 threshold and the candidate limit of 4 are passed as
                            ' given; candidate 0 of Indexes is taken as the match.
                            resultVerify = Comparison.Identify(resultConversion.Data, 0, fmdListPrint1, 21475, 4)
                            ' On a failed identify call the right list is not tried; timer1
                            ' restores the prompt stored in its Tag.
                            If resultVerify.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                                MessageBox.Show("การค้นหาล้มเหลว")
                                Me.BeginInvoke(Function()
                                                   lblInfo.Text = "-  กรุณาวางนิ้วด้านซ้ายลงบนเครื่องสแกนอีกครั้ง  -"
                                                   timer1.Tag = "-  กรุณาวางนิ้วด้านซ้ายลงบนเครื่องสแกนอีกครั้ง  -"
                                                   timer1.Enabled = True
                                                   Return True
                                               End Function)
                                Continue While
                            End If

                            ' A left-finger match looks up the CID by the same index in
                            ' userIdList1, then SearchData and AddData run on the UI thread. The
                            ' one-second sleep keeps the same finger from being logged again
                            ' straight away.
                            If resultVerify.Indexes.Length >= 1 Then
                                Me.BeginInvoke(Function()
                                                   lblInfo.BackColor = Color.LightGreen
                                                   lblInfo.Text = userIdList1.Item(resultVerify.Indexes(0)(0))

                                                   ModVariable.vfgCID = lblInfo.Text

                                                   SearchData(ModVariable.vfgCID)
                                                   AddData(ModVariable.vfgCID)

                                                   Return True
                                               End Function)
                                Threading.Thread.Sleep(1000)
                                Continue While
                            End If
                        End If

                        ' Reached only when the left list is empty or gave no match.
                        If fmdListPrint2.Count > 0 Then
                            resultVerify = Comparison.Identify(resultConversion.Data, 0, fmdListPrint2, 21475, 4)
                            If resultVerify.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                                MessageBox.Show("การค้นหาล้มเหลว")
                            Else
                                ' No right-finger match either: the label turns red, and timer1
                                ' later resets it to the prompt held in its Tag.
                                If resultVerify.Indexes.Length = 0 Then
                                    Me.BeginInvoke(Function()
                                                       lblInfo.BackColor = Color.Red
                                                       lblInfo.Text = "การค้นหาล้มเหลว"
                                                       timer1.Tag = "-  กรุณาวางนิ้วด้านขวาลงบนเครื่องสแกนอีกครั้ง  -"
                                                       timer1.Enabled = True
                                                       Return True
                                                   End Function)
                                    Threading.Thread.Sleep(1000)
                                ElseIf resultVerify.Indexes.Length >= 1 Then
                                    Me.BeginInvoke(Function()
                                                       lblInfo.BackColor = Color.LightGreen
                                                       lblInfo.Text = userIdList2.Item(resultVerify.Indexes(0)(0))

                                                       ModVariable.vfgCID = lblInfo.Text

                                                       SearchData(ModVariable.vfgCID)
                                                       AddData(ModVariable.vfgCID)

                                                       Return True
                                                   End Function)

                                    Threading.Thread.Sleep(1000)
                                End If
                            End If
                        Else
                            Me.BeginInvoke(Function()
                                               lblInfo.BackColor = Color.Red
                                               lblInfo.Text = "การค้นหาล้มเหลว"
                                               timer1.Tag = "-  กรุณาวางนิ้วด้านขวาลงบนเครื่องสแกนอีกครั้ง  -"
                                               timer1.Enabled = True
                                               Return True
                                           End Function)
                        End If
                    End If
                End If
            End If
        End While

        ' Reached only after the loop exits; an early Exit Sub before the loop leaves disposal to
        ' FormClosing.
        fpReader.Dispose()
        fpReader = Nothing
    End Sub

    ''' <summary>
    ''' Clearing the flag first keeps the loop from starting another capture, and CancelCapture
    ''' releases a Capture call that is still waiting. The thread is then given up to three seconds
    ''' to finish.
    ''' </summary>
    Private Sub frmFingerIdentify_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        bContinueIdentify = False

        If Not IsNothing(fpReader) Then
            fpReader.CancelCapture()
            fpReader.Dispose()
        End If

        If Not threadIdentify Is Nothing Then
            threadIdentify.Join(3000)
        End If
    End Sub

    ''' <summary>
    ''' One-shot reset: it restores the default label colour and the text stored in Tag, clears the
    ''' scan image, then switches itself off.
    ''' </summary>
    Private Sub timer1_Tick(sender As Object, e As EventArgs) Handles timer1.Tick
        lblInfo.BackColor = Color.FromKnownColor(KnownColor.Control)
        lblInfo.Text = timer1.Tag
        pbPrint.Image = Nothing
        timer1.Enabled = False
    End Sub


    ''' <summary>
    ''' Expands 8-bit grey pixels to 24-bit RGB by copying each byte into the blue, green and red
    ''' slots. Rows are then copied one at a time because the bitmap's Stride is padded to a
    ''' multiple of 4 bytes. For example, a width of 357 gives 1071 bytes of pixel data per row but
    ''' a stride of 1072. The input bytes must hold at least width × height values, row by row.
    ''' </summary>
    Private Function CreateBitmap(bytes As Byte(), width As Integer, height As Integer) As Bitmap
        Dim rgbBytes As Byte() = New Byte(bytes.Length * 3 - 1) {}

        For i As Integer = 0 To bytes.Length - 1
            rgbBytes(i * 3) = bytes(i)
            rgbBytes(i * 3 + 1) = bytes(i)
            rgbBytes(i * 3 + 2) = bytes(i)
        Next

        Dim bmp As New Bitmap(width, height, Imaging.PixelFormat.Format24bppRgb)
        ' The lock must be released by UnlockBits before the bitmap is drawn; the rows are written
        ' between the two calls.
        Dim data As Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), Imaging.ImageLockMode.WriteOnly, Imaging.PixelFormat.Format24bppRgb)

        ' Set the image bytes
        If IntPtr.Size = 8 Then
            ' For 64 bit machines
            For i As Integer = 0 To bmp.Height - 1
                ' The source offset steps by the unpadded row length, while the destination steps
                ' by Stride.
                Marshal.Copy(rgbBytes, i * bmp.Width * 3, New IntPtr(data.Scan0.ToInt64() + data.Stride * i), bmp.Width * 3)
            Next
        Else
            ' For 32 bit machines
            For i As Integer = 0 To bmp.Height - 1
                Marshal.Copy(rgbBytes, i * bmp.Width * 3, New IntPtr(data.Scan0.ToInt32() + data.Stride * i), bmp.Width * 3)
            Next
        End If

        bmp.UnlockBits(data)

        Return bmp
    End Function


    ''' <summary>
    ''' Order matters here. The connection settings from row '09' are copied into ClsDataAccess6
    ''' before the templates are read through ClsBusiness6. The template lists are filled before the
    ''' identify thread starts, and ShowData runs last to show today's records.
    ''' </summary>
    Private Sub frmFingerIdentify_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label2.Text = ""
        Label1.Text = ""
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        '------------------------------------------------------------------------------

        Dim dsConfigUnLock As DataSet
        Dim strIP As String = ""
        Dim strUser As String = ""
        Dim strPwd As String = ""
        Dim strPort As String = ""
        Dim strDB As String = ""

        ' If row '09' is absent, the ClsDataAccess6 settings are left as they were.
        dsConfigUnLock = ClsBusiness.Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '09' ")
        If dsConfigUnLock.Tables(0).Rows.Count > 0 Then
            strIP = dsConfigUnLock.Tables(0).Rows(0).Item("HOST")
            strUser = dsConfigUnLock.Tables(0).Rows(0).Item("USERNAME")
            strPwd = dsConfigUnLock.Tables(0).Rows(0).Item("PASSWORD")
            strPort = dsConfigUnLock.Tables(0).Rows(0).Item("PORT")
            strDB = dsConfigUnLock.Tables(0).Rows(0).Item("DATABASENAME")

            ClsDataAccess6.G_DBIPServer6 = strIP
            ClsDataAccess6.G_DBPortServer6 = strPort
            ClsDataAccess6.G_DBUserName6 = strUser
            ClsDataAccess6.G_DBPassword6 = strPwd
            ClsDataAccess6.G_DBName6 = strDB
        End If
        '------------------------------------------------------------------------------
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        dataSet = ClsBusiness6.Lc_Business6.SELECT_TABLE("CID,pin, print1, print2", " m_fingerprint", "")

        ' A row adds a template to a list only when that column is not null, so both lists can
        ' differ in length while each stays aligned with its own CID list.
        For Each dr As Global.System.Data.DataRow In dataSet.Tables(0).Rows
            If Not (IsDBNull(dr(2))) Then
                Dim print1 As String = dr(2)
                Me.fmdListPrint1.Add(Fmd.DeserializeXml(print1))
                Me.userIdList1.Add(dr(0))
            End If

            If Not (IsDBNull(dr(3))) Then
                Dim print2 As String = dr(3)
                Me.fmdListPrint2.Add(Fmd.DeserializeXml(print2))
                Me.userIdList2.Add(dr(0))
            End If
        Next


        bContinueIdentify = True
        ' As a background thread it will not keep the process alive if the form is closed without
        ' the loop ending.
        threadIdentify = New Threading.Thread(AddressOf IdentifyThread)
        threadIdentify.IsBackground = True
        threadIdentify.Start()

        With ListView1
            ' The first column has width 0; it holds the CID without showing it.
            .Columns.Add("", 0, HorizontalAlignment.Center)
            .Columns.Add("ชื่อ-นามสกุล", 200, HorizontalAlignment.Left)
            .Columns.Add("ตำแหน่ง", 200, HorizontalAlignment.Left)

            .Columns.Add("วันที่", 120, HorizontalAlignment.Center)
            .Columns.Add("เวลาเข้างาน", 100, HorizontalAlignment.Center)
            .Columns.Add("เวลาออกงาน", 100, HorizontalAlignment.Center)

        End With
        ListView1.View = View.Details
        ListView1.GridLines = True

        'เรียกใช้งาน method ShowData
        ShowData()

    End Sub

    ''' <summary>
    ''' l_user stores CIDs in encoded form, so the scanned CID is passed through ModEnCrypt.Encode
    ''' before matching. When no row is found, the labels, photo and tmpProvider keep their previous
    ''' values.
    ''' </summary>
    Private Sub SearchData(strCID As String)
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("CID,IFNULL(PROVIDER,'') AS PROVIDER", "l_user", " WHERE CID = '" & MySqlHelper.EscapeString(ModEnCrypt.Encode(strCID)) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            ' The name lookup is given the plain CID; only the l_user query uses the encoded one.
            Label2.Text = ClsBusiness.Lc_Business.SELECT_NAME_USER_CID(strCID)
            Label1.Text = ClsBusiness.Lc_Business.SELECT_NAME_POSITION(ds.Tables(0).Rows(0).Item("PROVIDER"))
            tmpProvider = ds.Tables(0).Rows(0).Item("PROVIDER")

            ShowImage(strCID)

        End If

    End Sub

    ''' <summary>
    ''' m_image_person is queried with the plain CID. Any failure while reading or decoding the IMG
    ''' bytes is ignored, and the previous photo stays.
    ''' </summary>
    Private Sub ShowImage(strCID As String)
        Dim ds As DataSet

        ds = ClsBusiness.Lc_Business.SELECT_TABLE("IMG", " m_image_person ", " WHERE CID  = '" & MySqlHelper.EscapeString(strCID) & "'")

        If ds.Tables(0).Rows.Count > 0 Then
            Try
                Dim img As Image
                Dim bytes() As Byte
                bytes = ds.Tables(0).Rows(0)("IMG")
                Dim ms As New MemoryStream(bytes)

                img = Image.FromStream(ms)
                PictureBox1.Image = CType(img, Image)

                ms.Close()


            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' One scan per CID per day becomes arrival or departure: if no m_work_data row exists for
    ''' today's DATE_WORK and CID, one is inserted with the current time as DATETIME_IN and an empty
    ''' DATETIME_OUT. Otherwise DATETIME_OUT is overwritten, so the latest scan of the day is the
    ''' one kept.
    ''' </summary>
    Private Sub AddData(strCID As String)
        Dim end_time As String
        ''Checkin
        Dim strDATE_IN As String = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4))

        ' MySQL_Sysdate text is split by position: the first 4 characters are the year, lowered by
        ' 543. Substring(4, 4) appends MMdd for the day key, and Substring(4, 10) appends
        ' MMddHHmmss for the timestamp, giving yyyyMMdd and yyyyMMddHHmmss strings.
        end_time = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 10))

        Dim ds As DataSet
        ds = ClsBusiness6.Lc_Business6.SELECT_TABLE("*", "m_work_data", " WHERE DATE_WORK = '" & strDATE_IN & "' AND CID = '" & MySqlHelper.EscapeString(strCID) & "'")
        If ds.Tables(0).Rows.Count > 0 Then

            ''Update end time
            ClsBusinessEntity6.Lc_BusinessEntity6.UpdateM_table("m_work_data", _
                                            "DATETIME_OUT = '" & end_time & "'", _
                                            "DATE_WORK = '" & strDATE_IN & "' AND CID = '" & MySqlHelper.EscapeString(strCID) & "'")

        Else
            ''insert new data
            ClsBusinessEntity6.Lc_BusinessEntity6.InsertM_table("m_work_data (CID,DATE_WORK,DATETIME_IN,DATETIME_OUT,PROVIDER)", _
                                            "'" & MySqlHelper.EscapeString(strCID) & "'," & _
                                            "'" & strDATE_IN & "'," & _
                                            "'" & end_time & "','','" & MySqlHelper.EscapeString(tmpProvider) & "'")
        End If

        ' The list is refreshed and the prompt reset after every recorded scan.
        ShowData()
        pbPrint.Image = Nothing
        lblInfo.Text = "-  กรุณาวางนิ้วด้านซ้ายลงบนเครื่องสแกน  -"
    End Sub

    ''' <summary>
    ''' Lists today's rows ordered by arrival time; with no rows the list is only cleared.
    ''' </summary>
    Private Sub ShowData()
        Dim strDATE_IN As String = ((CDbl(ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(0, 4)) - 543) & ClsBusiness.Lc_Business.MySQL_Sysdate().ToString.Substring(4, 4))
        Dim ds As DataSet
        ds = ClsBusiness6.Lc_Business6.SELECT_TABLE("*", "m_work_data", " WHERE DATE_WORK = '" & strDATE_IN & "' ORDER BY DATETIME_IN")

        If ds.Tables(0).Rows.Count > 0 Then
            DisplayData(ds)
        Else
            ListView1.Items.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Fills the list one row per record, with a name and position lookup for each row. DATE_WORK
    ''' and both times are adjusted back by adding 543 to the year, then parsed with the current
    ''' culture before formatting. An exception at any row shows a message box and leaves the rows
    ''' already added in place.
    ''' </summary>
    Private Sub DisplayData(ByVal ds As DataSet)
        Dim aryTxt() As String = Nothing
        Dim lvi As ListViewItem
        Dim rowData As DataRow
        Dim strNAME As String = ""

        Try
            ''ทำการเคลียร์ Listview
            ListView1.Items.Clear()

            For i = 0 To ds.Tables(0).Rows.Count - 1 'Loop for all row in table

                rowData = ds.Tables(0).Rows(i)

                strNAME = ClsBusiness.Lc_Business.SELECT_NAME_USER_CID(rowData("CID"))

                lvi = ListView1.Items.Add(rowData("CID")) 'CID
                lvi.SubItems.Add(strNAME)
                lvi.SubItems.Add(ClsBusiness.Lc_Business.SELECT_NAME_POSITION(rowData("PROVIDER")))
                lvi.SubItems.Add(Date.ParseExact(((CDbl(rowData("DATE_WORK").ToString.Substring(0, 4)) + 543) & rowData("DATE_WORK").ToString.Substring(4, 4)), "yyyyMMdd", System.Globalization.CultureInfo.CurrentCulture).ToString("d MMM yyyy"))
                lvi.SubItems.Add(Date.ParseExact(((CDbl(rowData("DATETIME_IN").ToString.Substring(0, 4)) + 543) & rowData("DATETIME_IN").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("HH:mm:ss"))
                ' An empty DATETIME_OUT means no departure has been recorded yet, so the cell is
                ' left blank.
                If rowData("DATETIME_OUT") <> "" Then
                    lvi.SubItems.Add(Date.ParseExact(((CDbl(rowData("DATETIME_OUT").ToString.Substring(0, 4)) + 543) & rowData("DATETIME_OUT").ToString.Substring(4, 10)), "yyyyMMddHHmmss", System.Globalization.CultureInfo.CurrentCulture).ToString("HH:mm:ss"))
                Else
                    lvi.SubItems.Add("")
                End If

                ' Rows at even indexes 0, 2, 4 and so on get the tinted background.
                If (lvi.Index Mod 2 = 0) Then
                    lvi.BackColor = Color.MintCream
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error002", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
