'视频采集（拍照取图）
Public Class ClassVedioCapture
End Class
