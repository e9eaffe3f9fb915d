' Loads pictures tied to a provider's ware name, decodes each non-null image into a new ucPicView
' and places them on the form three per row. PicAmount, leftPic and topPic carry the layout
' position from one PlacePicture call to the next.
Imports ADODB
Imports System.IO
Public Class frmPerviewPic
    Inherits System.Windows.Forms.Form

#Region "窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        'Windows 窗体设计器支持所必需的
        InitializeComponent()

    End Sub

#End Region
    Public WareNameStr As String = ""
    Public ProviderStr As String = ""
    Private PicAmount As Integer = 1
    Private leftPic As Integer = 0
    Private topPic As Integer = 10

    Private Sub frmPerviewPic_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetPPic()
    End Sub

    Private Sub GetPPic()
        Dim rsPic As New ADODB.Recordset
        ' Apostrophes are doubled so names containing them stay inside the SQL string literals.
        Dim sqlStr As String = "select ppicture from ProvidePicture where id in(select PPid from ProvideWareName where PWName='" & Replace(Me.WareNameStr, "'", "''") & "' and PID in (select id from Provide where Name='" & Replace(Me.ProviderStr, "'", "''") & "'))"
        rsPic.Open(sqlStr, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rsPic.RecordCount > 0 Then
            For i As Integer = 0 To rsPic.RecordCount - 1
                ' Null picture fields are skipped, and they do not advance the layout.
                If Not IsDBNull(rsPic.Fields("PPicture").Value) Then
                    Dim picnew As New ucPicView
                    Dim Bytpic() As Byte
                    Bytpic = rsPic.Fields("PPicture").Value
                    picnew.PictureBox.Image = Image.FromStream(New MemoryStream(Bytpic))
                    PlacePicture(picnew)
                End If
                rsPic.MoveNext()
            Next
        End If
        rsPic.Close()
    End Sub

    Private Sub PlacePicture(ByRef picnew As ucPicView)
        ' With width w: pictures 1, 2 and 3 get left 30, 32+w and 34+2w; picture 4 starts a new
        ' row at left 30.
        If PicAmount Mod 3 = 1 Then
            leftPic = 30
        ElseIf PicAmount Mod 3 = 2 Then
            leftPic = leftPic + picnew.Width + 2
        Else
            leftPic = leftPic + picnew.Width + 2
        End If
        If PicAmount Mod 3 = 1 And PicAmount <> 1 Then
            topPic = topPic + picnew.Height + 2
        End If
        picnew.Left = leftPic
        ' AutoScrollPosition.Y is zero or negative, which keeps rows aligned when the form has
        ' been scrolled.
        picnew.Top = topPic + AutoScrollPosition.Y
        picnew.Name = "Picnew " & PicAmount
        Me.Controls.Add(picnew)
        PicAmount += 1
    End Sub
End Class
