Imports System.IO
Imports System.Xml
Imports Warehouse

' The login form fills in the saved name and password only where regedit.xml's SavePass says Yes.
Public Class LoginRememberTests
    Inherits WarehouseTest

    ''' <summary>
    ''' The base class has already written regedit.xml; this overwrites only SavePass and the saved
    ''' credentials. The form is created afterwards so it reads the edited file when shown, and Show
    ''' returns at once so the test can read the boxes.
    ''' </summary>
    Private Function ShowLogin(ByVal savePass As String) As frmLogin
        Dim file As String = Path.Combine(Application.StartupPath, "regedit.xml")
        Dim doc As New XmlDocument
        doc.Load(file)
        doc.DocumentElement("SavePass").InnerText = savePass
        doc.DocumentElement("UserName").InnerText = "wang"
        doc.DocumentElement("UserPass").InnerText = "pw1"
        doc.Save(file)
        Dim login As New frmLogin
        login.Show()
        Return login
    End Function

    <Fact>
    Public Sub SavedNameAndPasswordAreFilledIn()
        Using login As frmLogin = ShowLogin("Yes")
            Assert.Equal("wang", login.txtName.Text)
            Assert.Equal("pw1", login.txtPass.Text)
        End Using
    End Sub

    <Fact>
    Public Sub NotSavedLeavesThemEmpty()
        Using login As frmLogin = ShowLogin("No")
            ' With "No" the boxes stay empty even though the file still holds a name and password.
            Assert.Equal("", login.txtName.Text)
            Assert.Equal("", login.txtPass.Text)
        End Using
    End Sub
End Class
