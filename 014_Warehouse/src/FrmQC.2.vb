Imports System.Data.SqlClient
Imports WareHouseHLL.CreateRecord

Partial Public Class FrmQC
    Inherits System.Windows.Forms.Form


#Region " Windows 窗体设计器生成的代码 "

#End Region
End Class
