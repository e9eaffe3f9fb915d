' Resolves a card format name and, unless intKind is 1, loads card printing settings from the
' SystemSet table into the shared DefCard fields. The name comes from the argument or, when that
' is empty, from a fixed node in set.xml. The name is then used to build the keys for the
' ProCardPrint lookups. These queries use the global connection cnnGlobal, so it must be open
' before the full path runs.
Imports ADODB

Partial Module modGlobalFunction

    Public Function getCardFormat(Optional ByVal intKind As Integer = 0, Optional ByVal CardFormatName As String = "") As String
        If CardFormatName = "" Then
            xmlInfo.Load(Application.StartupPath & "\set.xml")
            ' The node is found by position only: the second top-level child, its sixth child,
            ' then that child's fourteenth child. Reordering set.xml changes which value is read.
            getCardFormat = xmlInfo.ChildNodes.Item(1).ChildNodes.Item(5).ChildNodes.Item(13).InnerText
        Else
            getCardFormat = CardFormatName
        End If
        ' With intKind 1 only the name is returned and DefCard is left unchanged.
        If intKind = 1 Then Exit Function

        Dim rs As New ADODB.Recordset, strSql As String

        strSql = "select Value1,Value2 from SystemSet where kind='CardPrintCount'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        ' Values are applied only when exactly one row matches, so zero or duplicate rows keep the
        ' earlier DefCard values. A null field is skipped, while a non-numeric one falls back to a
        ' default such as count 1.
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If IsNumeric(rs.Fields(0).Value) Then
                    DefCard.intCardCount = rs.Fields(0).Value
                Else
                    DefCard.intCardCount = 1
                End If
            End If

            If Not IsDBNull(rs.Fields(1).Value) Then
                If IsNumeric(rs.Fields(1).Value) Then
                    DefCard.intCardInterv = rs.Fields(1).Value
                Else
                    DefCard.intCardInterv = 0
                End If
            End If

        End If
        rs.Close()

        strSql = "select Value1,Value2 from SystemSet where kind='CardPrintLeftATop'"
        rs.Open(strSql, cnnGlobal, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockOptimistic)
        If rs.RecordCount = 1 Then
            If Not IsDBNull(rs.Fields(0).Value) Then
                If IsNumeric(rs.Fields(0).Value) Then
                    DefCard.intCardLeft = rs.Fields(0).Value
                Else
                    DefCard.intCardLeft = 1
                End If
            End If

            If Not IsDBNull(rs.Fields(1).Value) Then
                If IsNumeric(rs.Fields(1).Value) Then
                    DefCard.intCardTop = rs.Fields(1).Value
                Else
                    DefCard.intCardTop = 0
                End If
            End If
        End If
        rs.Close()
        '--------------------------------
        If GetFirstRecord("select Value4 from SystemSet where Kind='ProCardPrint" & Replace(getCardFormat, "'", "''") & "'", 0, 0) = "1" Then
            DefCard.intPrintOtherName = 1
        Else
            DefCard.intPrintOtherName = 0
        End If

        DefCard.intProCardPrint = GetFirstRecord("select Value1 from SystemSet where Kind='ProCardPrint" & Replace(getCardFormat, "'", "''") & "'", 1, 0)

        If DefCard.intProCardPrint < 0 Then DefCard.intProCardPrint = 0

        DefCard.intProCardOneLine = GetFirstRecord("select Value2 from SystemSet where Kind='ProCardPrint" & Replace(getCardFormat, "'", "''") & "'", 1, 0)

        ' A zero or negative per-line count falls back to 10.
        If DefCard.intProCardOneLine <= 0 Then DefCard.intProCardOneLine = 10
    End Function

End Module
