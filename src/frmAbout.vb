''' <summary>
''' Shows an about window. Its load handler fills the version label from Utils. The licence button
''' hands off to the main MDI form held in Global, and the link labels open mail or web targets
''' through the system shell.
''' </summary>
Public Class frmAbout
	Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

	Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' ControlChars.NewLine puts the version and the comment text on separate lines of one
		' label.
		Label_Version.Text = "Version: " & Utils.GetVersion() & ControlChars.NewLine & Utils.GetComments()
	End Sub

	Private Sub Button_Licence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Licence.Click
		' The licence is shown by the shared MDI parent, not by this dialog.
		[Global].frmMDI.DisplayLicence()
	End Sub

	Private Sub LinkLabel_EmailUs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_EmailUs.LinkClicked
		' Process.Start with a mailto URI lets the shell open the default mail program.
		System.Diagnostics.Process.Start("mailto:EmailUs@querytool.example")
	End Sub

	Private Sub LinkLabel_Testimonials_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Testimonials.LinkClicked
		System.Diagnostics.Process.Start("mailto:Testimonials@querytool.example")
	End Sub

	Private Sub LinkLabel_Copyright_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Copyright.LinkClicked
		' The shell opens this URL in the default browser.
		System.Diagnostics.Process.Start("http://www.querytool.example")
	End Sub

End Class
