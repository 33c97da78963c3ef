' Web shop stand-in: the operations of the web shop's SOAP service km_server (the 54 of BrabeLio's
' KitchenWS/km_server.vb). Each call is kept in the store (Program.g_Store): one element per row, named
' after its table (the operation's name without "set_"), with a "key" attribute and one attribute per
' part the program sent (str1, lng1, dec1, int1, ..., the verification string included). Reads answer
' from that store. Orders placed by a web customer (g_PlaceOrder) are "order" elements holding their
' records; Program.vb describes their framing.
Module KmServer

    ''' <summary>
    ''' The names of the six header picture slots, as frmWebHeaderImages gives them.
    ''' </summary>
    Private ReadOnly m_HeaderPictures As String() = {"header_bg.jpg", "header_bg1.jpg", "header_bg2.jpg", "header_bg3.jpg", "header_bg4.jpg", "header_bg5.jpg"}

    ''' <summary>
    ''' Runs one km_server operation (the RPC element of the request) and returns its "return" text,
    ''' Nothing for get_message, which has no result.
    ''' </summary>
    Public Function g_KmServer(ByVal xCall As XElement) As String
        Dim sOp As String = xCall.Name.LocalName
        Dim p As Func(Of String, String) = Function(sPart) If(CStr(xCall.Element(sPart)), "")

        Select Case sOp
            Case "get_message"
                Return Nothing
            Case "set_street", "set_postcode"
                ' str1 the shop's ID, lng1 the web ID (0: none yet): the row is found by web ID, else by
                ' the shop's ID, else gets the next web ID; answers "||<web ID>".
                Dim sTable As String = sOp.Substring(4)
                Dim xRow As XElement = m_Row(sTable, "key", p("lng1"))
                If xRow Is Nothing AndAlso p("str1") <> "0" Then xRow = m_Row(sTable, "str1", p("str1"))
                Dim sWID As String = If(xRow IsNot Nothing, xRow.@key, If(p("lng1") <> "0", p("lng1"), m_NextKey(sTable)))
                m_Put(sTable, sWID, xCall)
                Return "||" & sWID
            Case "get_street", "get_street_with_old_id"
                ' By web ID, or by the shop's ID (the "old" one): "||<street name>", "" when unknown.
                Dim xRow As XElement = m_Row("street", If(sOp = "get_street", "key", "str1"), p("str1"))
                Return If(xRow Is Nothing, "", "||" & xRow.@str2)
            Case "set_store"
                m_Put("store", p("lng1"), xCall)
                Return p("lng1")
            Case "get_stores"
                Return String.Join("~", From r In g_Store.Elements("store") Order By CLng(r.@key) Select r.@key & "|" & r.@str1)
            Case "set_foodqty", "set_food_isavailable"
                ' str1 "foodID#value!foodID#value...", lng1 the store: one row per store and food;
                ' answers the number of entries.
                Dim aEntries As String() = p("str1").Split("!"c).Where(Function(s) s.Length > 0).ToArray
                For Each sEntry As String In aEntries
                    Dim aField As String() = sEntry.Split("#"c)
                    m_Put(sOp.Substring(4), p("lng1") & ":" & aField(0), New XElement(sOp, New XElement("store", p("lng1")),
                        New XElement("food", aField(0)), New XElement("value", If(aField.Length > 1, aField(1), ""))))
                Next
                Return aEntries.Length.ToString
            Case "set_all_food_available"
                ' Every food of store lng1 becomes available.
                For Each xRow As XElement In g_Store.Elements("food_isavailable").Where(Function(r) r.@store = p("lng1"))
                    xRow.@value = "1"
                Next
                For Each xRow As XElement In g_Store.Elements("food").Where(Function(r) r.@lng1 = p("lng1"))
                    xRow.@int4 = "1"
                Next
                For Each xRow As XElement In g_Store.Elements("food_availability")
                    xRow.@str2 = "1"
                Next
                m_Put("all_food_available", p("lng1"), xCall)
                Return "1"
            Case "set_database"
                m_Put("database", p("str1"), xCall)
                Return p("str1")
            Case "set_infomail_onlyparent"
                ' Keyed by the customer ID (str3), which is the answer.
                m_Put("infomail_onlyparent", p("str3"), xCall)
                Return p("str3")
            Case "rem_picture"
                g_Store.Elements("picture").Where(Function(r) r.@key = p("str1")).Remove()
                Return "1"
            Case "get_header_picture"
                Return String.Join(",", From s In m_HeaderPictures Select If(m_Row("picture", "key", s) Is Nothing, "0", "1"))
            Case "update_c_log"
                ' The shop's customer ID (str2) of the web customer str1.
                m_Put("customer", p("str1"), xCall)
                Return "1"
            Case "update_cc_log"
                ' Of the web address lng1: the street's web ID lng2, the shop's area ID str1, the
                ' postcode's web ID lng3.
                m_Put("contact", p("lng1"), xCall)
                Return "1"
            Case "order_log"
                Dim xOrder As XElement = m_Row("order", "key", p("lng1"))
                If xOrder Is Nothing Then Return ""
                Return m_Records(xOrder)
            Case "order_last_log", "order_last_log_v2"
                Dim sStore As String = CLng(Val(p("str1"))).ToString
                Dim lWaiting As List(Of XElement) = (From o In g_Store.Elements("order") Where o.@status = "0" AndAlso (sStore = "0" OrElse o.@store = sStore)).ToList
                If sOp = "order_last_log" Then Return String.Join(vbLf, From o In lWaiting Select o.@key)
                For Each xOrder As XElement In lWaiting
                    xOrder.@status = "1"
                Next
                Return String.Join(vbLf, From o In lWaiting Select "WO" & o.@key & vbLf & m_Records(o))
            Case "flag_order_log"
                ' str1 the order's web ID, str2 the status, str4 the minutes.
                Dim xOrder As XElement = m_Row("order", "key", p("str1"))
                If xOrder Is Nothing Then Return "0"
                xOrder.@status = p("str2")
                xOrder.@minutes = p("str4")
                Return "1"
            Case "move_order_log"
                ' Order lng1 goes to store lng2, waiting there.
                Dim xOrder As XElement = m_Row("order", "key", p("lng1"))
                If xOrder Is Nothing Then Return "0"
                xOrder.@store = p("lng2")
                xOrder.@status = "0"
                Return "1"
            Case "clean_log"
                g_Store.Elements("order").Remove()
                Return "1"
        End Select

        If Not sOp.StartsWith("set_") Then Throw New ArgumentException("km_server has no operation " & sOp)
        ' Any other set_*: a row keyed by its first part; the batch forms (*_multi) keep each batch as
        ' it came, numbered.
        Dim sKey As String = If(sOp.EndsWith("_multi"), m_NextKey(sOp.Substring(4)), xCall.Elements.First.Value)
        m_Put(sOp.Substring(4), sKey, xCall)
        Return "1"
    End Function

    ''' <summary>
    ''' Places a web customer's order for a store: sRecords are its records, one a line; the order's
    ''' web ID is read from its OR record. An order with the same web ID is replaced. Returns the web ID.
    ''' </summary>
    Public Function g_PlaceOrder(ByVal sRecords As String, ByVal sStore As String) As String
        sRecords = sRecords.Replace(vbCr, "").Trim(ChrW(10))
        Dim sOR As String = sRecords.Split(ChrW(10)).FirstOrDefault(Function(s) s.StartsWith("OR"))
        If sOR Is Nothing OrElse sOR.Length < 22 Then Throw New ArgumentException("the order has no OR record")
        Dim sWID As String = Long.Parse(sOR.Substring(2, 20).Trim).ToString
        g_Store.Elements("order").Where(Function(r) r.@key = sWID).Remove()
        g_Store.Add(New XElement("order", New XAttribute("key", sWID), New XAttribute("store", CLng(Val(sStore)).ToString),
            New XAttribute("status", "0"), New XAttribute("minutes", ""), New XAttribute("placed", Now.ToString("s")), sRecords))
        Return sWID
    End Function

    ''' <summary>
    ''' The order's records as the web shop now knows them: the shop's customer ID from update_c_log
    ''' in the CU record, the area ID, street and postcode web IDs from update_cc_log in CC records.
    ''' </summary>
    Private Function m_Records(ByVal xOrder As XElement) As String
        Dim lLines As New List(Of String)
        For Each sLine As String In xOrder.Value.Split(ChrW(10))
            If sLine.StartsWith("CU") Then
                Dim xCustomer As XElement = m_Row("customer", "key", m_Field(sLine, 0, 20))
                If xCustomer IsNot Nothing Then sLine = m_Patch(sLine, 20, 10, xCustomer.@str2)
            ElseIf sLine.StartsWith("CC") Then
                Dim xContact As XElement = m_Row("contact", "key", m_Field(sLine, 0, 20))
                If xContact IsNot Nothing Then
                    sLine = m_Patch(sLine, 870, 10, xContact.@str1)
                    sLine = m_Patch(sLine, 1110, 20, xContact.@lng2)
                    sLine = m_Patch(sLine, 1130, 20, xContact.@lng3)
                End If
            End If
            lLines.Add(sLine)
        Next
        Return String.Join(vbLf, lLines)
    End Function

    ''' <summary>
    ''' The trimmed field at iPos (counted in the record, after its two-letter type), as a number's text.
    ''' </summary>
    Private Function m_Field(ByVal sLine As String, ByVal iPos As Integer, ByVal iWidth As Integer) As String
        If sLine.Length < 2 + iPos + iWidth Then Return ""
        Return CLng(Val(sLine.Substring(2 + iPos, iWidth))).ToString
    End Function

    ''' <summary>
    ''' Writes sValue, padded, into the field at iPos of the record; a record too short for it stays.
    ''' </summary>
    Private Function m_Patch(ByVal sLine As String, ByVal iPos As Integer, ByVal iWidth As Integer, ByVal sValue As String) As String
        If sLine.Length < 2 + iPos + iWidth Then Return sLine
        Return sLine.Substring(0, 2 + iPos) & sValue.PadRight(iWidth).Substring(0, iWidth) & sLine.Substring(2 + iPos + iWidth)
    End Function

    Private Function m_Row(ByVal sTable As String, ByVal sAttribute As String, ByVal sValue As String) As XElement
        Return g_Store.Elements(sTable).FirstOrDefault(Function(r) CStr(r.Attribute(sAttribute)) = sValue)
    End Function

    Private Function m_NextKey(ByVal sTable As String) As String
        Return (g_Store.Elements(sTable).Select(Function(r) CLng(Val(r.@key))).DefaultIfEmpty(0).Max() + 1).ToString
    End Function

    ''' <summary>
    ''' Keeps the parts of xCall as the row sKey of sTable, in place of an earlier row with that key.
    ''' </summary>
    Private Sub m_Put(ByVal sTable As String, ByVal sKey As String, ByVal xCall As XElement)
        g_Store.Elements(sTable).Where(Function(r) r.@key = sKey).Remove()
        g_Store.Add(New XElement(sTable, New XAttribute("key", sKey), From e In xCall.Elements Select New XAttribute(e.Name.LocalName, e.Value)))
    End Sub

End Module
