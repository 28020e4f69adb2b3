''' <summary>
''' Signs in with the typed e-mail and password through jalvoViaApi, and only once the service
''' answers does it store them, with the returned autologin id and token, in My.Settings, save them
''' and tell mainForm.
''' </summary>
Public Class login

    Private Sub buttonSignIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonSignIn.Click

        Dim apiObj As New jalvoViaApi
        Dim userNode As XmlNode
        apiObj.setEmail(textEmail.Text)
        apiObj.setPassword(textPassword.Text)

        ' A refused sign-in or an unreachable service throws; nothing is stored then and the form
        ' stays open.
        Try
            userNode = apiObj.getUser()
        Catch ex As Exception
            MessageBox.Show("Sign-in failed: " + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

        ' Settings are written only after getUser has returned, so a refused or failed sign-in
        ' leaves the stored account untouched.
        My.Settings.username = textEmail.Text
        My.Settings.password = textPassword.Text
        My.Settings.autoLoginId = apiObj.getNode("autologin_id", userNode)
        My.Settings.autoLoginToken = apiObj.getNode("autologin_token", userNode)
        My.Settings.loginSuccess = True
        My.Settings.Save()
        mainForm.loginSuccess()

    End Sub
End Class
