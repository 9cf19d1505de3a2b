' Stand-in for the fingerprint reader SDK (DPUruNet). No reader is attached here: GetReaders finds none, a reader
' that is asked anything answers DP_DEVICE_FAILURE, and no capture or feature extraction ever succeeds, so there is never
' a probe to match and the forms take their own "no reader" paths. Nothing here counts a missing reader as a match.
Namespace DPUruNet

    Public Class Constants
        Public Enum ResultCode
            DP_SUCCESS = 0
            DP_FAILURE
            DP_INVALID_PARAMETER
            DP_DEVICE_FAILURE
            DP_INVALID_FID
            DP_INVALID_FMD
        End Enum

        Public Enum ReaderStatuses
            DP_STATUS_READY = 0
            DP_STATUS_BUSY
            DP_STATUS_NEED_CALIBRATION
            DP_STATUS_FAILURE
        End Enum

        Public Enum CapturePriority
            DP_PRIORITY_COOPERATIVE = 2
            DP_PRIORITY_EXCLUSIVE = 4
        End Enum

        Public Enum CaptureProcessing
            DP_IMG_PROC_DEFAULT = 0
        End Enum

        Public Enum CaptureQuality
            DP_QUALITY_GOOD = 0
            DP_QUALITY_TIMED_OUT
            DP_QUALITY_CANCELED
            DP_QUALITY_NO_FINGER
            DP_QUALITY_FAKE_FINGER
        End Enum

        Public Class Formats
            Public Enum Fid
                ANSI
                ISO
            End Enum

            Public Enum Fmd
                ANSI
                ISO
            End Enum
        End Class
    End Class

    ''' <summary>The attached readers: always none.</summary>
    Public Class ReaderCollection
        Inherits List(Of Reader)
        Implements IDisposable

        Public Shared Function GetReaders() As ReaderCollection
            Return New ReaderCollection
        End Function

        ''' <summary>The reader at that position, or Nothing when there is no such reader.</summary>
        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As Reader
            Get
                If index < 0 OrElse index >= Count Then Return Nothing
                Return MyBase.Item(index)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ReaderStatus
        Public Property Status As Constants.ReaderStatuses = Constants.ReaderStatuses.DP_STATUS_FAILURE
    End Class

    Public Class Capabilities
        Public Property Resolutions As Integer() = New Integer() {}
    End Class

    ''' <summary>A reader that is not there: every call reports a device failure.</summary>
    Public Class Reader
        Implements IDisposable

        Public ReadOnly Property Status As New ReaderStatus
        Public ReadOnly Property Capabilities As New Capabilities

        Public Function Open(ByVal priority As Constants.CapturePriority) As Constants.ResultCode
            Return Constants.ResultCode.DP_DEVICE_FAILURE
        End Function

        Public Function GetStatus() As Constants.ResultCode
            Return Constants.ResultCode.DP_DEVICE_FAILURE
        End Function

        Public Function Calibrate() As Constants.ResultCode
            Return Constants.ResultCode.DP_DEVICE_FAILURE
        End Function

        Public Function Capture(ByVal format As Constants.Formats.Fid, ByVal processing As Constants.CaptureProcessing, ByVal timeout As Integer, ByVal resolution As Integer) As CaptureResult
            Return New CaptureResult With {.ResultCode = Constants.ResultCode.DP_DEVICE_FAILURE}
        End Function

        Public Function CancelCapture() As Constants.ResultCode
            Return Constants.ResultCode.DP_SUCCESS
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>One view (image) of a captured finger.</summary>
    Public Class Fiv
        Public Property RawImage As Byte() = New Byte() {}
        Public Property Width As Integer
        Public Property Height As Integer
    End Class

    ''' <summary>A captured finger image.</summary>
    Public Class Fid
        Public ReadOnly Property Views As New List(Of Fiv)
    End Class

    Public Class CaptureResult
        Public Property ResultCode As Constants.ResultCode
        Public Property Quality As Constants.CaptureQuality
        Public Property Data As Fid
    End Class

    Public Class DataResult(Of T)
        Public Property ResultCode As Constants.ResultCode
        Public Property Data As T
    End Class

    Public Class IdentifyResult
        Public Property ResultCode As Constants.ResultCode
        ''' <summary>For each match, the position of the matching template in the list given to Identify.</summary>
        Public Property Indexes As Integer()() = New Integer()() {}
    End Class

    ''' <summary>A stored fingerprint template, kept as the XML it was stored in.</summary>
    Public Class Fmd
        Private ReadOnly mXml As String

        Private Sub New(ByVal xml As String)
            mXml = xml
        End Sub

        Public Shared Function DeserializeXml(ByVal xml As String) As Fmd
            If String.IsNullOrEmpty(xml) Then Throw New ArgumentException("Empty fingerprint template.")
            Return New Fmd(xml)
        End Function

        Friend ReadOnly Property Xml As String
            Get
                Return mXml
            End Get
        End Property
    End Class

    ''' <summary>Template extraction needs the SDK's algorithm, which this stand-in does not have.</summary>
    Public Class FeatureExtraction
        Public Shared Function CreateFmdFromFid(ByVal fid As Fid, ByVal format As Constants.Formats.Fmd) As DataResult(Of Fmd)
            Return New DataResult(Of Fmd) With {.ResultCode = Constants.ResultCode.DP_INVALID_FID}
        End Function
    End Class

    Public Class Comparison
        ''' <summary>
        ''' Finds the templates in the list that are the very same template as the probe (a dissimilarity of 0).
        ''' A missing probe matches nothing.
        ''' </summary>
        Public Shared Function Identify(ByVal probe As Fmd, ByVal probeView As Integer, ByVal candidates As IEnumerable(Of Fmd), ByVal threshold As Integer, ByVal maxResults As Integer) As IdentifyResult
            If probe Is Nothing OrElse candidates Is Nothing Then Return New IdentifyResult With {.ResultCode = Constants.ResultCode.DP_INVALID_PARAMETER}
            Dim found As New List(Of Integer())
            Dim i As Integer = 0
            For Each candidate As Fmd In candidates
                If found.Count >= maxResults Then Exit For
                If candidate IsNot Nothing AndAlso candidate.Xml = probe.Xml Then found.Add(New Integer() {i, 0})
                i += 1
            Next
            Return New IdentifyResult With {.ResultCode = Constants.ResultCode.DP_SUCCESS, .Indexes = found.ToArray()}
        End Function
    End Class

End Namespace
