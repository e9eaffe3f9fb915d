Partial Public Class frmSearch
    Inherits System.Windows.Forms.Form

    '日期格式种类（getDateAndTime 的第一个参数）
    Private Enum [getType]
        ''' <summary>
        ''' The only member; the form passes it as getDateAndTime's first argument before appending
        ''' times.
        ''' </summary>
        type_Smalldate = 7
    End Enum
End Class
