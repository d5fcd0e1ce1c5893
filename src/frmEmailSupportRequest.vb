Option Compare Text
Partial Public Class frmEmailSupportRequest

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub LinkLabel_ShallDoTheirBest_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_ShallDoTheirBest.LinkClicked
        ' Process.Start passes the address to the shell, which opens the default browser.
        System.Diagnostics.Process.Start("http://site.example")
    End Sub

    Private Sub LinkLabel_ForSupport_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_ForSupport.LinkClicked
        ' The mailto address opens the default mail client.
        System.Diagnostics.Process.Start("mailto:ask@site.example")
    End Sub

End Class
