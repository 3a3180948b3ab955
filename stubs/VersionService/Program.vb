' Stand-in for the version service that VersionCheckClient asks (SOAP 1.1, namespace
' CheckForNewVersion): CheckAllVersion answers the newest version it holds for the product named
' in the call, CheckVersion the newest of all. It listens on localhost only.
' Usage: VersionService.exe PORT PRODUCT=VERSION[,VERSION...] ...
Imports System.Net
Imports System.Xml

Module Program

    Private ReadOnly versions As New Dictionary(Of String, List(Of Version))(StringComparer.OrdinalIgnoreCase)

    Sub Main(ByVal args As String())
        For Each held As String In args.Skip(1)
            Dim parts As String() = held.Split("="c)
            versions(parts(0)) = parts(1).Split(","c).Select(Function(v) Version.Parse(v)).ToList()
        Next
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://localhost:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("version service on http://localhost:" & args(0) & "/")
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        Dim request As New XmlDocument()
        request.Load(context.Request.InputStream)
        Dim names As New XmlNamespaceManager(request.NameTable)
        names.AddNamespace("v", "CheckForNewVersion")
        Dim soapCall As XmlElement = CType(request.SelectSingleNode("//v:CheckAllVersion | //v:CheckVersion", names), XmlElement)
        Dim status As Integer = 200
        Dim body As String
        Dim held As IEnumerable(Of Version) = Nothing
        If soapCall Is Nothing Then
            held = Nothing
        ElseIf soapCall.LocalName = "CheckAllVersion" Then
            Dim product As XmlNode = soapCall.SelectSingleNode("v:o_l", names)
            If product IsNot Nothing AndAlso versions.ContainsKey(product.InnerText) Then held = versions(product.InnerText)
        Else
            held = versions.Values.SelectMany(Function(v) v)
        End If
        If held Is Nothing OrElse Not held.Any() Then
            status = 500
            body = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>Unknown call or product</faultstring></soap:Fault>"
        Else
            body = String.Format("<{0}Response xmlns=""CheckForNewVersion""><{0}Result>{1}</{0}Result></{0}Response>", soapCall.LocalName, held.Max())
        End If
        Dim reply As Byte() = Text.Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" & body & "</soap:Body></soap:Envelope>")
        context.Response.StatusCode = status
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(reply, 0, reply.Length)
        context.Response.Close()
    End Sub

End Module
