' Licence server stand-in: stands for the licence unlock service "ktch_serv" (BrabeLio's client
' wsUnlock.ktch_serv in KitchenWS/Reference.vb), served by the web shop stand-in's program
' (stubs/webshop, path /ktch_serv.php). It always refuses: get_unlock answers an empty text, which is
' never the caller's challenge, so an activation over the internet always fails. It holds no key.
Module KtchServ

    ''' <summary>
    ''' Answers one ktch_serv operation (the RPC element of the request): get_message has no result
    ''' (Nothing), get_unlock refuses with "".
    ''' </summary>
    Public Function g_KtchServ(ByVal xCall As XElement) As String
        Select Case xCall.Name.LocalName
            Case "get_message"
                Return Nothing
            Case "get_unlock"
                Return ""
        End Select
        Throw New ArgumentException("ktch_serv has no operation " & xCall.Name.LocalName)
    End Function

End Module
