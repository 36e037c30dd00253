' Stand-in for the maker's licence and update web service (wschk.Service1): answers the update check with its version and refuses every code.
Imports System.Net
Imports System.Security
Imports System.Text

Module Program

    Private Const Ns As String = "http://tempuri.org/"

    Sub Main(args As String())
        Dim port As Integer = 8731
        Dim version As String = "26.02.0001"
        If args.Length > 0 Then port = CInt(args(0))
        If args.Length > 1 Then version = args(1)

        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Console.WriteLine("LicenceService listening on http://127.0.0.1:" & port & "/ (version " & version & ", activation codes always refused)")

        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Handle(ctx, version)
            Catch ex As Exception
                Console.Error.WriteLine("request failed: " & ex.Message)
            Finally
                ctx.Response.Close()
            End Try
        Loop
    End Sub

    Private Sub Handle(ctx As HttpListenerContext, version As String)
        ' The client names the operation in its SOAPAction header; every other request is taken as pwdUpdPwd.
        Dim op As String = If(ctx.Request.Headers("SOAPAction").Contains("getVersion"), "getVersion", "pwdUpdPwd")

        ' pwdUpdPwd never looks at the code: the answer is always a refusal.
        Dim result As String = If(op = "getVersion",
                                  "ver:" & version & "-" & DateTime.Today.ToString("yyyy-MM-dd"),
                                  "NotFound")
        Console.WriteLine(op & " -> " & result)
        Reply(ctx, "<" & op & "Response xmlns=""" & Ns & """><" & op & "Result>" &
              SecurityElement.Escape(result) & "</" & op & "Result></" & op & "Response>")
    End Sub

    Private Sub Reply(ctx As HttpListenerContext, inner As String)
        Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"">" &
            "<soap:Body>" & inner & "</soap:Body></soap:Envelope>"
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(xml)
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
