' A stand-in for the uptime-monitoring web service, which can't be had here. It answers the two
' calls of jalvoViaApi on 127.0.0.1, with the users and checks of an XML data file (see sample.xml):
'   POST /user   (email, password) -> <user><autologin_id/><autologin_token/></user>
'   POST /checks (email, password) -> <checks><check>...</check></checks>
' Both answer 401 when the e-mail and password match no user. Each checks request probes every
' enabled check of the user (HTTP GET, 30 s timeout); status changes are kept in memory only.
' Usage: mono serviceStub.exe PORT DATAFILE
Module serviceStub

    Private data As New XmlDocument

    Sub Main(ByVal args() As String)
        data.Load(args(1))
        Dim listener As New System.Net.HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("service stand-in on http://127.0.0.1:" & args(0) & "/")
        Do
            answer(listener.GetContext())
        Loop
    End Sub

    Private Sub answer(ByVal context As System.Net.HttpListenerContext)
        Dim fields = System.Web.HttpUtility.ParseQueryString(New IO.StreamReader(context.Request.InputStream).ReadToEnd())
        Dim user As XmlElement = Nothing
        For Each candidate As XmlElement In data.SelectNodes("/data/user")
            If candidate.GetAttribute("email") = fields("email") AndAlso candidate.GetAttribute("password") = fields("password") Then
                user = candidate
            End If
        Next

        Dim reply As New XmlDocument
        If user Is Nothing Then
            context.Response.StatusCode = 401
            reply.AppendChild(reply.CreateElement("error")).InnerText = "wrong e-mail or password"
        ElseIf context.Request.Url.AbsolutePath = "/user" Then
            Dim userNode = reply.AppendChild(reply.CreateElement("user"))
            userNode.AppendChild(reply.CreateElement("autologin_id")).InnerText = user.GetAttribute("autologin_id")
            userNode.AppendChild(reply.CreateElement("autologin_token")).InnerText = user.GetAttribute("autologin_token")
        ElseIf context.Request.Url.AbsolutePath = "/checks" Then
            Dim checksNode = reply.AppendChild(reply.CreateElement("checks"))
            For Each check As XmlElement In user.SelectNodes("check")
                If check.GetAttribute("enabled") = "1" Then
                    probe(check)
                End If
                Dim checkNode = checksNode.AppendChild(reply.CreateElement("check"))
                For Each name In {"id", "name", "webpage_url", "enabled", "current_status", "webpage_last_response_time"}
                    checkNode.AppendChild(reply.CreateElement(name)).InnerText = check.GetAttribute(name)
                Next
                Dim since = DateTime.UtcNow - XmlConvert.ToDateTime(check.GetAttribute("status_changed"), XmlDateTimeSerializationMode.Utc)
                checkNode.AppendChild(reply.CreateElement("status_change_since")).InnerText = CStr(Math.Floor(since.TotalSeconds))
            Next
        Else
            context.Response.StatusCode = 404
            reply.AppendChild(reply.CreateElement("error")).InnerText = "no such call"
        End If

        Dim bytes = Text.Encoding.UTF8.GetBytes(reply.OuterXml)
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ' Online when the page answers without an error, Offline otherwise; the time is measured either way.
    Private Sub probe(ByVal check As XmlElement)
        Dim status = "Online"
        Dim watch = Diagnostics.Stopwatch.StartNew()
        Try
            Dim request = System.Net.WebRequest.Create(check.GetAttribute("webpage_url"))
            request.Timeout = 30000
            request.GetResponse().Close()
        Catch ex As Exception
            status = "Offline"
        End Try
        check.SetAttribute("webpage_last_response_time", CStr(watch.ElapsedMilliseconds))
        ' A change is dated to the previous probe, the last time the old status was seen, so that it
        ' falls within the time since the client's previous refresh and not on its edge.
        Dim now = XmlConvert.ToString(DateTime.UtcNow, XmlDateTimeSerializationMode.Utc)
        If status <> check.GetAttribute("current_status") Then
            check.SetAttribute("current_status", status)
            check.SetAttribute("status_changed", If(check.HasAttribute("probed"), check.GetAttribute("probed"), now))
        End If
        check.SetAttribute("probed", now)
    End Sub

End Module
