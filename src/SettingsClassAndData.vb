''' <summary>
''' A Windows Form whose link labels hand mail and web addresses to the shell, so the user's default
''' mail client or browser opens them. The file also holds a font description structure and a
''' most-recent-files list that keeps at most three entries, with the newest last and the oldest at
''' index 0.
''' </summary>
Public Class StopTheLicenseDialogFromBeingDisplayed

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Process.Start with a mailto address makes the shell launch the default mail client with that
    ''' recipient filled in.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("mailto:Testimonials@BRIRELIN")
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        System.Diagnostics.Process.Start("mailto:Testimonials@BRIRELIN")
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://WWW.BRIRELIN")
    End Sub

    ''' <summary>
    ''' This handler and LinkLabel11's open the same purchase page in the default browser.
    ''' </summary>
    Private Sub LinkLabel3_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        System.Diagnostics.Process.Start("http://www.regsoft.net/purchase.php3?productid=52078")
    End Sub

    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        System.Diagnostics.Process.Start("http://WWW.BRIRELIN")
    End Sub

    Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        System.Diagnostics.Process.Start("http://www.regsoft.net/purchase.php3?productid=52078")
    End Sub

    Private Sub StopTheLicenseDialogFromBeingDisplayed_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class

Public Structure structureFont
    Dim ReadableString As String
    Dim Name As String
    Dim Size As Single

    ''' <summary>
    ''' Only Name and Size are set here, so ReadableString stays Nothing until it is assigned.
    ''' </summary>
    Public Sub New(ByVal Name As String, ByVal Size As Single)
        Me.Name = Name
        Me.Size = Size
    End Sub
End Structure

Public Class RecentFilesCollection
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub Add(ByVal RecentFile As String)
        'places the file at the end of the list
        'if exists move to the end
        If List.Contains(RecentFile) = True Then
            ' Because Add removes any earlier copy before appending, files added through it appear
            ' once. For example, adding B to A,B,C gives A,C,B.
            List.Remove(RecentFile)
        End If

        'Has the list reached its limit (three items)
        If Count >= 3 Then
            ' Trimming down to two leaves room for the append below. For example, adding D to
            ' A,B,C drops A and gives B,C,D.
            Do Until Count <= 2
                'remove oldest item
                RemoveAt(0)
            Loop
        End If

        List.Add(RecentFile)
    End Sub

    Default Public ReadOnly Property Item(ByVal index As Integer) As String
        Get
            Return CType(List.Item(index), String)
        End Get
    End Property

End Class
