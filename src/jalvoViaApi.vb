Public Class jalvoViaApi
    Private email As String
    Private password As String

    Public Sub setEmail(ByVal newEmail As String)
        email = newEmail
    End Sub

    Public Sub setPassword(ByVal newPassword As String)
        password = newPassword
    End Sub

    ''' <summary>
    ''' Posts the e-mail and password to the service at My.Settings.apiUrl. A refused sign-in (401)
    ''' or an unreachable service throws a WebException.
    ''' </summary>
    Private Function post(ByVal path As String) As XmlDocument
        Dim fields As New System.Collections.Specialized.NameValueCollection
        fields.Add("email", email)
        fields.Add("password", password)
        Dim doc As New XmlDocument
        Using client As New System.Net.WebClient
            doc.LoadXml(System.Text.Encoding.UTF8.GetString(client.UploadValues(My.Settings.apiUrl + path, fields)))
        End Using
        Return doc
    End Function

    ' The signed-in user's node, with autologin_id and autologin_token.
    Public Function getUser() As XmlNode
        Return post("user").SelectSingleNode("/user")
    End Function

    Public Function getAllChecks() As XmlNodeList
        Return post("checks").SelectNodes("/checks/check")
    End Function

    Public Function getNode(ByVal name As String, ByVal node As XmlNode) As String
        Return node.SelectSingleNode(name).InnerText
    End Function
End Class
