Option Compare Text
Partial Public Class frmFindReplace

    ''' <summary>
    ''' Designer-only constructor. The owner-taking overload below is the one that fills the text
    ''' boxes.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Enum enumFindReplace
        Find
        Replace
    End Enum

    ''' <summary>
    ''' Indexed by the enumFindReplace value, so the order must match the enum: Find is 0 and
    ''' Replace is 1.
    ''' </summary>
    Dim enumFindReplace_ShortDescription() As String = {"Find", "Replace"}

    ''' <summary>
    ''' Starts True so the first search starts afresh and does not continue from an earlier match.
    ''' </summary>
    Dim pModified As Boolean = True 'we assume that the search string has been modified, as we don't start from the last found spot
    Dim pFindReplace As enumFindReplace

    Event ReplaceAllPressed(ByVal FindWhat As String, ByVal ReplaceWith As String)
    Event ReplacePressed(ByVal FindWhat As String, ByVal Modified As Boolean, ByVal ReplaceWith As String)
    Event CancelPressed()
    Event FindPressesd(ByVal FindWhat As String, ByVal Modified As Boolean)

    ''' <summary>
    ''' Setting the find text raises TextChanged, which enables Find Next when the text is not
    ''' empty.
    ''' </summary>
    Sub New(ByVal Owner As System.Windows.Forms.Form, ByVal FindWhat As String)
        Me.New()
        Me.Owner = Owner
        TextBox_FindWhat.Text = FindWhat
        ' Clears the designer's placeholder text.
        TextBox_ReplaceWith.Text = ""
    End Sub

    Private Sub buCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buClose.Click
        RaiseEvent CancelPressed()
    End Sub

    Private Sub TextBox_FindWhat_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox_FindWhat.TextChanged
        buFindNext.Enabled = TextBox_FindWhat.Text.Length > 0
        pModified = True 'the search string was modified. otherwise we'd be starting from the last found spot
    End Sub

    Private Sub buFindNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buFindNext.Click
        RaiseEvent FindPressesd(TextBox_FindWhat.Text, pModified)
        ' Cleared after reporting, so the next press continues from the last match.
        pModified = False
    End Sub

    ''' <summary>
    ''' Sets the mode before ShowFindOrReplace reads it.
    ''' </summary>
    Sub show(ByVal FindReplace As enumFindReplace) 'this will show the form in Find or in Replace mode
        pFindReplace = FindReplace
        MyBase.Show()
        ShowFindOrReplace()
    End Sub

    Private Sub ShowFindOrReplace()
        ' The Replace button stays visible in both modes.
        LabelReplaceWith.Visible = pFindReplace = enumFindReplace.Replace
        TextBox_ReplaceWith.Visible = pFindReplace = enumFindReplace.Replace
        buReplaceAll.Visible = pFindReplace = enumFindReplace.Replace
        Me.Text = enumFindReplace_ShortDescription(pFindReplace)
    End Sub

    Private Sub buReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buReplace.Click
        ' In Find mode the Replace button only switches the form to Replace mode and raises no
        ' event.
        If pFindReplace = enumFindReplace.Find Then
            pFindReplace = enumFindReplace.Replace
            ShowFindOrReplace()
        Else
            RaiseEvent ReplacePressed(TextBox_FindWhat.Text, pModified, TextBox_ReplaceWith.Text)
            pModified = False
        End If
    End Sub

    Private Sub buReplaceAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles buReplaceAll.Click
        RaiseEvent ReplaceAllPressed(TextBox_FindWhat.Text, TextBox_ReplaceWith.Text)
    End Sub

    Private Sub frmFindReplace_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmFindReplace_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The form is hidden instead of closed, so the same instance and its text can be shown
        ' again.
        e.Cancel = True
        Me.Hide()
    End Sub
End Class
