<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labelEmail = New System.Windows.Forms.Label()
        Me.textEmail = New System.Windows.Forms.TextBox()
        Me.labelPassword = New System.Windows.Forms.Label()
        Me.textPassword = New System.Windows.Forms.TextBox()
        Me.buttonSignIn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'labelEmail
        '
        Me.labelEmail.AutoSize = True
        Me.labelEmail.Location = New System.Drawing.Point(12, 15)
        Me.labelEmail.Name = "labelEmail"
        Me.labelEmail.Size = New System.Drawing.Size(35, 13)
        Me.labelEmail.TabIndex = 0
        Me.labelEmail.Text = "e-mail"
        '
        'textEmail
        '
        Me.textEmail.Location = New System.Drawing.Point(80, 12)
        Me.textEmail.Name = "textEmail"
        Me.textEmail.Size = New System.Drawing.Size(170, 20)
        Me.textEmail.TabIndex = 1
        '
        'labelPassword
        '
        Me.labelPassword.AutoSize = True
        Me.labelPassword.Location = New System.Drawing.Point(12, 41)
        Me.labelPassword.Name = "labelPassword"
        Me.labelPassword.Size = New System.Drawing.Size(52, 13)
        Me.labelPassword.TabIndex = 2
        Me.labelPassword.Text = "password"
        '
        'textPassword
        '
        Me.textPassword.Location = New System.Drawing.Point(80, 38)
        Me.textPassword.Name = "textPassword"
        Me.textPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.textPassword.Size = New System.Drawing.Size(170, 20)
        Me.textPassword.TabIndex = 3
        '
        'buttonSignIn
        '
        Me.buttonSignIn.Location = New System.Drawing.Point(175, 68)
        Me.buttonSignIn.Name = "buttonSignIn"
        Me.buttonSignIn.Size = New System.Drawing.Size(75, 23)
        Me.buttonSignIn.TabIndex = 4
        Me.buttonSignIn.Text = "sign in"
        Me.buttonSignIn.UseVisualStyleBackColor = True
        '
        'login
        '
        Me.AcceptButton = Me.buttonSignIn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(262, 103)
        Me.Controls.Add(Me.buttonSignIn)
        Me.Controls.Add(Me.textPassword)
        Me.Controls.Add(Me.labelPassword)
        Me.Controls.Add(Me.textEmail)
        Me.Controls.Add(Me.labelEmail)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "login"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "sign in"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labelEmail As System.Windows.Forms.Label
    Friend WithEvents textEmail As System.Windows.Forms.TextBox
    Friend WithEvents labelPassword As System.Windows.Forms.Label
    Friend WithEvents textPassword As System.Windows.Forms.TextBox
    Friend WithEvents buttonSignIn As System.Windows.Forms.Button

End Class
