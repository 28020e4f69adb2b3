<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class checkEntry
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pictureStatus = New System.Windows.Forms.PictureBox()
        Me.labelUrl = New System.Windows.Forms.Label()
        Me.labelCheckName = New System.Windows.Forms.LinkLabel()
        Me.labelResponseTime = New System.Windows.Forms.Label()
        CType(Me.pictureStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pictureStatus
        '
        Me.pictureStatus.Location = New System.Drawing.Point(237, 7)
        Me.pictureStatus.Name = "pictureStatus"
        Me.pictureStatus.Size = New System.Drawing.Size(16, 16)
        Me.pictureStatus.TabIndex = 1
        Me.pictureStatus.TabStop = False
        '
        'labelUrl
        '
        Me.labelUrl.AutoSize = True
        Me.labelUrl.Location = New System.Drawing.Point(7, 22)
        Me.labelUrl.Name = "labelUrl"
        Me.labelUrl.Size = New System.Drawing.Size(18, 13)
        Me.labelUrl.TabIndex = 2
        Me.labelUrl.Text = "url"
        '
        'labelCheckName
        '
        Me.labelCheckName.AutoSize = True
        Me.labelCheckName.Location = New System.Drawing.Point(7, 5)
        Me.labelCheckName.Name = "labelCheckName"
        Me.labelCheckName.Size = New System.Drawing.Size(59, 13)
        Me.labelCheckName.TabIndex = 3
        Me.labelCheckName.TabStop = True
        Me.labelCheckName.Text = "LinkLabel1"
        '
        'labelResponseTime
        '
        Me.labelResponseTime.Location = New System.Drawing.Point(165, 23)
        Me.labelResponseTime.Name = "labelResponseTime"
        Me.labelResponseTime.Size = New System.Drawing.Size(89, 13)
        Me.labelResponseTime.TabIndex = 4
        Me.labelResponseTime.Text = "1580 ms 55"
        Me.labelResponseTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkEntry
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Controls.Add(Me.labelResponseTime)
        Me.Controls.Add(Me.labelCheckName)
        Me.Controls.Add(Me.labelUrl)
        Me.Controls.Add(Me.pictureStatus)
        Me.Name = "checkEntry"
        Me.Size = New System.Drawing.Size(260, 42)
        CType(Me.pictureStatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pictureStatus As System.Windows.Forms.PictureBox
    Friend WithEvents labelUrl As System.Windows.Forms.Label
    Friend WithEvents labelCheckName As System.Windows.Forms.LinkLabel
    Friend WithEvents labelResponseTime As System.Windows.Forms.Label

End Class
