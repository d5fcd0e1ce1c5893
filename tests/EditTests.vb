''' <summary>The Edit menu on a query window: clipboard, undo, find and replace, go to line, font.</summary>
<Collection("Server")>
Public Class EditTests

    Private ReadOnly Server As StandInServer

    Public Sub New(ByVal Server As StandInServer)
        Me.Server = Server
    End Sub

    <Fact>
    Public Sub EditItemsFollowFocusSelectionAndClipboardAndUndoGoesBackOneStep()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Run(Sub()
                        ' Every step below runs inside one App.Run call, so each result is checked
                        ' straight after the click that caused it.
                        Dim Box As RichTextBox = Child.richtextbox_SQLquery
                        Box.Text = "select 1"
                        Box.Focus()
                        ' With nothing selected, Cut stays disabled but Select All is still
                        ' offered.
                        Box.Select(0, 0)
                        Program.Popup(App.Main.MenuItem_Edit)
                        Assert.False(App.Main.MenuItem_Edit_Cut.Enabled)
                        Assert.True(App.Main.MenuItem_Edit_SelectAll.Enabled)
                        ' Selecting 7 characters of "select 1" takes "select " with its space, so
                        ' cutting leaves "1".
                        Box.Select(0, 7)
                        Program.Popup(App.Main.MenuItem_Edit)
                        Assert.True(App.Main.MenuItem_Edit_Cut.Enabled)
                        Assert.True(App.Main.MenuItem_Edit_Copy.Enabled)
                        App.Main.MenuItem_Edit_Cut.PerformClick()
                        Assert.Equal("1", Box.Text)
                        Program.Popup(App.Main.MenuItem_Edit)
                        Assert.True(App.Main.MenuItem_Edit_Paste.Enabled)
                        Box.Select(0, 0)
                        ' Pasting at position 0 puts the cut text back in front of "1".
                        App.Main.MenuItem_Edit_Paste.PerformClick()
                        Assert.StartsWith("select 1", Box.Text)
                        Assert.True(Box.CanUndo)
                        App.Main.MenuItem_Edit_Undo.PerformClick()
                        ' Undo goes back only one step: after it nothing more can be undone, so a
                        ' second Undo leaves the text unchanged.
                        Assert.False(Box.CanUndo)
                        Dim Undone As String = Box.Text
                        App.Main.MenuItem_Edit_Undo.PerformClick()
                        Assert.Equal(Undone, Box.Text)
                        Box.Text = "select 2"
                        App.Main.MenuItem_Edit_SelectAll.PerformClick()
                        ' Select All on "select 2" selects all 8 characters.
                        Assert.Equal(8, Box.SelectionLength)
                        App.Main.MenuItem_Edit_Copy.PerformClick()
                        ' Delete removes the selection without touching the clipboard, so the
                        ' Paste after it brings back the copied "select 2".
                        App.Main.MenuItem_Edit_Delete.PerformClick()
                        Assert.Equal("", Box.Text)
                        App.Main.MenuItem_Edit_Paste.PerformClick()
                        Assert.StartsWith("select 2", Box.Text)
                        App.Main.MenuItem_Edit_ClearAll.PerformClick()
                        Assert.Equal("", Box.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub FindNextWrapsAndReplaceAllCoversTheTextOrTheSelection()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Run(Sub()
                        Dim Box As RichTextBox = Child.richtextbox_SQLquery
                        Box.Text = "ab cd ab"
                        Box.Focus()
                        App.Main.MenuItem_Edit_Find.PerformClick()
                        ' The find dialog is looked up by its owner, so the one belonging to this
                        ' query window is used.
                        Dim Dialog As frmFindReplace = Application.OpenForms.OfType(Of frmFindReplace)().Single(Function(F) F.Owner Is Child)
                        Dialog.TextBox_FindWhat.Text = "ab"
                        Dialog.buFindNext.PerformClick()
                        Assert.Equal(0, Box.SelectionStart)
                        App.Main.MenuItem_Edit_FindNext.PerformClick()
                        ' In "ab cd ab" the matches start at 0 and 6.
                        Assert.Equal(6, Box.SelectionStart)
                        App.Main.MenuItem_Edit_FindNext.PerformClick()
                        App.Main.MenuItem_Edit_FindNext.PerformClick()
                        Assert.Equal(0, Box.SelectionStart)
                        Assert.Equal(2, Box.SelectionLength)
                        ' Dialog is used again below, so Edit > Replace is expected to show the
                        ' same form that Find opened.
                        App.Main.MenuItem_Edit_Replace.PerformClick()
                        Dialog.TextBox_ReplaceWith.Text = "x"
                        Box.Select(0, 0)
                        ' With an empty selection, Replace All covers the whole text, and both
                        ' "ab" become "x".
                        Dialog.buReplaceAll.PerformClick()
                        Assert.Equal("x cd x", Box.Text)
                        Box.Text = "ab ab ab"
                        Box.Select(0, 5)
                        ' The selection (0, 5) covers "ab ab" only, so the third "ab" at 6 is
                        ' kept: "x x ab".
                        Dialog.buReplaceAll.PerformClick()
                        Assert.Equal("x x ab", Box.Text)
                        ' A replacement holding the search text is passed over, one at a time or all at once.
                        Dialog.TextBox_ReplaceWith.Text = "[ab]"
                        Box.Text = "ab ab"
                        Box.Select(0, 2)
                        Dialog.buReplace.PerformClick()
                        ' Replacing the first "ab" gives "[ab] ab"; the next match is searched
                        ' after the inserted text, at 5, not at the "ab" inside "[ab]".
                        Assert.Equal(5, Box.SelectionStart)
                        Box.Select(0, 0)
                        Dialog.buReplaceAll.PerformClick()
                        ' On "[ab] ab" each "ab" is replaced once, giving "[[ab]] [ab]" rather
                        ' than replacing inside its own output.
                        Assert.Equal("[[ab]] [ab]", Box.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GoToLineMovesToTheLineOrSaysItDoesNotExist()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Run(Sub()
                        Child.richtextbox_SQLquery.Text = "ab" & vbLf & "cd" & vbLf & "ef"
                        Child.richtextbox_SQLquery.Focus()
                    End Sub)
            ' The answer is set up before the click that shows the input box, and types 3 into it.
            App.Answer("Input Required", Program.Typing("3"))
            App.Run(Sub() App.Main.MenuItem_Edit_GotoLine.PerformClick())
            Assert.Equal(6, App.Run(Function() Child.richtextbox_SQLquery.SelectionStart))
            App.Answer("Input Required", Program.Typing("4"))
            Dim Message As Func(Of String) = App.Answer("Line does not exist")
            App.Run(Sub() App.Main.MenuItem_Edit_GotoLine.PerformClick())
            Assert.NotNull(Message())
        End Using
    End Sub

    <Fact>
    Public Sub FontChosenForTheQueryIsRememberedForNewWindows()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Answer("Font", Sub(Dialog)
                                   ' The sizes list is told apart from the other list boxes of the
                                   ' font dialog by holding a number as its text.
                                   Dim Sizes As ListBox = Dialog.Controls.OfType(Of ListBox)().First(Function(List) IsNumeric(List.Text))
                                   Sizes.SelectedIndex = Sizes.FindStringExact("14")
                                   Dialog.Controls.OfType(Of Button)().First(Function(B) B.Text = "OK").PerformClick()
                               End Sub)
            App.Run(Sub()
                        Child.richtextbox_SQLquery.Focus()
                        App.Main.MenuItem_Edit_Font.PerformClick()
                        ' The chosen size is stored in the registry settings, and a window opened
                        ' afterwards takes its query font from there.
                        Assert.Equal(14.0!, [Global].Registry.SQLQueryFont.Size)
                        App.Main.MenuItem_File_New.PerformClick()
                        Assert.Equal(14.0!, DirectCast(App.Main.ActiveMdiChild, frmChild).richtextbox_SQLquery.Font.Size)
                    End Sub)
        End Using
    End Sub

End Class
