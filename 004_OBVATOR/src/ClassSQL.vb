Imports System.Data.SqlClient

'来料质检的数据访问
Public Class ClassSQL

    ''' <summary>
    ''' SqlConnection does not accept the OLE DB "Provider=" keyword, so it is removed from the
    ''' shared connection string. String.Replace is case-sensitive, so only this exact spelling is
    ''' removed.
    ''' </summary>
    Private Function ConnString() As String
        Return strConStr.Replace("Provider=sqloledb;", "")
    End Function

    '保存一次入厂质检：结果 0 合格，1 让步接收，2 待问，3 退模；lstContent 为质检内容ID，lstQualified 为对应的是否合格
    Public Function SaveIncomingQC(ByVal intMID As Integer, ByVal intResult As Integer, ByVal intOperatorID As Integer, ByVal intIsUpdate As Integer, _
                                   ByVal intFirstInputID As Integer, ByVal lstContent As ArrayList, ByVal lstQualified As ArrayList) As Integer
        Using conn As New SqlConnection(ConnString())
            conn.Open()
            ' The header row and all detail rows share this one transaction, so the inspection is
            ' stored whole or not at all.
            Dim tran As SqlTransaction = conn.BeginTransaction()
            Try
                ' The insert and "select @@identity" run as one batch, so ExecuteScalar returns
                ' the new header ID. QCtime comes from the server clock through getdate().
                Dim cmd As New SqlCommand("insert into TB_IncomingQC (MID,QCtime,QCResult,OperatorID,IsUpdate,FirstInputID) values (@MID,getdate(),@Result,@Operator,@IsUpdate,@First) select @@identity", conn, tran)
                cmd.Parameters.AddWithValue("@MID", intMID)
                cmd.Parameters.AddWithValue("@Result", intResult)
                cmd.Parameters.AddWithValue("@Operator", intOperatorID)
                cmd.Parameters.AddWithValue("@IsUpdate", intIsUpdate)
                cmd.Parameters.AddWithValue("@First", intFirstInputID)
                Dim intID As Integer = CInt(cmd.ExecuteScalar())
                ' lstContent and lstQualified are paired by index, so lstQualified needs at least
                ' as many items as lstContent. An empty lstContent saves only the header row.
                For i As Integer = 0 To lstContent.Count - 1
                    cmd = New SqlCommand("insert into TB_IncomingQCDetail (INQCID,QCContent,IsQualified) values (@ID,@Content,@Qualified)", conn, tran)
                    cmd.Parameters.AddWithValue("@ID", intID)
                    cmd.Parameters.AddWithValue("@Content", lstContent(i))
                    cmd.Parameters.AddWithValue("@Qualified", lstQualified(i))
                    cmd.ExecuteNonQuery()
                Next
                tran.Commit()
                Return intID
            Catch ex As Exception
                ' The rollback also undoes the header insert and any detail rows already written.
                ' Throw passes the original exception on to the caller.
                tran.Rollback()
                Throw
            End Try
        End Using
    End Function
End Class
