Option Compare Text
Partial Public Class frmEmailSupportRequest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents LinkLabel_ForSupport As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel_ShallDoTheirBest As System.Windows.Forms.LinkLabel
    Friend WithEvents Button_Ok As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LinkLabel_ForSupport = New System.Windows.Forms.LinkLabel
        Me.LinkLabel_ShallDoTheirBest = New System.Windows.Forms.LinkLabel
        Me.Button_Ok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LinkLabel_ForSupport
        '
        Me.LinkLabel_ForSupport.AutoSize = True
        Me.LinkLabel_ForSupport.LinkArea = New System.Windows.Forms.LinkArea(24, 16)
        Me.LinkLabel_ForSupport.Location = New System.Drawing.Point(16, 16)
        Me.LinkLabel_ForSupport.Name = "LinkLabel_ForSupport"
        Me.LinkLabel_ForSupport.Size = New System.Drawing.Size(233, 13)
        Me.LinkLabel_ForSupport.TabIndex = 0
        Me.LinkLabel_ForSupport.TabStop = True
        Me.LinkLabel_ForSupport.Text = "For support email us at ask@site.example."
        '
        'LinkLabel_ShallDoTheirBest
        '
        Me.LinkLabel_ShallDoTheirBest.AutoSize = True
        Me.LinkLabel_ShallDoTheirBest.LinkArea = New System.Windows.Forms.LinkArea(0, 12)
        Me.LinkLabel_ShallDoTheirBest.Location = New System.Drawing.Point(16, 48)
        Me.LinkLabel_ShallDoTheirBest.Name = "LinkLabel_ShallDoTheirBest"
        Me.LinkLabel_ShallDoTheirBest.Size = New System.Drawing.Size(434, 13)
        Me.LinkLabel_ShallDoTheirBest.TabIndex = 1
        Me.LinkLabel_ShallDoTheirBest.TabStop = True
        Me.LinkLabel_ShallDoTheirBest.Text = "site.example shall do their best to respond to email queries in less than 48 hour" & _
        "s."
        '
        'Button_Ok
        '
        Me.Button_Ok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_Ok.Location = New System.Drawing.Point(368, 88)
        Me.Button_Ok.Name = "Button_Ok"
        Me.Button_Ok.Size = New System.Drawing.Size(80, 24)
        Me.Button_Ok.TabIndex = 2
        Me.Button_Ok.Text = "&OK"
        '
        'frmEmailSupportRequest
        '
        Me.AcceptButton = Me.Button_Ok
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button_Ok
        Me.ClientSize = New System.Drawing.Size(456, 117)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button_Ok, Me.LinkLabel_ShallDoTheirBest, Me.LinkLabel_ForSupport})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "frmEmailSupportRequest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Email Support Request"
        Me.ResumeLayout(False)

    End Sub

End Class
