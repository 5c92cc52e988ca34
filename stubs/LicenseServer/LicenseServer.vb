' Stand-in for the licence web service that the proxy com/fenvivia/www/Reference.vb calls. It
' answers the ActivateProduct SOAP call, always with an empty key and an ErrorMessage saying that
' activation is refused. Start it with the loopback prefix to listen on, for example:
'     mono LicenseServer.exe http://127.0.0.1:8731/

Module LicenseServer

    Private Const REFUSAL As String = "Activation is refused: this licence service issues no activation keys."

    Sub Main(ByVal args() As String)
        Dim listener As New HttpListener
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("Licence service stand-in listening on " & args(0))

        Do
            Dim context As HttpListenerContext = listener.GetContext()
            If context.Request.Headers("SOAPAction") = """http://tempuri.org/ActivateProduct""" Then
                Dim bytBody() As Byte = Text.Encoding.UTF8.GetBytes( _
                    "<?xml version=""1.0"" encoding=""utf-8""?>" & _
                    "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & _
                    "<ActivateProductResponse xmlns=""http://tempuri.org/"">" & _
                    "<ActivateProductResult /><ErrorMessage>" & REFUSAL & "</ErrorMessage>" & _
                    "</ActivateProductResponse></soap:Body></soap:Envelope>")
                context.Response.ContentType = "text/xml; charset=utf-8"
                context.Response.OutputStream.Write(bytBody, 0, bytBody.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        Loop
    End Sub

End Module
