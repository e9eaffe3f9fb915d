Imports DirectX.Capture

'视频采集（拍照取图）
Public Class ClassVedioCapture
    ''' <summary>
    ''' This is a field initializer, so it runs each time a ClassVedioCapture is constructed.
    ''' </summary>
    Private CaptureDevices As New Filters       '本机的视频、音频采集设备；没有摄像头时列表为空
End Class
