' Web shop stand-in: stands for the web shop's SOAP service "km_server" (km_server.php, SOAP 1.1
' RPC/encoded as BrabeLio's KitchenWS.km_server client sends it) and, at a second path, for the licence
' server "ktch_serv" (stubs/licence/ktch_serv.vb). It listens on 127.0.0.1 only and never calls out.
'
' Usage: mono webshop.exe [port] [data folder]          (defaults 8085, /tmp/webshop-stub/data)
'   POST /km_server.php          the 54 km_server operations (km_server.vb says what each stores and answers)
'   POST /ktch_serv.php          the licence server: always refuses
'   POST /place_order[?store=n]  a web customer places an order: the body is the order's records (below),
'                                for store n (default 1); the answer is the order's web ID
'   GET  /store.xml              everything that has arrived so far
' The store is kept in memory and written after each request to <data folder>/store.xml, and read
' back from there at start.
'
' Record framing of order_log and place_order (the record layouts are those clsWebOrder.vb reads):
' one record per line, lines separated by LF (a CR before it is dropped), each line = a two-letter
' record type and then the fixed-width record:
'   CU the customer: web ID 20, local customer ID 10, e-mail 100, password 50
'   CC one of the customer's addresses (clsWebOrderCustomerContact, 1010 + optional 240)
'   OR the order (clsWebOrderOrder, 165 + optional 97)
'   OL an order line (clsWebOrderOrderLine), followed by its own records:
'   OV variations, OT toppings, OF ingredients, OB bundle items
' order_last_log(store, verification): the web IDs of the store's orders waiting for the shop (not yet
'   answered by flag_order_log), one per line (LF), oldest first, "" when none; store "0" or "" means
'   every store. order_log(web ID, verification) gives one order's records and changes nothing, so
'   the shop's timer asks for the waiting ones again until it answers them.
' order_last_log_v2(store, verification): the same orders with their records: for each order a line
'   "WO<web ID>" and then its records as order_log gives them.
' Orders start waiting (status 0); order_last_log_v2 hands them to the shop (status 1);
' flag_order_log sets the status the shop sends (2 accepted with minutes, 7 out for delivery, 8 voided,
' 9 delivered); move_order_log hands an order to another store, waiting again.
Imports System.IO
Imports System.Net
Imports System.Text

Module Program

    Private ReadOnly m_nsEnv As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly m_nsXsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Private ReadOnly m_nsXsd As XNamespace = "http://www.w3.org/2001/XMLSchema"

    Public g_Store As XElement
    Private m_sStoreFile As String

    Sub Main(ByVal args As String())
        Dim l_Port As Integer = If(args.Length > 0, CInt(args(0)), 8085)
        Dim l_Data As String = If(args.Length > 1, args(1), "/tmp/webshop-stub/data")
        Directory.CreateDirectory(l_Data)
        m_sStoreFile = Path.Combine(l_Data, "store.xml")
        g_Store = If(File.Exists(m_sStoreFile), XElement.Load(m_sStoreFile), New XElement("km_server"))

        Dim l_Listener As New HttpListener
        l_Listener.Prefixes.Add("http://127.0.0.1:" & l_Port.ToString & "/")
        l_Listener.Start()
        Console.WriteLine("web shop stand-in on http://127.0.0.1:" & l_Port.ToString & "/km_server.php and /ktch_serv.php, data in " & l_Data)
        While True
            Dim l_Context As HttpListenerContext = l_Listener.GetContext()
            Try
                m_Handle(l_Context)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
                Try
                    m_Reply(l_Context, 500, "text/plain", ex.Message)
                Catch
                End Try
            End Try
        End While
    End Sub

    Private Sub m_Handle(ByVal oContext As HttpListenerContext)
        Dim sBody As String
        Using l_Reader As New StreamReader(oContext.Request.InputStream, Encoding.UTF8)
            sBody = l_Reader.ReadToEnd()
        End Using

        Select Case oContext.Request.Url.AbsolutePath.ToLowerInvariant
            Case "/km_server.php", "/ktch_serv.php"
                Dim xCall As XElement = XElement.Parse(sBody).Element(m_nsEnv + "Body").Elements.First
                Dim sOp As String = xCall.Name.LocalName
                Console.WriteLine(oContext.Request.Url.AbsolutePath & " " & sOp)
                Try
                    Dim sResult As String
                    If oContext.Request.Url.AbsolutePath.ToLowerInvariant = "/km_server.php" Then
                        sResult = g_KmServer(xCall)
                        m_Save()
                    Else
                        sResult = g_KtchServ(xCall)
                    End If
                    Dim xResponse As New XElement(sOp & "Response")
                    If sResult IsNot Nothing Then xResponse.Add(New XElement("return", New XAttribute(m_nsXsi + "type", "xsd:string"), sResult))
                    m_Reply(oContext, 200, "text/xml; charset=utf-8", m_Envelope(xResponse))
                Catch ex As Exception
                    Console.WriteLine(ex.ToString)
                    m_Reply(oContext, 500, "text/xml; charset=utf-8", m_Envelope(New XElement(m_nsEnv + "Fault",
                        New XElement("faultcode", "SOAP-ENV:Server"), New XElement("faultstring", ex.Message))))
                End Try
            Case "/place_order"
                Dim sStore As String = If(oContext.Request.QueryString("store"), "1")
                Dim sWID As String = g_PlaceOrder(sBody, sStore)
                m_Save()
                Console.WriteLine("order " & sWID & " placed for store " & sStore)
                m_Reply(oContext, 200, "text/plain", sWID)
            Case "/store.xml"
                m_Reply(oContext, 200, "text/xml; charset=utf-8", g_Store.ToString)
            Case Else
                m_Reply(oContext, 404, "text/plain", "not found")
        End Select
    End Sub

    ''' <summary>
    ''' A SOAP 1.1 envelope around one Body element.
    ''' </summary>
    Private Function m_Envelope(ByVal xContent As XElement) As String
        Dim xEnvelope As New XElement(m_nsEnv + "Envelope",
            New XAttribute(XNamespace.Xmlns + "SOAP-ENV", m_nsEnv.NamespaceName),
            New XAttribute(XNamespace.Xmlns + "xsd", m_nsXsd.NamespaceName),
            New XAttribute(XNamespace.Xmlns + "xsi", m_nsXsi.NamespaceName),
            New XAttribute(m_nsEnv + "encodingStyle", "http://schemas.xmlsoap.org/soap/encoding/"),
            New XElement(m_nsEnv + "Body", xContent))
        Return "<?xml version=""1.0"" encoding=""UTF-8""?>" & xEnvelope.ToString(SaveOptions.DisableFormatting)
    End Function

    Private Sub m_Reply(ByVal oContext As HttpListenerContext, ByVal iStatus As Integer, ByVal sType As String, ByVal sText As String)
        Dim aBytes As Byte() = New UTF8Encoding(False).GetBytes(sText)
        oContext.Response.StatusCode = iStatus
        oContext.Response.ContentType = sType
        oContext.Response.ContentLength64 = aBytes.Length
        oContext.Response.OutputStream.Write(aBytes, 0, aBytes.Length)
        oContext.Response.Close()
    End Sub

    Private Sub m_Save()
        g_Store.Save(m_sStoreFile)
    End Sub

End Module
