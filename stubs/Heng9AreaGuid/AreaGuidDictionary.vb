' Stand-in for the Heng9AreaGuid library (Heng9AreaGuid.AreaGuidDictionary), the dictionary of administrative areas
' that 004_OBVATOR's area pickers walk: country → province → city (→ county). The areas are read from AreaGuid.txt
' beside the program: one line per province, "国家|省:市,市,…", a city may carry its counties as "市(县/县/…)".
' Built into the program that uses it (Compile Include), under its own namespace.
Namespace Global.Heng9AreaGuid
    Public Class AreaGuid
        Public Guid As System.Guid = System.Guid.NewGuid()
        Private strName As String
        Public Children As New List(Of AreaGuid)

        Public Sub New(ByVal strDisplayName As String)
            strName = strDisplayName
        End Sub

        Public ReadOnly Property DisplayName() As String
            Get
                Return strName
            End Get
        End Property

        Friend Function GetChild(ByVal strDisplayName As String) As AreaGuid
            For Each child As AreaGuid In Children
                If child.DisplayName = strDisplayName Then Return child
            Next
            Dim area As New AreaGuid(strDisplayName)
            Children.Add(area)
            Return area
        End Function
    End Class

    Public Class AreaGuidDictionary
        Private Shared lstCountry As List(Of AreaGuid)

        Public Sub New()
            If lstCountry IsNot Nothing Then Exit Sub
            lstCountry = New List(Of AreaGuid)
            Dim root As New AreaGuid("")
            Dim strFile As String = System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "AreaGuid.txt")
            If Not System.IO.File.Exists(strFile) Then Exit Sub
            For Each strLine As String In System.IO.File.ReadAllLines(strFile, System.Text.Encoding.UTF8)
                If strLine.Trim = "" Or strLine.IndexOf("|") < 0 Or strLine.IndexOf(":") < 0 Then Continue For
                Dim country As AreaGuid = root.GetChild(strLine.Substring(0, strLine.IndexOf("|")).Trim)
                Dim strRest As String = strLine.Substring(strLine.IndexOf("|") + 1)
                Dim province As AreaGuid = country.GetChild(strRest.Substring(0, strRest.IndexOf(":")).Trim)
                For Each strCity As String In strRest.Substring(strRest.IndexOf(":") + 1).Split(","c)
                    If strCity.Trim = "" Then Continue For
                    Dim strCounties As String = ""
                    If strCity.IndexOf("(") > 0 Then
                        strCounties = strCity.Substring(strCity.IndexOf("(") + 1).TrimEnd(")"c)
                        strCity = strCity.Substring(0, strCity.IndexOf("("))
                    End If
                    Dim city As AreaGuid = province.GetChild(strCity.Trim)
                    For Each strCounty As String In strCounties.Split("/"c)
                        If strCounty.Trim <> "" Then city.GetChild(strCounty.Trim)
                    Next
                Next
            Next
            lstCountry = root.Children
        End Sub

        '国家（名称如 "China"）；没有时返回一个没有下级的区域
        Public Function GetAreaByCountryName(ByVal strCountry As String) As AreaGuid
            For Each country As AreaGuid In lstCountry
                If String.Compare(country.DisplayName, strCountry, True) = 0 Then Return country
            Next
            Return New AreaGuid(strCountry)
        End Function
    End Class
End Namespace
