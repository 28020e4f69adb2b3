''' <summary>
''' A control that shows one monitored check: its setters fill the name and URL labels, the status
''' icon and the response-time text, and store the check id, auto-login id and token, which clicking
''' the name link joins into a web address and opens. setCheckEnabled should run before
''' setResponseTime, because the response text depends on the stored enabled flag.
''' </summary>
Public Class checkEntry
    Private autoLoginToken As String
    Private autoLoginId As Integer
    Private checkId As Integer
    Private checkEnabled As Boolean


    Public Sub setCheckName(ByVal newName As String)
        labelCheckName.Text = newName
    End Sub

    Public Sub setCheckEnabled(ByVal isEnabled As Boolean)
        checkEnabled = isEnabled
    End Sub

    Public Sub setCheckStatus(ByVal newStatus As Boolean)
        ' True shows the active image and False shows the busy image.
        If newStatus Then
            pictureStatus.Image = My.Resources.active
        Else
            pictureStatus.Image = My.Resources.busy
        End If
    End Sub

    Public Sub setUrl(ByVal newUrl As String)
        labelUrl.Text = newUrl
    End Sub

    Public Sub setAutoLoginToken(ByVal newToken As String)
        autoLoginToken = newToken
    End Sub
    Public Sub setAutoLoginId(ByVal id As Integer)
        autoLoginId = id
    End Sub

    Public Sub setCheckId(ByVal newCheckId As String)
        ' CInt throws on non-numeric text and rounds fractional text, so "12.5" becomes 12.
        checkId = CInt(newCheckId)
    End Sub

    Public Sub setResponseTime(ByVal newResponseTime As String)
        ' A paused check shows "Paused" before any parsing, so its value is never read.
        If (Not checkEnabled) Then
            labelResponseTime.Text = "Paused"
            Return
        End If

        ' Values strictly above 29000 show "TO": "29500" gives "TO", while "29000" gives "29000
        ' ms".
        If (CDbl(newResponseTime) > 29000) Then
            labelResponseTime.Text = "TO"
        Else
            labelResponseTime.Text = newResponseTime & " ms"
        End If
    End Sub

    Private Sub checkEntry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub labelCheckName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub labelCheckName_LinkClicked(ByVal sender As System.Object, ByVal _
       e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles labelCheckName.LinkClicked
        ' Joins the stored auto-login id, token and check id into the path in that order and hands
        ' the address to the system's default handler.
        Process.Start("https://uptime-service.example/a/users/autologin/" & autoLoginId & "/" & autoLoginToken & "/uptime/latest/" & checkId)
    End Sub

    Private Sub labelResponseTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles labelResponseTime.Click

    End Sub
End Class
