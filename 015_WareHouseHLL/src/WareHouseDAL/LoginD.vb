Imports System.Data.SqlClient

Namespace Global.WareHouseDAL

    '登录的数据访问：用户（Users）与在职员工（Employ）
    Public Class LoginD

        '按用户名（登录名、员工姓名或别名）和密码查在职用户，第一列为匹配的个数
        Public Function Login(ByVal UName As String, ByVal UPass As String, ByVal strConn As String) As DataTable
            ' Returns a one-row, one-column table holding the number of matching users. The
            ' password must equal Users.UPass, and the name may match the login name, the employee
            ' name or the other name. Only employees whose Worked value is '在职' are counted, so
            ' the count can be above one when a name matches several rows.
            Return Query("select count(Users.ID) from Users,Employ where Users.PID=Employ.ID and Worked='在职' and Users.UPass=@UPass" & _
                         " and (Users.UName=@UName or Employ.Name=@UName or Employ.OtherName=@UName)", strConn, UName, UPass)
        End Function

        '员工ID、用户ID、姓名（别名）、部门、密码
        Public Function GetUserInfo(ByVal UName As String, ByVal ConStr As String) As DataTable
            ' Columns are positional: 0 employee ID, 1 user ID, 2 other name, 3 department, 4
            ' password, with nulls in the last three turned into empty strings. The result is
            ' empty when no employee who is still working matches, and it has several rows when
            ' the name matches more than one. The empty @UPass is passed only because Query always
            ' binds both parameters.
            Return Query("select Employ.ID,Users.ID,Isnull(Employ.OtherName,''),Isnull(Employ.Dept,''),Isnull(Users.UPass,'') from Users,Employ" & _
                         " where Users.PID=Employ.ID and Worked='在职' and (Users.UName=@UName or Employ.Name=@UName or Employ.OtherName=@UName)", ConStr, UName, "")
        End Function

        Private Function Query(ByVal strSQL As String, ByVal strConn As String, ByVal UName As String, ByVal UPass As String) As DataTable
            Dim dt As New DataTable
            Using conn As New SqlConnection(strConn)
                Dim ada As New SqlDataAdapter(strSQL, conn)
                ada.SelectCommand.Parameters.AddWithValue("@UName", UName)
                ada.SelectCommand.Parameters.AddWithValue("@UPass", UPass)
                ada.Fill(dt)
            End Using
            Return dt
        End Function
    End Class
End Namespace
