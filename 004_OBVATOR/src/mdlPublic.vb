' Holds one row of workload data for an order (department, employee, tooth position, procedure,
' order numbers and dates) behind get/set pairs, plus a small two-level XML settings store bound
' to one file. XmlOperate's constructor makes sure the file can be opened, creating it with an
' empty root if not, and then loads it into memory. Save and Read find the root's child named
' BaseNodeName and then that child's child named NodeName. Both expect the root element to be
' named XML, whatever Root was passed when the file was created. Save writes the whole document
' back to the file on each call.
Imports System.Xml
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Data.SqlClient


Public Class WorkLoadDetail
    ''' <summary>
    ''' 部门名称
    ''' </summary>
    Private departmentName As String
    ''' <summary>
    ''' 员工名称
    ''' </summary>
    Private employeeName As String
    ''' <summary>
    ''' 牙位名称
    ''' </summary>
    Private toothName As String
    ''' <summary>
    ''' 牙位数
    ''' </summary>
    Private toothCount As Integer
    ''' <summary>
    ''' 流程名称
    ''' </summary>
    Private procedureName As String
    ''' <summary>
    ''' 流程工作量
    ''' </summary>
    Private procedureCount As Double
    ''' <summary>
    ''' 订单号
    ''' </summary>
    Private orderNo As String
    ''' <summary>
    ''' 订单接收日期
    ''' </summary>
    Private orderAcceptDate As DateTime
    ''' <summary>
    ''' 订单交付日期
    ''' </summary>
    Private orderDeliverDate As DateTime
    ''' <summary>
    ''' 订单完成日期
    ''' </summary>
    Private orderFinishDate As DateTime
    ''' <summary>
    ''' 订单客户编号
    ''' </summary>
    Private orderCustomerNo As String
    ''' <summary>
    ''' 订单老编号
    ''' </summary>
    Private orderOldNo As String
    ''' <summary>
    ''' Strings start empty and counts start at zero, so the getters never return Nothing. Dates set
    ''' to Nothing become DateTime.MinValue (0001-01-01 00:00:00), so an unset date can be detected
    ''' by comparing against that value.
    ''' </summary>
    Public Sub New()
        departmentName = ""
        employeeName = ""
        toothName = ""
        toothCount = 0
        procedureName = ""
        procedureCount = 0.0
        orderNo = ""
        orderFinishDate = Nothing
        orderAcceptDate = Nothing
        orderDeliverDate = Nothing
        orderCustomerNo = ""
        orderOldNo = ""
    End Sub
    ''' <summary>
    ''' 设置订单老编号
    ''' </summary>
    ''' <param name="_orderOldNo">订单老编号</param>
    Public Sub setOrderOldNo(ByVal _orderOldNo As String)
        Me.orderOldNo = _orderOldNo
    End Sub
    ''' <summary>
    ''' 得到订单老编号
    ''' </summary>
    ''' <returns>返回string的订单老编号</returns>
    Public Function getOrderOldNO() As String
        Return Me.orderOldNo
    End Function
    ''' <summary>
    ''' 设置订单客户编号
    ''' </summary>
    ''' <param name="_orderCustomerNo">订单客户编号</param>
    Public Sub setOrderCustomerNo(ByVal _orderCustomerNo As String)
        Me.orderCustomerNo = _orderCustomerNo
    End Sub
    ''' <summary>
    ''' 得到订单客户编号
    ''' </summary>
    ''' <returns>返回string的订单客户编号</returns>
    Public Function getOrderCustomerNo() As String
        Return Me.orderCustomerNo
    End Function
    ''' <summary>
    ''' 设置订单完成时间
    ''' </summary>
    ''' <param name="_orderFinishDate">订单完成时间</param>
    Public Sub setOrderFinishDate(ByVal _orderFinishDate As DateTime)
        Me.orderFinishDate = _orderFinishDate
    End Sub
    ''' <summary>
    ''' 得到订单完成时间
    ''' </summary>
    ''' <returns>返回DateTime的订单完成时间</returns>
    Public Function getOrderFinishDate() As DateTime
        Return Me.orderFinishDate
    End Function
    ''' <summary>
    ''' 设置订单交付日期
    ''' </summary>
    ''' <param name="_orderDeliverDate">订单交付日期</param>
    Public Sub setOrderDeliverDate(ByVal _orderDeliverDate As DateTime)
        Me.orderDeliverDate = _orderDeliverDate
    End Sub
    ''' <summary>
    ''' 得到订单交付日期
    ''' </summary>
    ''' <returns>返回DateTime的订单交付日期</returns>
    Public Function getOrderDeliverDate() As DateTime
        Return Me.orderDeliverDate
    End Function
    ''' <summary>
    ''' 设置订单接收时间
    ''' </summary>
    ''' <param name="_orderAcceptDate">订单接收时间</param>
    Public Sub setOrderAcceptDate(ByVal _orderAcceptDate As DateTime)
        Me.orderAcceptDate = _orderAcceptDate
    End Sub
    ''' <summary>
    ''' 得到订单接收时间
    ''' </summary>
    ''' <returns>返回DateTime的订单接收时间</returns>
    Public Function getOrderAcceptDate() As DateTime
        Return Me.orderAcceptDate
    End Function
    ''' <summary>
    ''' 设置订单编号
    ''' </summary>
    ''' <param name="_orderNo">订单编号</param>
    Public Sub setOrderNo(ByVal _orderNo As String)
        Me.orderNo = _orderNo
    End Sub
    ''' <summary>
    ''' 得到订单编号
    ''' </summary>
    ''' <returns>返回string的订单编号</returns>
    Public Function getOrderNo() As String
        Return Me.orderNo
    End Function
    ''' <summary>
    ''' 设置流程工作量
    ''' </summary>
    ''' <param name="_procedureCount">流程工作量</param>
    Public Sub setProcedureCount(ByVal _procedureCount As Double)
        ' Kept as Double so fractional workloads such as 0.5 survive.
        Me.procedureCount = _procedureCount
    End Sub
    ''' <summary>
    ''' 得到流程工作量
    ''' </summary>
    ''' <returns>返回Double的流程工作量</returns>
    Public Function getProcedureCount() As Double
        Return Me.procedureCount
    End Function
    ''' <summary>
    ''' 设置流程名称
    ''' </summary>
    ''' <param name="_procedureName">流程名称</param>
    Public Sub setProcedureName(ByVal _procedureName As String)
        Me.procedureName = _procedureName
    End Sub
    ''' <summary>
    ''' 得到流程名称
    ''' </summary>
    ''' <returns>返回string的流程名称</returns>
    Public Function getProcedureName() As String
        Return Me.procedureName
    End Function
    ''' <summary>
    ''' 设置牙位数
    ''' </summary>
    ''' <param name="_toothCount">牙位数</param>
    Public Sub setToothCount(ByVal _toothCount As Object)
        ' CInt accepts any Object, such as a data-row field: "3" becomes 3, and 2.5 rounds to
        ' even, giving 2. DBNull or non-numeric text throws InvalidCastException.
        Me.toothCount = CInt(_toothCount)
    End Sub
    ''' <summary>
    ''' 得到牙位数
    ''' </summary>
    ''' <returns>返回string的牙位数</returns>
    Public Function getToothCount() As String
        ' Stored as Integer but handed back as text, e.g. 4 becomes "4".
        Return CStr(Me.toothCount)
    End Function
    ''' <summary>
    ''' 设置牙位名称
    ''' </summary>
    ''' <param name="_toothName">牙位名称</param>
    Public Sub setToothName(ByVal _toothName As String)
        Me.toothName = _toothName
    End Sub
    ''' <summary>
    ''' 得到牙位名称
    ''' </summary>
    ''' <returns>返回string的牙位名称</returns>
    Public Function getToothName() As String
        Return Me.toothName
    End Function
    ''' <summary>
    ''' 设置员工名称
    ''' </summary>
    ''' <param name="_employeeName">员工名称</param>
    Public Sub setEmployeeName(ByVal _employeeName As String)
        Me.employeeName = _employeeName
    End Sub
    ''' <summary>
    ''' 得到员工名称
    ''' </summary>
    ''' <returns>返回string的员工名称</returns>
    Public Function getEmployeeName() As String
        Return Me.employeeName
    End Function
    ''' <summary>
    ''' 设置部门名称
    ''' </summary>
    ''' <param name="_departmentName">部门名称</param>
    Public Sub setDepartmentName(ByVal _departmentName As String)
        Me.departmentName = _departmentName
    End Sub
    ''' <summary>
    ''' 得到部门名称
    ''' </summary>
    ''' <returns>返回string的部门名称</returns>
    Public Function getDepartmentName() As String
        Return Me.departmentName
    End Function
End Class


''' <summary>
''' Keeps one XmlDocument in memory that stays paired with one file path. XmlText, Save and Read all
''' need XmlDoc, which the constructor assigns only when it succeeds and sets IsOK to True.
''' </summary>
Public Class XmlOperate

    Private XmlDoc As XmlDocument
    Private XmlFile As String

    Public ReadOnly Property XmlFileName() As String
        Get
            Return XmlFile
        End Get
    End Property

    Public ReadOnly Property XmlText() As String
        Get
            Return XmlDoc.InnerXml
        End Get
    End Property

    Public Sub New(ByVal FileName As String, Optional ByVal Root As String = "XML", Optional ByRef IsOK As Boolean = False)
        ' IsOK is ByRef so the caller learns the outcome. It and XmlFile stay False and empty
        ' unless the file is opened or created.
        IsOK = False
        XmlFile = ""

        Dim XMLReader As XmlReader = Nothing

        Try
            ' Opening a reader and reading the first node tests that the file exists and begins
            ' with parsable XML. Any exception here goes to the Catch block, which builds a new
            ' file in its place.
            XMLReader = New XmlTextReader(FileName)
            XMLReader.Read()
        Catch ex As Exception
            If XMLReader Is Nothing = False Then
                XMLReader.Close()
            End If

            ' If creating the file also fails, the constructor returns early with IsOK False and
            ' XmlDoc left Nothing. The Finally block still closes the reader.
            If Create(FileName, Root) = False Then Return
        Finally
            If XMLReader Is Nothing = False Then
                XMLReader.Close()
            End If
        End Try

        IsOK = True
        XmlFile = FileName

        ' Load parses the whole file, so malformed content after the first node, which the probe
        ' did not check, throws here.
        XmlDoc = New XmlDocument
        XmlDoc.Load(XmlFile)
    End Sub

    Public Function Create(ByVal FileName As String, Optional ByVal Root As String = "XML") As Boolean
        Dim XMLWrite As XmlTextWriter = Nothing

        Try
            ' Passing Nothing as the encoding writes UTF-8, and any existing file at FileName is
            ' overwritten.
            XMLWrite = New XmlTextWriter(FileName, Nothing)
            XMLWrite.Formatting = System.Xml.Formatting.Indented

            XMLWrite.WriteStartDocument()
            XMLWrite.WriteComment(FileName & "\Settings")
            ' Writes an empty root, e.g. Root "XML" gives <XML />. Later writes nest sections and
            ' keys under it.
            XMLWrite.WriteStartElement(Root)
            XMLWrite.WriteEndElement()
            XMLWrite.WriteEndDocument()

            XMLWrite.Flush()
            XMLWrite.Close()
        Catch ex As Exception
            ' Errors are shown in a message box and reported through the False return value
            ' instead of being rethrown.
            MsgBox("Create - " & ex.Message)
            Return False
        Finally
            ' Closes the writer when an exception stopped the Try block before its own Close.
            If XMLWrite Is Nothing = False Then
                XMLWrite.Close()
                XMLWrite = Nothing
            End If
        End Try

        Return True
    End Function

    Public Function Save(ByVal BaseNodeName As String, ByVal NodeName As String, _
            ByVal NodeValue As String) As Boolean
        ' If the root is not named XML, SelectSingleNode returns Nothing and reading ChildNodes
        ' throws.
        Dim XmlNodeList As XmlNodeList = XmlDoc.SelectSingleNode("XML").ChildNodes
        ' IsAddBaseNode stays True when no section named BaseNodeName exists. IsAddBaseElement
        ' stays True when the section exists but has no NodeName child.
        Dim IsAddBaseNode As Boolean = True, IsAddBaseElement As Boolean = True

        ' Only the first section with a matching name is searched, and only its first matching key
        ' is updated. Later duplicates are left as they are.
        For Each XmlNode As XmlNode In XmlNodeList
            If XmlNode.Name = BaseNodeName Then
                For Each XmlNodeSub As XmlNode In XmlNode.ChildNodes
                    If XmlNodeSub.Name = NodeName Then
                        XmlNodeSub.InnerText = NodeValue

                        IsAddBaseElement = False

                        Exit For
                    End If
                Next

                IsAddBaseNode = False

                Exit For
            End If
        Next

        ' Section missing: build a section holding the key and append it to the root. Example:
        ' Save("DB", "Server", "s1") on <XML /> yields <XML><DB><Server>s1</Server></DB></XML>.
        If IsAddBaseNode = True Then
            Dim BaseXmlNode As XmlNode = XmlDoc.SelectSingleNode("XML")
            Dim BaseXmlElement As XmlElement = XmlDoc.CreateElement(BaseNodeName)

            Dim NodeXmlElement As XmlElement = XmlDoc.CreateElement(NodeName)
            NodeXmlElement.InnerText = NodeValue

            BaseXmlElement.AppendChild(NodeXmlElement)
            BaseXmlNode.AppendChild(BaseXmlElement)
        ElseIf IsAddBaseElement = True Then
            ' Item returns the first child element with that name, which is the same section the
            ' loop found.
            Dim BaseXmlElement As XmlElement = XmlDoc.SelectSingleNode("XML").Item(BaseNodeName)
            Dim NodeXmlElement As XmlElement = XmlDoc.CreateElement(NodeName)
            NodeXmlElement.InnerText = NodeValue

            BaseXmlElement.AppendChild(NodeXmlElement)
        End If

        ' The file is rewritten on every call, even when only an existing value changed.
        ' Exceptions from Save propagate to the caller, so True is the only value returned.
        XmlDoc.Save(XmlFile)

        Return True
    End Function

    ''' <summary>
    ''' Uses the same lookup as Save and returns the text of the first matching key in the first
    ''' matching section.
    ''' </summary>
    Public Function Read(ByVal BaseNodeName As String, ByVal NodeName As String) As String
        Dim XmlNodeList As XmlNodeList = XmlDoc.SelectSingleNode("XML").ChildNodes

        For Each XmlNode As XmlNode In XmlNodeList
            If XmlNode.Name = BaseNodeName Then
                For Each XmlNodeSub As XmlNode In XmlNode.ChildNodes
                    If XmlNodeSub.Name = NodeName Then
                        Return XmlNodeSub.InnerText
                    End If
                Next

                ' If the first matching section lacks the key, later sections with the same name
                ' are not checked.
                Exit For
            End If
        Next

        ' A missing section or key returns an empty string, which looks the same as a stored empty
        ' value.
        Return ""
    End Function
End Class
