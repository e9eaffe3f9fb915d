' Supports warehouse login by passing queries to a shared WareHouseDAL.LoginD instance and reading
' the first row of each returned DataTable. ReadInfo separately fills ByRef settings strings from
' fixed positions in an XML file.
Option Explicit On
Imports WareHouseDAL
Imports System.Data.SqlClient
Imports System.Xml

Public Class LoginH

    Dim WHD As New WareHouseDAL.LoginD
    Public Function UserLogin(ByVal UName As String, ByVal UPass As String, ByVal strConn As String) As Boolean
        Dim BRet As Boolean
        Dim Dt As New DataTable
        Dt = WHD.Login(UName, UPass, strConn)

        If Dt.Rows.Count = 0 Then
            BRet = False
        Else
            ' Login succeeds only when the first column of the first row is positive, e.g. 1; a
            ' value of 0 fails.
            If Dt.Rows(0).Item(0) > 0 Then
                BRet = True
            Else
                BRet = False
            End If
        End If

        Return BRet
    End Function
    Public Sub ReadInfo(ByVal XML As String, ByRef UName As String, ByRef UPass As String, ByRef dbServer As String, ByRef dbName As String, ByRef dbUser As String, ByRef dbPWD As String, ByRef IsSave As String)
        Dim gXmlDoc As XmlDataDocument = New XmlDataDocument
        ' With no resolver, external resources referenced by the file are not fetched.
        gXmlDoc.XmlResolver = Nothing
        gXmlDoc.Load(XML)

        ' Values are read by position: children 4 to 11 of the second top-level node feed the
        ' outputs, so reordering the file's elements changes which value lands where.
        UName = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(5).InnerText
        UPass = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(6).InnerText
        IsSave = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(4).InnerText
        dbServer = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(8).InnerText
        dbName = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(9).InnerText
        dbUser = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(10).InnerText
        dbPWD = gXmlDoc.ChildNodes.Item(1).ChildNodes.Item(11).InnerText

    End Sub
    Public Sub GetUserInfo(ByVal UName As String, ByRef gEID As Integer, ByRef gUserID As String, _
                        ByRef gUserName As String, ByRef gUserDept As String, ByRef gUserPass As String, ByVal ConStr As String)

        Dim dt As New DataTable
        dt = WHD.GetUserInfo(UName, ConStr)
        ' With no matching row, the ByRef arguments keep the values the caller passed in.
        If dt.Rows.Count > 0 Then
            gEID = dt.Rows(0).Item(0)
            gUserID = dt.Rows(0).Item(1)
            gUserName = dt.Rows(0).Item(2)
            gUserDept = dt.Rows(0).Item(3)
            gUserPass = dt.Rows(0).Item(4)
        End If

    End Sub

End Class
