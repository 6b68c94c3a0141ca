' Stand-in for the webcam capture control: no camera can be had here. Each frame
' comes from the image files of the folder that WEBCAM_FRAMES names, in name order
' and round again, or else is a plain frame whose colour changes with its number.

Public Class WebCamCapture
    Inherits UserControl

    Public Event ImageCaptured(ByVal source As Object, ByVal e As WebcamEventArgs)

    Public Property CaptureWidth As Integer = 320
    Public Property CaptureHeight As Integer = 240
    Public Property FrameNumber As ULong
    Public Property TimeToCapture_milliseconds As Integer = 100

    Private WithEvents m_timer As New Timer

    Public Sub Start(ByVal frameNumber As ULong)
        Me.FrameNumber = frameNumber
        m_timer.Interval = TimeToCapture_milliseconds
        m_timer.Start()
    End Sub

    Public Sub [Stop]()
        m_timer.Stop()
    End Sub

    Private Sub m_timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_timer.Tick
        Dim frame As New Bitmap(CaptureWidth, CaptureHeight)
        Dim files As String() = {}
        Dim folder As String = Environment.GetEnvironmentVariable("WEBCAM_FRAMES")
        If Not String.IsNullOrEmpty(folder) Then
            Dim imageTypes As String() = {".bmp", ".gif", ".jpg", ".jpeg", ".png"}
            files = System.IO.Directory.GetFiles(folder).Where(Function(f) imageTypes.Contains(System.IO.Path.GetExtension(f).ToLowerInvariant())).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
        End If
        Using g As Graphics = Graphics.FromImage(frame)
            If files.Length > 0 Then
                Using source As Image = Image.FromFile(files(CInt(FrameNumber Mod CULng(files.Length))))
                    g.DrawImage(source, 0, 0, CaptureWidth, CaptureHeight)
                End Using
            Else
                g.Clear(Color.FromArgb(CInt(FrameNumber * 40UL Mod 256UL), CInt(FrameNumber * 90UL Mod 256UL), 160))
            End If
        End Using
        FrameNumber += 1UL
        RaiseEvent ImageCaptured(Me, New WebcamEventArgs With {.WebCamImage = frame})
    End Sub
End Class

Public Class WebcamEventArgs
    Inherits EventArgs

    Public Property WebCamImage As Image
End Class
