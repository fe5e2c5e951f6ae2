' Stand-in for the DigitalPersona U.are.U SDK (DPUruNet), a fingerprint reader device. No reader is plugged in here:
' GetReaders finds none (and an index past the end gives Nothing), unless a test puts a Reader in ReaderCollection.Attached.
' Such a reader opens, is ready, and answers a capture at once: with no finger laid on it (Reader.Finger) the quality is
' "timed out"; with one, the finger's image. A template (Fmd) is the image's bytes; Identify finds the equal ones.
Namespace DPUruNet
    Public Class Fmd
        Public Bytes As Byte()
        Public Shared Function DeserializeXml(xml As String) As Fmd
            Return New Fmd With {.Bytes = Convert.FromBase64String(Global.System.Xml.Linq.XElement.Parse(xml).Value)}
        End Function
        Public Shared Function SerializeXml(fmd As Fmd) As String
            Return New Xml.Linq.XElement("Fmd", Convert.ToBase64String(fmd.Bytes)).ToString()
        End Function
    End Class
    Public Class Fid
        Public Views As New List(Of View)
        Public Class View
            Public RawImage As Byte(), Width As Integer, Height As Integer
        End Class
        ''' <summary>A finger image: width*height grey bytes, one per pixel.</summary>
        Public Sub New(rawImage As Byte(), width As Integer, height As Integer)
            Views.Add(New View With {.RawImage = rawImage, .Width = width, .Height = height})
        End Sub
    End Class
    Public Class Constants
        Public Enum ResultCode
            DP_SUCCESS
            DP_DEVICE_FAILURE
        End Enum
        Public Enum CapturePriority
            DP_PRIORITY_COOPERATIVE
        End Enum
        Public Enum CaptureProcessing
            DP_IMG_PROC_DEFAULT
        End Enum
        Public Enum CaptureQuality
            DP_QUALITY_GOOD
            DP_QUALITY_TIMED_OUT
            DP_QUALITY_CANCELED
            DP_QUALITY_NO_FINGER
            DP_QUALITY_FAKE_FINGER
        End Enum
        Public Enum ReaderStatuses
            DP_STATUS_READY
            DP_STATUS_BUSY
            DP_STATUS_NEED_CALIBRATION
        End Enum
        Public Class Formats
            Public Enum Fid
                ISO
            End Enum
            Public Enum Fmd
                ISO
            End Enum
        End Class
    End Class
    Public Class DataResult(Of T)
        Public ResultCode As Constants.ResultCode = Constants.ResultCode.DP_DEVICE_FAILURE
        Public Data As T
    End Class
    Public Class CaptureResult
        Inherits DataResult(Of Fid)
        Public Quality As Constants.CaptureQuality
        ''' <summary>The quality, under the name FingerprintCaptureForm2 reads.</summary>
        Public ReadOnly Property Score As Constants.CaptureQuality
            Get
                Return Quality
            End Get
        End Property
    End Class
    Public Class IdentifyResult
        Public ResultCode As Constants.ResultCode = Constants.ResultCode.DP_DEVICE_FAILURE
        Public Indexes As Integer()() = {}
    End Class
    Public Class Capabilities
        Public Resolutions As Integer() = {500}
    End Class
    Public Class ReaderStatus
        Public Status As Constants.ReaderStatuses = Constants.ReaderStatuses.DP_STATUS_READY
    End Class
    Public Class Reader
        Implements IDisposable
        ''' <summary>The finger on the reader, taken by the next capture.</summary>
        Public Finger As Fid
        Public ReadOnly Property Capabilities As New Capabilities
        Public ReadOnly Property Status As New ReaderStatus
        Public Function Open(priority As Constants.CapturePriority) As Constants.ResultCode
            Return Constants.ResultCode.DP_SUCCESS
        End Function
        Public Function GetStatus() As Constants.ResultCode
            Return Constants.ResultCode.DP_SUCCESS
        End Function
        Public Function Calibrate() As Constants.ResultCode
            Status.Status = Constants.ReaderStatuses.DP_STATUS_READY
            Return Constants.ResultCode.DP_SUCCESS
        End Function
        Public Function Capture(format As Constants.Formats.Fid, processing As Constants.CaptureProcessing, timeout As Integer, resolution As Integer) As CaptureResult
            Dim r As New CaptureResult With {.ResultCode = Constants.ResultCode.DP_SUCCESS, .Data = Finger, .Quality = If(Finger Is Nothing, Constants.CaptureQuality.DP_QUALITY_TIMED_OUT, Constants.CaptureQuality.DP_QUALITY_GOOD)}
            Finger = Nothing
            Return r
        End Function
        Public Sub CancelCapture()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
    Public Class ReaderCollection
        Inherits List(Of Reader)
        ''' <summary>Readers a test has plugged in.</summary>
        Public Shared ReadOnly Attached As New List(Of Reader)
        Public Shared Function GetReaders() As ReaderCollection
            Dim c As New ReaderCollection
            c.AddRange(Attached)
            Return c
        End Function
        Default Public Overloads ReadOnly Property Item(index As Integer) As Reader
            Get
                Return If(index < Count, MyBase.Item(index), Nothing)
            End Get
        End Property
    End Class
    Public Class FeatureExtraction
        Public Shared Function CreateFmdFromFid(fid As Fid, format As Constants.Formats.Fmd) As DataResult(Of Fmd)
            Dim r As New DataResult(Of Fmd)
            If fid IsNot Nothing Then r.ResultCode = Constants.ResultCode.DP_SUCCESS : r.Data = New Fmd With {.Bytes = fid.Views(0).RawImage}
            Return r
        End Function
    End Class
    Public Class Comparison
        ''' <summary>Indexes holds {position in fmds, 0} for each template equal to fmd, at most candidates of them.</summary>
        Public Shared Function Identify(fmd As Fmd, thresholdScore As Integer, fmds As IEnumerable(Of Fmd), threshold As Integer, candidates As Integer) As IdentifyResult
            Dim hits As New List(Of Integer())
            Dim i As Integer = 0
            For Each f In fmds
                If hits.Count < candidates AndAlso Linq.Enumerable.SequenceEqual(f.Bytes, fmd.Bytes) Then hits.Add({i, 0})
                i += 1
            Next
            Return New IdentifyResult With {.ResultCode = Constants.ResultCode.DP_SUCCESS, .Indexes = hits.ToArray()}
        End Function
    End Class
End Namespace
