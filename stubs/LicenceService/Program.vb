' Stand-in for the maker's licence and update web service (the SOAP service that
' wschk.Service1 in src/wschk/Reference.vb calls), which can't be had.
' It answers the two operations the program uses, on 127.0.0.1 only:
'   getVersion -> "ver:<version>-<date>" (the version given on the command line)
'   pwdUpdPwd  -> "NotFound", whatever the code: it ALWAYS REFUSES activation codes,
'                 so the program's edition never becomes premium through it.
' Usage: mono LicenceService.exe [port] [version]   (defaults: 8731, 26.02.0001)
Imports System.IO
Imports System.Net
Imports System.Security
Imports System.Text

Module Program

    Private Const Ns As String = "http://tempuri.org/"

    Function Main(args As String()) As Integer
        Dim port As Integer = 8731
        Dim version As String = "26.02.0001"
        If args.Length > 0 AndAlso (Not Integer.TryParse(args(0), port) OrElse port < 1 OrElse port > 65535) Then
            Console.Error.WriteLine("usage: LicenceService.exe [port] [version]")
            Return 2
        End If
        If args.Length > 1 Then version = args(1)
        If version.Contains("-") Then
            ' The program cuts the version at the first "-".
            Console.Error.WriteLine("version must not contain '-'")
            Return 2
        End If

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
    End Function

    Private Sub Handle(ctx As HttpListenerContext, version As String)
        Dim body As String
        Using reader As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = reader.ReadToEnd()
        End Using
        Dim action As String = If(ctx.Request.Headers("SOAPAction"), "").Trim(""""c)

        Dim op As String
        If action.EndsWith("getVersion") OrElse (action = "" AndAlso body.Contains("<getVersion")) Then
            op = "getVersion"
        ElseIf action.EndsWith("pwdUpdPwd") OrElse (action = "" AndAlso body.Contains("<pwdUpdPwd")) Then
            op = "pwdUpdPwd"
        Else
            Reply(ctx, 500, "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" &
                  SecurityElement.Escape("Unknown operation: " & action) & "</faultstring></soap:Fault>")
            Return
        End If

        ' pwdUpdPwd never looks at the code: the answer is always a refusal.
        Dim result As String = If(op = "getVersion",
                                  "ver:" & version & "-" & DateTime.Today.ToString("yyyy-MM-dd"),
                                  "NotFound")
        Console.WriteLine(op & " -> " & result)
        Reply(ctx, 200, "<" & op & "Response xmlns=""" & Ns & """><" & op & "Result>" &
              SecurityElement.Escape(result) & "</" & op & "Result></" & op & "Response>")
    End Sub

    Private Sub Reply(ctx As HttpListenerContext, status As Integer, inner As String)
        Dim xml As String = "<?xml version=""1.0"" encoding=""utf-8""?>" &
            "<soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"">" &
            "<soap:Body>" & inner & "</soap:Body></soap:Envelope>"
        Dim bytes As Byte() = Encoding.UTF8.GetBytes(xml)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
