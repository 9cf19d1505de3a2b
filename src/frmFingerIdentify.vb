' Identifies a user by fingerprint against stored templates and hands back the matched CID. On
' load, the form reads database settings into the G_DB…6 globals, then fills two pairs of parallel
' lists from the print1 and print2 columns. Only after that does it start a background thread. The
' thread opens the first reader and loops: capture, convert to an FMD, search list 1, then list 2.
' UI changes are marshalled with BeginInvoke, and a match sets vfgCID and closes the form.
' FormClosing clears bContinueIdentify and cancels the capture to stop the loop, and timer1
' restores the prompt held in its Tag after a failed search.
Imports FenvaTro.ClsBusiness6
Imports DPUruNet

Public Class frmFingerIdentify
    Public dataSet As DataSet

    ''' <summary>
    ''' Index i here and index i in userIdList1 come from the same row, so a position returned by
    ''' Comparison.Identify maps straight to a CID. A row with only print2 adds to the second pair
    ''' alone, so the two pairs can have different lengths and orderings.
    ''' </summary>
    Dim fmdListPrint1 As New List(Of Fmd)
    Dim fmdListPrint2 As New List(Of Fmd)

    Dim userIdList1 As New List(Of String)
    Dim userIdList2 As New List(Of String)

    ''' <summary>
    ''' Used by both the worker thread and FormClosing.
    ''' </summary>
    Dim fpReader As Reader
    Dim threadIdentify As System.Threading.Thread
    ''' <summary>
    ''' Loop condition for IdentifyThread. It is set True in Load before the thread starts and set
    ''' False in FormClosing.
    ''' </summary>
    Dim bContinueIdentify As Boolean

    Private Sub IdentifyThread()
        ' Only the first reader found is used. This runs on the worker thread, so Close goes
        ' through BeginInvoke.
        Dim readers As ReaderCollection = ReaderCollection.GetReaders()
        If readers.Count > 0 Then
            fpReader = readers(0)
        Else
            fpReader = Nothing
        End If
        If fpReader Is Nothing Then
            MessageBox.Show("ไม่พบเครื่องสแกนลายนิ้วมือ โปรดตรวจสอบการเชื่อมต่อเครื่องอีกครั้ง")
            BeginInvoke(Sub() Close())
            Return
        End If

        Dim readerOpenStatus As Constants.ResultCode = Constants.ResultCode.DP_DEVICE_FAILURE  'init to failure condition
        readerOpenStatus = fpReader.Open(Constants.CapturePriority.DP_PRIORITY_COOPERATIVE)
        If readerOpenStatus <> Constants.ResultCode.DP_SUCCESS Then
            BeginInvoke(Sub()
                            MessageBox.Show("ไม่สามารถเปิดอุปกรณ์ได้ โปรดตรวจสอบการเชื่อมต่อเครื่องอีกครั้งหรือเครื่องอ่านอาจถูกใช้งานกับโปรแกรมอื่นอยู่")
                            Close()
                        End Sub)
            Return
        End If

        Dim capturedFmdList As New List(Of Fmd)
        While bContinueIdentify
            Dim idResult As IdentifyResult
            Dim FingerData As DPUruNet.Fmd

            ' GetStatus refreshes the reader state before fpReader.Status is read below.
            Dim readerStatusResult As Constants.ResultCode = fpReader.GetStatus()
            If readerStatusResult <> Constants.ResultCode.DP_SUCCESS Then
                MessageBox.Show("การสแกนล้มเหลว")
                BeginInvoke(Sub() Close())
                Exit While
            End If
            ' For the busy, calibration and other non-ready states, the loop just comes around
            ' again; only the Ready state reaches Capture.
            If fpReader.Status.Status = Constants.ReaderStatuses.DP_STATUS_BUSY Then
                MessageBox.Show("อุปกรณ์กำลังใช้งาน โปรดลองอีกครั้ง")
            ElseIf fpReader.Status.Status = Constants.ReaderStatuses.DP_STATUS_NEED_CALIBRATION Then
                fpReader.Calibrate()
            ElseIf fpReader.Status.Status <> Constants.ReaderStatuses.DP_STATUS_READY Then
                MessageBox.Show("อุปกรณ์ไม่พร้อมใช้งาน โปรดลองอีกครั้ง")
            Else
                ' Captures at the first resolution the reader reports.
                Dim captureResult As CaptureResult = fpReader.Capture(Constants.Formats.Fid.ISO, Constants.CaptureProcessing.DP_IMG_PROC_DEFAULT, -1, fpReader.Capabilities.Resolutions(0))
                If captureResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                    MessageBox.Show("การสแกนล้มเหลว")
                    BeginInvoke(Sub() Close())
                    Exit While
                End If

                ' A canceled capture, such as one interrupted by CancelCapture in FormClosing,
                ' ends the loop so the reader is disposed below.
                If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_CANCELED Then
                    'Capture or Streaming was canceled, just quit
                    Exit While
                End If

                ' Unlike a bad scan, a timeout or missing finger stops the thread entirely, so no
                ' further captures happen while the form stays open.
                If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_TIMED_OUT Or captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_NO_FINGER Then
                    MessageBox.Show("หมดเวลาสแกน")
                    Exit While
                End If

                If captureResult.Quality = Constants.CaptureQuality.DP_QUALITY_FAKE_FINGER Then
                    MessageBox.Show("ลองอีกครั้ง อาจไม่ใช่นิ้วที่ตรงกัน")
                Else
                    ' Create bitmap
                    Dim bitmap As Bitmap = CreateBitmap(captureResult.Data.Views(0).RawImage, captureResult.Data.Views(0).Width, captureResult.Data.Views(0).Height)
                    ' Shows a copy scaled to the picture box size.
                    pbPrint.Image = New Bitmap(bitmap, pbPrint.Width, pbPrint.Height)

                    ' Extract features 
                    Dim resultConversion As DataResult(Of Fmd) = FeatureExtraction.CreateFmdFromFid(captureResult.Data, Constants.Formats.Fmd.ISO)
                    If resultConversion.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                        MessageBox.Show("ไม่สามารถสแกนได้ โปรดลองอีกครั้ง")
                        ' A failed conversion skips identification and starts a new capture.
                        Continue While
                    Else
                        BeginInvoke(Sub() lblInfo.Text = "กำลังค้นหา ...")

                        ' List 1 is searched first. A match ends the search here; no match, or an
                        ' empty list, falls through to list 2.
                        If fmdListPrint1.Count > 0 Then
                            idResult = Comparison.Identify(resultConversion.Data, 0, fmdListPrint1, 21475, 4)
                            If idResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                                MessageBox.Show("การค้นหาล้มเหลว")
                                BeginInvoke(Sub()
                                                lblInfo.Text = "-  กรุณาวางนิ้วด้านซ้ายลงบนเครื่องสแกนอีกครั้ง  -"
                                                timer1.Tag = "-  กรุณาวางนิ้วด้านซ้ายลงบนเครื่องสแกนอีกครั้ง  -"
                                                timer1.Enabled = True
                                            End Sub)
                                Continue While
                            End If
                            If idResult.Indexes.Length >= 1 Then
                                BeginInvoke(Sub()
                                                lblInfo.BackColor = Color.LightGreen
                                                ' Indexes(0)(0) is the position of the first
                                                ' candidate within fmdListPrint1, which is also its
                                                ' position in userIdList1.
                                                lblInfo.Text = userIdList1(idResult.Indexes(0)(0))
                                                vfgCID = lblInfo.Text
                                                Close()
                                            End Sub)
                                ' Gives the UI thread time to run Close. Its FormClosing clears
                                ' bContinueIdentify, so the While test fails on the next pass.
                                System.Threading.Thread.Sleep(1000)
                                Continue While
                            End If
                        End If

                        ' Reached when list 1 is empty or gave no candidate.
                        If fmdListPrint2.Count > 0 Then
                            idResult = Comparison.Identify(resultConversion.Data, 0, fmdListPrint2, 21475, 4)
                            If idResult.ResultCode <> Constants.ResultCode.DP_SUCCESS Then
                                MessageBox.Show("การค้นหาล้มเหลว")
                                Continue While
                            End If

                            ' No candidate: the label turns red, and timer1 later restores the
                            ' prompt stored in its Tag.
                            If idResult.Indexes.Length = 0 Then
                                BeginInvoke(Sub()
                                                lblInfo.BackColor = Color.Red
                                                lblInfo.Text = "การค้นหาล้มเหลว"
                                                timer1.Tag = "-  กรุณาวางนิ้วด้านขวาลงบนเครื่องสแกนอีกครั้ง  -"
                                                timer1.Enabled = True
                                            End Sub)
                                System.Threading.Thread.Sleep(1000)
                                GoTo outTry

                            ElseIf idResult.Indexes.Length >= 1 Then
                                BeginInvoke(Sub()
                                                lblInfo.BackColor = Color.LightGreen
                                                lblInfo.Text = userIdList2(idResult.Indexes(0)(0))
                                                vfgCID = lblInfo.Text
                                                Close()
                                            End Sub)
                                System.Threading.Thread.Sleep(1000)
                                GoTo outTry

                            Else
                                GoTo outTry
                            End If

                        Else
                            ' An empty list 2 reports failure even when list 1 was searched
                            ' without a match.
                            BeginInvoke(Sub()
                                            lblInfo.BackColor = Color.Red
                                            lblInfo.Text = "การค้นหาล้มเหลว"
                                            timer1.Tag = "-  กรุณาวางนิ้วด้านขวาลงบนเครื่องสแกนอีกครั้ง  -"
                                            timer1.Enabled = True
                                        End Sub)
                        End If

' End of one capture attempt; the loop then captures again.
outTry:
                    End If
                End If
            End If

        End While
        ' Runs whenever the loop exits, whether by cancel, timeout or error.
        fpReader.Dispose()
        fpReader = Nothing
    End Sub

    ''' <summary>
    ''' Clearing the flag first means the loop stops once the cancelled capture returns. Join waits
    ''' at most 3 seconds, and the thread is a background thread.
    ''' </summary>
    Private Sub frmFingerIdentify_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        bContinueIdentify = False

        If Not IsNothing(fpReader) Then
            fpReader.CancelCapture()
            fpReader.Dispose()
        End If

        If Not (threadIdentify Is Nothing) Then
            threadIdentify.Join(3000)
        End If
    End Sub

    ''' <summary>
    ''' One-shot: it restores the prompt from Tag, clears the preview, and disables itself until a
    ''' failed search enables it again.
    ''' </summary>
    Private Sub timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer1.Tick
        lblInfo.BackColor = Color.FromKnownColor(KnownColor.Control)
        lblInfo.Text = timer1.Tag
        pbPrint.Image = Nothing
        timer1.Enabled = False

    End Sub

    ''' <summary>
    ''' Expands an 8-bit grey image to 24bpp by writing each byte into B, G and R, so a grey value
    ''' of 128 becomes 128,128,128. The input is expected to hold width × height bytes.
    ''' </summary>
    Private Function CreateBitmap(ByVal bytes() As Byte, ByVal width As Integer, ByVal height As Integer) As Bitmap
        Dim rgbBytes((bytes.Length * 3) - 1) As Byte

        For i = 0 To bytes.Length - 1
            rgbBytes((i * 3)) = bytes(i)
            rgbBytes((i * 3) + 1) = bytes(i)
            rgbBytes((i * 3) + 2) = bytes(i)
        Next

        Dim bmp As New Bitmap(width, height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        ' Lock and write to the bitmap
        Dim data As System.Drawing.Imaging.BitmapData = bmp.LockBits(New Rectangle(0, 0, bmp.Width, bmp.Height), System.Drawing.Imaging.ImageLockMode.WriteOnly, System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        ' Fill Bitmap pixel information
        If IntPtr.Size = 8 Then
            'For x64 machine
            For i = 0 To bmp.Height - 1
                ' Rows are copied one at a time because Stride is rounded up to a multiple of 4.
                ' For width 357, a source row is 1071 bytes but the bitmap row is 1072, so one
                ' flat copy would skew every row.
                Dim location As New IntPtr(data.Scan0.ToInt64() + data.Stride * i)
                System.Runtime.InteropServices.Marshal.Copy(rgbBytes, i * bmp.Width * 3, location, bmp.Width * 3)
            Next
        Else
            'For x86 machine
            For i = 0 To bmp.Height - 1
                ' On a 32-bit process Scan0 fits in ToInt32, which matches the IntPtr.Size test
                ' above.
                Dim location As New IntPtr(data.Scan0.ToInt32() + data.Stride * i)
                System.Runtime.InteropServices.Marshal.Copy(rgbBytes, i * bmp.Width * 3, location, bmp.Width * 3)
            Next
        End If
        ' Must come before the bitmap is drawn or scaled by the caller.
        bmp.UnlockBits(data)

        Return bmp
    End Function

    Private Sub frmFingerIdentify_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim constr, host, username, password, dbname, port As String
        constr = "" : host = "" : username = "" : password = "" : dbname = "" : port = ""
        Cursor.Current = Cursors.WaitCursor
        Dim citizen, cidctzn, ctzsys, distcode, pid, hsyspid, ctid, brthdate, clinic As String
        citizen = "" : cidctzn = "" : ctzsys = "" : distcode = "" : pid = "" : hsyspid = "" : ctid = "" : brthdate = "" : clinic = ""
        ' If no config row is found, the G_DB…6 globals keep their previous values.
        Dim ds_config As DataSet = Lc_Business.SELECT_TABLE("*", "l_config_mypcu_pro", " WHERE ROWID = '09' ")
        If ds_config.Tables(0).Rows.Count > 0 Then
            host = ds_config.Tables(0).Rows(0).Item("HOST")
            username = ds_config.Tables(0).Rows(0).Item("USERNAME")
            password = ds_config.Tables(0).Rows(0).Item("PASSWORD")
            port = ds_config.Tables(0).Rows(0).Item("PORT")
            dbname = ds_config.Tables(0).Rows(0).Item("DATABASENAME")

            G_DBIPServer6 = host
            G_DBPortServer6 = port
            G_DBUserName6 = username
            G_DBPassword6 = password
            G_DBName6 = dbname
        End If
        Cursor.Current = Cursors.Default

        ' The columns come back as row(0)=CID, row(1)=pin, row(2)=print1, row(3)=print2, and the
        ' indexes below rely on that order.
        Dim ds As DataSet = Lc_Business6.SELECT_TABLE("CID,pin, print1, print2", " m_fingerprint", "")
        For Each row As DataRow In ds.Tables(0).Rows
            ' A null template adds nothing to either list of the pair, which keeps the FMD and CID
            ' lists aligned.
            If Not IsDBNull(row(2)) Then
                Dim fmdXml As String = row(2)
                fmdListPrint1.Add(Fmd.DeserializeXml(fmdXml))
                userIdList1.Add(row(0))
            End If

            If Not IsDBNull(row(3)) Then
                Dim fmdXml As String = row(3)
                fmdListPrint2.Add(Fmd.DeserializeXml(fmdXml))
                userIdList2.Add(row(0))
            End If

        Next

        ' The flag must be True before Start, or the loop would exit at once.
        bContinueIdentify = True
        threadIdentify = New System.Threading.Thread(AddressOf IdentifyThread)
        threadIdentify.IsBackground = True
        threadIdentify.Start()
    End Sub

End Class
