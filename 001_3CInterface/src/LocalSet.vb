' Keeps a small settings file, LocalSetting.xml beside the executable, whose root holds positional
' h1–h8 elements for a card kind, two on/off flags and two date options, and also reads a printer
' name from set.xml. The read overloads create the default file when it is absent, and the two
' longer ones also pad a short root before reading. The save methods load, overwrite fixed
' positions and save, so they need the file to exist already. Every access is by child index,
' never by element name, so reader and writer positions must stay in step.
Imports System.Xml
Imports System.IO


Public Class LocalSet
    Public Function IsFileExists() As Boolean
        If File.Exists(Application.StartupPath + "\LocalSetting.xml") = True Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' Writes a fresh default file, replacing any existing one: h1 (the card kind read by the
    ''' getters) is empty and h2–h8 are "1". A first read therefore yields IsAuto and IsPreView
    ''' True, DateStandard 1 and DateKind 1.
    ''' </summary>
    Public Sub CreateXml()
        Dim xmlDoc As XmlDocument
        Dim xmlDcl As XmlDeclaration
        Dim xmlRoot As XmlElement
        Dim xmlElm1 As XmlElement
        Dim xmlElm2 As XmlElement
        Dim xmlElm3 As XmlElement
        Dim xmlElm4 As XmlElement
        Dim xmlElm5 As XmlElement
        Dim xmlElm6 As XmlElement
        Dim xmlElm7 As XmlElement
        Dim xmlElm8 As XmlElement


        xmlDoc = New XmlDocument
        xmlDcl = xmlDoc.CreateXmlDeclaration("1.0", "utf-8", "")
        xmlDoc.AppendChild(xmlDcl)
        xmlRoot = xmlDoc.CreateElement("item")
        xmlDoc.AppendChild(xmlRoot)

        xmlElm1 = xmlDoc.CreateElement("h1")
        xmlElm1.InnerText = ""
        xmlRoot.AppendChild(xmlElm1)

        xmlElm2 = xmlDoc.CreateElement("h2")
        xmlElm2.InnerText = "1"
        xmlRoot.AppendChild(xmlElm2)

        xmlElm3 = xmlDoc.CreateElement("h3")
        xmlElm3.InnerText = "1"
        xmlRoot.AppendChild(xmlElm3)

        xmlElm4 = xmlDoc.CreateElement("h4")
        xmlElm4.InnerText = "1"
        xmlRoot.AppendChild(xmlElm4)


        xmlElm5 = xmlDoc.CreateElement("h5")
        xmlElm5.InnerText = "1"
        xmlRoot.AppendChild(xmlElm5)

        xmlElm6 = xmlDoc.CreateElement("h6")
        xmlElm6.InnerText = "1"
        xmlRoot.AppendChild(xmlElm6)

        xmlElm7 = xmlDoc.CreateElement("h7")
        xmlElm7.InnerText = "1"
        xmlRoot.AppendChild(xmlElm7)


        xmlElm8 = xmlDoc.CreateElement("h8")
        xmlElm8.InnerText = "1"
        xmlRoot.AppendChild(xmlElm8)

        xmlDoc.Save(Application.StartupPath + "\LocalSetting.xml")

    End Sub


    Private Sub DeleteXml()
        File.Delete(Application.StartupPath + "\LocalSetting.xml")
    End Sub

    ''' <summary>
    ''' Returns the card kind and two flags. Only the exact trimmed text "1" counts as True, so
    ''' empty, "0" or "true" all give False.
    ''' </summary>
    Public Sub Get3CCardKind_LocalSetting(ByRef CardKind As String, ByRef IsAuto As Boolean, ByRef IsPreView As Boolean)
        If IsFileExists() = False Then
            CreateXml()
        End If
        Dim tmp As String
        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "\LocalSetting.xml")

        ' A well-formed file has exactly two top-level nodes, the declaration and the root. All
        ' reads below take the root as ChildNodes(1), so the declaration must stay first.
        If xmlDoc.ChildNodes.Count <> 2 Then
            DeleteXml()
        Else
            Dim TotalItem As Integer = 8
            Dim ChildCount As Integer
            ChildCount = xmlDoc.ChildNodes(1).ChildNodes.Count


            ' Pads a short root with empty elements appended at the end, named counting down from
            ' h8. With five children, i runs from 0 to 3 and h8, h7, h6, h5 are added. Because
            ' reads are positional, the added names matter less than the indexes they make
            ' available.
            If ChildCount < TotalItem Then
                For i As Integer = 0 To TotalItem - ChildCount
                    Dim xmlElm As System.Xml.XmlElement
                    xmlElm = xmlDoc.CreateElement("h" & (TotalItem - i).ToString)
                    xmlElm.InnerText = ""
                    xmlDoc.ChildNodes(1).AppendChild(xmlElm)
                Next
            End If


            ' Persisting the padded tree lets later loads find the extra positions, including the
            ' Save methods, which never pad.
            xmlDoc.Save(Application.StartupPath + "\LocalSetting.xml")
        End If

        CardKind = xmlDoc.ChildNodes(1).ChildNodes(0).InnerText.Trim

        tmp = ""
        tmp = xmlDoc.ChildNodes(1).ChildNodes(1).InnerText.Trim


        If tmp.Length = 0 Then
            IsAuto = False
        Else
            Select Case tmp
                Case "1"
                    IsAuto = True
                Case Else
                    IsAuto = False
            End Select
        End If

        tmp = xmlDoc.ChildNodes(1).ChildNodes(2).InnerText.Trim
        If tmp.Length = 0 Then
            IsPreView = False
        Else
            Select Case tmp
                Case "1"
                    IsPreView = True
                Case Else
                    IsPreView = False
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the three-value overload, plus reading the two date options from positions
    ''' 3 and 4.
    ''' </summary>
    Public Sub Get3CCardKind_LocalSetting(ByRef CardKind As String, ByRef IsAuto As Boolean, ByRef IsPreView As Boolean, ByRef DateKind As Integer, ByRef DateStandard As Integer)
        If IsFileExists() = False Then
            CreateXml()
        End If
        Dim tmp As String
        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "\LocalSetting.xml")

        If xmlDoc.ChildNodes.Count <> 2 Then
            DeleteXml()
        Else
            Dim TotalItem As Integer = 8
            Dim ChildCount As Integer
            ChildCount = xmlDoc.ChildNodes(1).ChildNodes.Count


            If ChildCount < TotalItem Then
                For i As Integer = 0 To TotalItem - ChildCount
                    Dim xmlElm As System.Xml.XmlElement
                    xmlElm = xmlDoc.CreateElement("h" & (TotalItem - i).ToString)
                    xmlElm.InnerText = ""
                    xmlDoc.ChildNodes(1).AppendChild(xmlElm)
                Next
            End If


            xmlDoc.Save(Application.StartupPath + "\LocalSetting.xml")
        End If


        CardKind = xmlDoc.ChildNodes(1).ChildNodes(0).InnerText.Trim

        tmp = ""
        tmp = xmlDoc.ChildNodes(1).ChildNodes(1).InnerText.Trim


        If tmp.Length = 0 Then
            IsAuto = False
        Else
            Select Case tmp
                Case "1"
                    IsAuto = True
                Case Else
                    IsAuto = False
            End Select
        End If

        tmp = xmlDoc.ChildNodes(1).ChildNodes(2).InnerText.Trim
        If tmp.Length = 0 Then
            IsPreView = False
        Else
            Select Case tmp
                Case "1"
                    IsPreView = True
                Case Else
                    IsPreView = False
            End Select
        End If

        ' Empty falls back to 2, "2" and "1" map to themselves, and any other text gives 0; for
        ' example, "7" yields DateStandard 0.
        tmp = xmlDoc.ChildNodes(1).ChildNodes(3).InnerText.Trim
        If tmp.Length = 0 Then
            DateStandard = 2
        Else
            Select Case tmp
                Case "2"
                    DateStandard = 2
                Case "1"
                    DateStandard = 1
                Case Else
                    DateStandard = 0
            End Select
        End If

        ' Empty or "1" gives DateKind 1; anything else, such as "0", gives 0.
        tmp = xmlDoc.ChildNodes(1).ChildNodes(4).InnerText.Trim
        If tmp.Length = 0 Then
            DateKind = 1
        Else
            Select Case tmp
                Case "1"
                    DateKind = 1
                Case Else
                    DateKind = 0
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Reads only position 0 and skips the count check and padding, so it relies on the root having
    ''' at least one child.
    ''' </summary>
    Public Sub Get3CCardKind_LocalSetting(ByRef CardKind As String)
        If IsFileExists() = False Then
            CreateXml()
        End If

        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "\LocalSetting.xml")

        CardKind = xmlDoc.ChildNodes(1).ChildNodes(0).InnerText.Trim

    End Sub

    ''' <summary>
    ''' Reads set.xml, not LocalSetting.xml: the text of the twelfth child of the root's sixth child
    ''' (the card printer).
    ''' </summary>
    Public Sub LoadPrinterName(ByRef PrinterName As String)
        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "/set.xml")
        ' The text is returned untrimmed, unlike the LocalSetting values.
        PrinterName = xmlDoc.ChildNodes(1).ChildNodes(5).ChildNodes(11).InnerText

    End Sub

    ''' <summary>
    ''' Writes the three values verbatim as strings. Readers treat only "1" as True, so callers
    ''' should pass "1" or "0" rather than Boolean text. The file is loaded, not created, so it must
    ''' already exist, as it does after any Get call.
    ''' </summary>
    Public Sub Save3CCardSetting(ByVal CardKind As String, ByVal IsAuto As String, ByVal IsPreView As String)

        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "\LocalSetting.xml")

        xmlDoc.ChildNodes(1).ChildNodes(0).InnerText = CardKind
        xmlDoc.ChildNodes(1).ChildNodes(1).InnerText = IsAuto
        xmlDoc.ChildNodes(1).ChildNodes(2).InnerText = IsPreView
        xmlDoc.Save(Application.StartupPath + "\LocalSetting.xml")

    End Sub

    Public Sub Save3CCardSetting_DateStandard(ByVal DateStandard As Integer)

        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "\LocalSetting.xml")

        ' Stored as decimal text; 1 and 2 read back unchanged, and any other integer reads back as
        ' 0.
        xmlDoc.ChildNodes(1).ChildNodes(3).InnerText = CStr(DateStandard)
        xmlDoc.Save(Application.StartupPath + "\LocalSetting.xml")

    End Sub

    Public Sub Save3CCardSetting_DateKind(ByVal DateKind As Integer)

        Dim xmlDoc As New XmlDocument
        xmlDoc.Load(Application.StartupPath + "\LocalSetting.xml")

        ' Only 1 survives a read unchanged; every other value reads back as 0.
        xmlDoc.ChildNodes(1).ChildNodes(4).InnerText = CStr(DateKind)
        xmlDoc.Save(Application.StartupPath + "\LocalSetting.xml")

    End Sub

End Class
