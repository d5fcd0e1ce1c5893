' Hosts the query windows (frmChild) of a multiple-document interface and routes the file, edit,
' query and window commands from its menus and toolbar to the active window. A window is created
' from a connection dialog, from the active window's connection, or from that connection plus a
' file. Settings live in the shared [Global].Registry object, which the Load handler creates
' before anything reads it and the Closed handler saves. After each window change or mode switch,
' EnableDisable_Menus_And_ToolBarButtons recomputes menu and button states from the active
' window's focus and its Executing and ResultsAsText flags. A licence timer and the registration
' menu items show a recurring licence dialog, depending on the stored registration code.
Option Compare Text
Option Explicit On
Imports System.IO
Imports System.Data.SqlClient


Public Class frmMDI

    ''' <summary>
    ''' Last number handed to a new query window. Each creation path increments it first, so the
    ''' first window gets 1, and these paths never give a number out twice, even after a window
    ''' closes or its construction fails.
    ''' </summary>
    Private WindowNumber As Integer = 0

    ''' <summary>
    ''' Indexed directly by WindowNumber, so slot 0 stays empty and windows 1 through 999 fit. The
    ''' code here leaves a closed window's entry in place.
    ''' </summary>
    Private ChildForms(999) As frmChild    'stores MDI children given by the window number

    ''' <summary>
    ''' Counts the query windows that the three creation paths built without error. UpdateStatusBar
    ''' shows it as "Connections:" followed by the number, for example "Connections:2" after two
    ''' windows.
    ''' </summary>
    Public NoOfConnections As Integer = 0

    ''' <summary>
    ''' Positions of the buttons on ToolBar. ToolBar_ButtonClick and EnableDisable_ToolBarButtons
    ''' both index the button collection with these values, so reordering the buttons in the
    ''' designer means renumbering this enum to match.
    ''' </summary>
    Enum ToolBarButtons
        NewQuery = 0
        Open = 1
        Save = 2
        Print = 3
        Undo = 4
        Cut = 5
        Copy = 6
        Paste = 7
        Find = 8
        GridText = 9
        Execute = 10
        Cancel = 11
        Database = 12
        Tile = 13
        Cascade = 14
        Help = 15
    End Enum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    '**********************************************************************************************************
    '**** This sub creates a new child form
    '**********************************************************************************************************

    Public Function File_New() As frmChild
        ' Opens another query window on the same connection string and database as the active
        ' window. An active frmChild is required: with none, reading SqlConnection throws outside
        ' the inner Try, and the exception reaches the caller after the cursor is restored. With
        ' no active window the toolbar's NewQuery button calls File_Connect instead, and File> New
        ' is disabled.
        Dim NewConnectionstring As String
        Dim NewDataBase As String
        Dim NewChild As frmChild

        Cursor = Cursors.WaitCursor
        Try

            ' Incremented before the window is built, so a failed construction still uses up a
            ' number.
            WindowNumber = WindowNumber + 1

            NewConnectionstring = DirectCast(ActiveMdiChild, frmChild).SqlConnection.ConnectionString

            NewDataBase = DirectCast(ActiveMdiChild, frmChild).Database

            ' Any failure while building or showing the window is swallowed here. The function
            ' then returns NewChild as it stands: Nothing if the constructor failed, or the partly
            ' set-up form if a later step failed.
            Try
                NewChild = New frmChild(WindowNumber, NewConnectionstring, NewDataBase)

                ' The counter and the array slot are updated only after the constructor has
                ' succeeded.
                NoOfConnections = NoOfConnections + 1
                ChildForms(WindowNumber) = NewChild

                ' MdiParent is set before Show, so the window opens inside this form's client area
                ' and not as a separate top-level window.
                ChildForms(WindowNumber).MdiParent = Me
                ChildForms(WindowNumber).Show()

            Catch
            End Try
        Finally
            Cursor = Cursors.Default
        End Try
        Return NewChild
    End Function

    Private Function File_New(ByVal FileName As String) As frmChild
        ' Follows the same sequence as the parameterless File_New, but also gives the new window
        ' FileName to load. FileOpen calls it, and every route to FileOpen shown here is disabled
        ' while no window is active, which the connection copy below depends on.
        Dim NewConnectionstring As String
        Dim NewDataBase As String
        Dim NewChild As frmChild

        Cursor = Cursors.WaitCursor
        Try

            WindowNumber = WindowNumber + 1

            NewConnectionstring = DirectCast(ActiveMdiChild, frmChild).SqlConnection.ConnectionString

            NewDataBase = DirectCast(ActiveMdiChild, frmChild).Database

            Try
                NewChild = New frmChild(WindowNumber, NewConnectionstring, NewDataBase, FileName)

                NoOfConnections = NoOfConnections + 1
                ChildForms(WindowNumber) = NewChild
                ChildForms(WindowNumber).MdiParent = Me
                ChildForms(WindowNumber).Show()

            Catch
            End Try
        Finally
            Cursor = Cursors.Default
        End Try
        Return NewChild
    End Function

    ''' <summary>
    ''' Starts a query window on a new connection. The connection dialog supplies the connection
    ''' string, and the window starts with an empty database name. Of the creation paths in this
    ''' form, this is the only one that works with no active window.
    ''' </summary>
    Private Sub File_Connect()
        Dim NewConnectionstring As String
        Dim ds As frmConnectToSQLserver

        ds = New frmConnectToSQLserver
        ' Any result other than OK, including closing the dialog, returns before the cursor,
        ' WindowNumber or the counters change.
        If ds.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Cursor = Cursors.WaitCursor
        Try

            NewConnectionstring = ds.ConnectionString

            WindowNumber = WindowNumber + 1

            Try
                ' Passes an empty database name. The toolbar's Database button later shows
                ' whatever the window's Database property returns.
                Dim NewChild As New frmChild(WindowNumber, NewConnectionstring, "")

                NoOfConnections = NoOfConnections + 1
                ChildForms(WindowNumber) = NewChild
                ChildForms(WindowNumber).MdiParent = Me
                ChildForms(WindowNumber).Show()

            Catch
            End Try

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    '**********************************************************************************************************
    '**** This sub performs actions of menu item File> Connect...
    '**********************************************************************************************************

    Private Sub MenuItem_File_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_Connect.Click

        File_Connect()

    End Sub

    '**********************************************************************************************************
    '**** This sub performs actions of menu item File> New
    '**********************************************************************************************************

    Private Sub MenuItem_File_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_New.Click

        File_New()

    End Sub
    '**********************************************************************************************************
    '**** This sub performs actions of menu item File> Exit
    '**********************************************************************************************************

    Private Sub MenuItem_File_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_Exit.Click

        Me.Close()


    End Sub

    '**********************************************************************************************************
    '**** This sub performs general form initialisation tasks
    '**********************************************************************************************************

    Private Sub frmMDI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set first, so code elsewhere can reach this form through [Global] while the remaining
        ' steps run.
        [Global].frmMDI = Me

        ' The registry object must exist before the next steps, which read InitialDirectory,
        ' RecentFiles, ShowToolBar and RegistrationCode from it.
        [Global].Registry = New Registry

        Initialise_OpenFileDialog_SQLquery()

        BuildMenuRecentFileList()

        ShowHideToolBar()
        ' No window is open yet, so this disables the window-dependent buttons and the Edit,
        ' Query, Results and Window menus, leaving File> Connect as the way to open a first
        ' window.
        EnableDisable_Menus_And_ToolBarButtons()

        RegistrationCodeExists()

        ' The licence timer runs unless the stored code matches the paid code, and its first tick
        ' calls DisplayLicence.
        TimerLicence.Enabled = Not IsLicensePaid()

    End Sub
    '**********************************************************************************************************
    '**** This sub performs general form close tasks
    '**********************************************************************************************************

    Private Sub frmMDI_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        ' The settings changed by the menu handlers below are written back by this call, before
        ' the shared reference is dropped.
        [Global].Registry.SaveMemoryToRegistry()
        [Global].Registry = Nothing

    End Sub

    '**********************************************************************************************************
    '**** This sub performs initialisation of the file load dialog box
    '**********************************************************************************************************

    Private Sub Initialise_OpenFileDialog_SQLquery()
        ' If no directory is stored, the dialog keeps its default initial directory.
        If [Global].Registry.InitialDirectory IsNot Nothing Then _
         OpenFileDialog_SQLquery.InitialDirectory = [Global].Registry.InitialDirectory
    End Sub

    '**********************************************************************************************************
    '**** This sub performs actions of menu item  File> Open
    '**********************************************************************************************************

    Private Sub MenuItem_File_Open_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_Open.Click
        FileOpen_WithDilaog()
    End Sub
    ''' <summary>
    ''' FileOpen takes the chosen path back from OpenFileDialog_SQLquery.FileName rather than from a
    ''' parameter.
    ''' </summary>
    Public Sub FileOpen_WithDilaog()
        If OpenFileDialog_SQLquery.ShowDialog() = DialogResult.OK Then _
            FileOpen()
    End Sub
    '**********************************************************************************************************
    '**** This sub opens a file from the open file dialog 
    '**********************************************************************************************************

    Private Sub FileOpen()
        ' Opens the path held in OpenFileDialog_SQLquery.FileName, which either the dialog or
        ' MenuItem_RecentFile_Click sets. If a window already has that file, the user must press
        ' OK before a second copy opens; Cancel returns without any change.
        Dim NewChild As frmChild
        Dim mr As MsgBoxResult

        NewChild = IsFileAlreadyOpen(OpenFileDialog_SQLquery.FileName)
        If Not NewChild Is Nothing Then
            mr = MsgBox("You will be editing multiple copies of the file:" & OpenFileDialog_SQLquery.FileName, MsgBoxStyle.OkCancel Or MsgBoxStyle.Exclamation, "Open Query")
            If mr <> MsgBoxResult.Ok Then Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Try

            NewChild = File_New(OpenFileDialog_SQLquery.FileName)

        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    '**********************************************************************************************************
    '**** This function tests it the FileName of a file is already opened
    '**********************************************************************************************************

    Private Function IsFileAlreadyOpen(ByVal FileName As String) As frmChild
        ' Returns the last open window whose FileName equals the given path, or Nothing if none
        ' does. Under Option Compare Text the comparison ignores case, so "C:\Q.sql" matches
        ' "c:\q.sql". The For Each casts every MDI child to frmChild.
        Dim Child As frmChild

        IsFileAlreadyOpen = Nothing

        For Each Child In MdiChildren
            If Child.FileName = FileName Then
                IsFileAlreadyOpen = Child
            End If

        Next

    End Function

    '**********************************************************************************************************
    '**** This sub builds the file menu recent list from the registry file
    '**********************************************************************************************************

    Public Sub BuildMenuRecentFileList()
        ' Rebuilds the recent-file submenu from scratch on each call, walking the stored list
        ' backwards: a stored list of a, b, c produces the menu c, b, a. Each item's text is its
        ' full path, which MenuItem_RecentFile_Click later opens.
        Dim sFilePath As String
        Dim mi As MenuItem
        Dim i As Integer

        MenuItem_RecentFiles.MenuItems.Clear()

        For i = [Global].Registry.RecentFiles.Count - 1 To 0 Step -1

            sFilePath = [Global].Registry.RecentFiles(i)
            mi = New MenuItem(sFilePath, AddressOf MenuItem_RecentFile_Click)
            MenuItem_RecentFiles.MenuItems.Add(mi)
        Next i

        ' An empty list disables the submenu. EnableDisable_Menus later sets Enabled again from
        ' whether a window is active, overriding this value.
        MenuItem_RecentFiles.Enabled = (MenuItem_RecentFiles.MenuItems.Count > 0)
    End Sub

    '**********************************************************************************************************
    '**** This sub Open a new window in with recent file name
    '**********************************************************************************************************

    Private Sub MenuItem_RecentFile_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The item's text is the stored path. It is placed in the dialog's FileName so FileOpen
        ' treats it like a dialog choice, including the duplicate-file check.
        Dim mi As MenuItem

        mi = CType(sender, MenuItem)
        OpenFileDialog_SQLquery.FileName = mi.Text
        FileOpen()
    End Sub

    '**********************************************************************************************************
    '**** This sub does actions for menu item Options> Hide/Show ToolBar
    '**********************************************************************************************************

    Private Sub MenuItem_Options_ShowHideToolBar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Options_ShowHideToolBar.Click
        ' The stored setting is toggled first because ShowHideToolBar reads only the registry.
        [Global].Registry.ShowToolBar = Not [Global].Registry.ShowToolBar

        ShowHideToolBar()
    End Sub

    '**********************************************************************************************************
    '**** This sub shows hides the tool bar according to the registry
    '**********************************************************************************************************

    Private Sub ShowHideToolBar()

        ' The menu caption names what the next click will do, which is the opposite of the current
        ' state.
        ToolBar.Visible = [Global].Registry.ShowToolBar
        If ToolBar.Visible Then
            MenuItem_Options_ShowHideToolBar.Text = "Hide Tool Bar"
        Else
            MenuItem_Options_ShowHideToolBar.Text = "Show Tool Bar"
        End If

    End Sub

    '**********************************************************************************************************
    '**** This sub handles all button click events to the tool bar
    '**********************************************************************************************************

    Private Sub ToolBar_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles ToolBar.ButtonClick


        ' IndexOf gives the clicked button's position, which is matched against ToolBarButtons.
        ' GridText and Database have no case here, so this handler does nothing for them. The
        ' cases from Save to Cancel cast ActiveMdiChild; they rely on EnableDisable_ToolBarButtons
        ' having disabled those buttons while no window is active.
        Dim Value As Integer

        Value = ToolBar.Buttons.IndexOf(e.Button)
        Select Case Value

            Case ToolBarButtons.NewQuery
                ' With no window open there is no connection to copy, so a new connection is
                ' requested instead.
                If ActiveMdiChild Is Nothing Then
                    File_Connect()
                Else
                    File_New()
                End If

            Case ToolBarButtons.Open
                FileOpen_WithDilaog()

            Case ToolBarButtons.Save
                DirectCast(ActiveMdiChild, frmChild).Action_File_Save()

            Case ToolBarButtons.Print
                DirectCast(ActiveMdiChild, frmChild).Action_File_Print()

            Case ToolBarButtons.Undo
                DirectCast(ActiveMdiChild, frmChild).Action_Edit_Undo()

            Case ToolBarButtons.Cut
                DirectCast(ActiveMdiChild, frmChild).Action_Edit_Cut()

            Case ToolBarButtons.Copy
                DirectCast(ActiveMdiChild, frmChild).Action_Edit_Copy()

            Case ToolBarButtons.Paste
                DirectCast(ActiveMdiChild, frmChild).Action_Edit_Paste()

            Case ToolBarButtons.Find
                DirectCast(ActiveMdiChild, frmChild).Action_Edit_Find()

            Case ToolBarButtons.Execute
                DirectCast(ActiveMdiChild, frmChild).Action_Query_Execute()

            Case ToolBarButtons.Cancel
                DirectCast(ActiveMdiChild, frmChild).Action_Query_Cancel()

            ' The toolbar's Tile button always tiles vertically, while the Window menu offers both
            ' directions.
            Case ToolBarButtons.Tile
                LayoutMdi(MdiLayout.TileVertical)

            Case ToolBarButtons.Cascade
                LayoutMdi(MdiLayout.Cascade)

            Case ToolBarButtons.Help
                About()
        End Select


    End Sub

    '**********************************************************************************************************
    '**** Menus
    '**********************************************************************************************************

    Private Sub MenuItem_File_SaveQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_SaveQuery.Click
        ' The menu handlers below cast ActiveMdiChild without a check. EnableDisable_Menus
        ' disables the Edit, Query and Results menus and the File save and print items whenever no
        ' window is active.
        DirectCast(ActiveMdiChild, frmChild).Action_File_Save()
    End Sub

    Private Sub MenuItem_File_SaveQueryAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_SaveQueryAs.Click
        DirectCast(ActiveMdiChild, frmChild).Action_File_SaveAs()
    End Sub

    Private Sub MenuItem_File_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_File_Print.Click
        DirectCast(ActiveMdiChild, frmChild).Action_File_Print()
    End Sub

    Private Sub MenuItem_Edit_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Undo.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Undo()
    End Sub

    Private Sub MenuItem_Edit_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Cut.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Cut()
    End Sub

    Private Sub MenuItem_Edit_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Copy.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Copy()
    End Sub

    Private Sub MenuItem_Edit_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Paste.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Paste()
    End Sub

    Private Sub MenuItem_Edit_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Delete.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Delete()
    End Sub

    Private Sub MenuItem_Edit_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_SelectAll.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_SelectAll()
    End Sub

    Private Sub MenuItem_Edit_ClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_ClearAll.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_ClearAll()
    End Sub

    Private Sub MenuItem_Edit_Find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Find.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Find()
    End Sub

    Private Sub MenuItem_Edit_FindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_FindNext.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_FindNext()
    End Sub

    Private Sub MenuItem_Edit_Replace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Replace.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Replace()
    End Sub
    Private Sub MenuItem_Edit_GotoLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_GotoLine.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_GotoLine()
    End Sub

    Private Sub MenuItem_Edit_Font_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Edit_Font.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Edit_Font()
    End Sub

    Private Sub MenuItem_Query_Execute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Query_Execute.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Query_Execute()
    End Sub

    Private Sub MenuItem_Query_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Query_Cancel.Click
        DirectCast(ActiveMdiChild, frmChild).Action_Query_Cancel()
    End Sub

    Private Sub MenuItem_Window_Cascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Window_Cascade.Click
        LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub MenuItem_Window_TitleHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Window_TitleHorizontal.Click
        LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MenuItem_Window_TitleVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Window_TitleVertical.Click
        LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub MenuItem_Window_ArrangeIcons_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Window_ArrangeIcons.Click
        LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    '**********************************************************************************************************
    '**** This sub enable and disables the edit menu and associated tool bar buttons
    '**********************************************************************************************************

    Private Sub MenuItem_Edit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Edit.Popup
        ' Runs each time the Edit menu opens, so the item states match the focused control and the
        ' clipboard at that moment, not at the last window change.
        Dim ActiveChild As frmChild
        Dim dataObj As IDataObject
        Dim ActiveControlIsRichTextBox As Boolean
        Dim RichTextBox As RichTextBox

        ' The cast comes before the Enabled check. The menu is disabled whenever no window is
        ' active, so the early exit also covers the case where ActiveChild is Nothing.
        ActiveChild = DirectCast(Me.ActiveMdiChild, frmChild)

        If MenuItem_Edit.Enabled = False Then Exit Sub

        ActiveControlIsRichTextBox = TypeOf ActiveChild.ActiveControl Is RichTextBox

        'Disable Undo
        MenuItem_Edit_Undo.Enabled = False
        ' RichTextBox is assigned only in this branch. The Cut check below reuses it and is
        ' guarded by the same flag.
        If ActiveControlIsRichTextBox Then
            RichTextBox = DirectCast(ActiveChild.ActiveControl, RichTextBox)
            MenuItem_Edit_Undo.Enabled = RichTextBox.CanUndo
        End If

        MenuItem_Edit_Cut.Enabled = False
        If ActiveControlIsRichTextBox Then
            ' Cut, and through the next two lines Copy and Delete, need a non-empty selection:
            ' selecting 3 characters enables all three, and selecting none disables them.
            MenuItem_Edit_Cut.Enabled = (RichTextBox.SelectedText.Length > 0)
        End If

        MenuItem_Edit_Copy.Enabled = MenuItem_Edit_Cut.Enabled
        MenuItem_Edit_Delete.Enabled = MenuItem_Edit_Cut.Enabled

        ' Paste depends only on text being on the clipboard, whatever type of control has focus.
        dataObj = Clipboard.GetDataObject
        If dataObj IsNot Nothing Then
            MenuItem_Edit_Paste.Enabled = dataObj.GetDataPresent(DataFormats.Text)
        Else
            MenuItem_Edit_Paste.Enabled = False
        End If

        MenuItem_Edit_SelectAll.Enabled = ActiveControlIsRichTextBox
        MenuItem_Edit_ClearAll.Enabled = ActiveControlIsRichTextBox
        MenuItem_Edit_Find.Enabled = ActiveControlIsRichTextBox
        MenuItem_Edit_FindNext.Enabled = ActiveControlIsRichTextBox
        MenuItem_Edit_Replace.Enabled = ActiveControlIsRichTextBox
        MenuItem_Edit_GotoLine.Enabled = ActiveControlIsRichTextBox
        MenuItem_Edit_Font.Enabled = ActiveControlIsRichTextBox

    End Sub
    '**********************************************************************************************************
    '**** This sub enable and disables the toolbar buttons
    '**********************************************************************************************************

    Public Sub EnableDisable_ToolBarButtons()
        ' With no window, every button that acts on a window is disabled and the Database button
        ' returns to its placeholder caption; NewQuery and Help are left as they are. With a
        ' window, the states follow the window's focused control and its Executing flag.
        Dim ActiveChild As frmChild

        If ActiveMdiChild Is Nothing Then

            ToolBar.Buttons(ToolBarButtons.Open).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Save).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Print).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Undo).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Cut).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Copy).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Paste).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Find).Enabled = False

            ToolBar.Buttons(ToolBarButtons.GridText).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Execute).Enabled = False

            ToolBar.Buttons(ToolBarButtons.Cancel).Enabled = False


            ToolBar.Buttons(ToolBarButtons.Database).Enabled = False
            ' Resets the caption so the button does not keep the database name of a window that
            ' has closed.
            ToolBar.Buttons(ToolBarButtons.Database).Text = "Database"

            ToolBar.Buttons(ToolBarButtons.Tile).Enabled = False
            ToolBar.Buttons(ToolBarButtons.Cascade).Enabled = False

        Else

            ActiveChild = DirectCast(ActiveMdiChild, frmChild)

            ToolBar.Buttons(ToolBarButtons.Open).Enabled = True


            ' Compares control names: Save is enabled only while the query box has focus, and
            ' Print while either the query box or the results box has focus.
            ToolBar.Buttons(ToolBarButtons.Save).Enabled = (ActiveChild.ActiveControl.Name = ActiveChild.richtextbox_SQLquery.Name)
            ToolBar.Buttons(ToolBarButtons.Print).Enabled = ((ActiveChild.ActiveControl.Name = ActiveChild.richtextbox_SQLquery.Name) Or _
                                                             (ActiveChild.ActiveControl.Name = ActiveChild.RichTextBox_SQLresults.Name))

            ToolBar.Buttons(ToolBarButtons.Undo).Enabled = True
            ToolBar.Buttons(ToolBarButtons.Cut).Enabled = True
            ToolBar.Buttons(ToolBarButtons.Copy).Enabled = True
            ToolBar.Buttons(ToolBarButtons.Paste).Enabled = True
            ToolBar.Buttons(ToolBarButtons.Find).Enabled = True


            ' While a query runs, switching the results mode and executing are blocked, and Cancel
            ' is enabled only during that time.
            ToolBar.Buttons(ToolBarButtons.GridText).Enabled = Not ActiveChild.Executing
            ToolBar.Buttons(ToolBarButtons.Execute).Enabled = Not ActiveChild.Executing
            ToolBar.Buttons(ToolBarButtons.Cancel).Enabled = ActiveChild.Executing


            ToolBar.Buttons(ToolBarButtons.Database).Enabled = True
            ' The caption shows the active window's current database. MenuItem_Databases_Click
            ' updates it when another database is chosen.
            ToolBar.Buttons(ToolBarButtons.Database).Text = ActiveChild.Database

            ToolBar.Buttons(ToolBarButtons.Tile).Enabled = True
            ToolBar.Buttons(ToolBarButtons.Cascade).Enabled = True

            ' Switches the results-mode button between two image-list entries to match the
            ' window's ResultsAsText.
            If ActiveChild.ResultsAsText Then
                ToolBarButton_GridText.ImageIndex = 10
            Else
                ToolBarButton_GridText.ImageIndex = 9
            End If

        End If
    End Sub

    '**********************************************************************************************************
    '**** This sub enable and disables the menus items
    '**********************************************************************************************************

    Public Sub EnableDisable_Menus()

        ' Every state set here depends on whether a window is active. The window's flags are read
        ' only inside the guarded block, so the sub still works after the last window has closed.
        MenuItem_Edit.Enabled = (Not ActiveMdiChild Is Nothing)
        MenuItem_Query.Enabled = (Not ActiveMdiChild Is Nothing)
        MenuItem_Results.Enabled = (Not ActiveMdiChild Is Nothing)
        MenuItem_Window.Enabled = (Not ActiveMdiChild Is Nothing)

        If Not ActiveMdiChild Is Nothing Then
            Dim ActiveChild As frmChild = DirectCast(ActiveMdiChild, frmChild)

            MenuItem_Query_Execute.Enabled = Not ActiveChild.Executing
            MenuItem_Query_Cancel.Enabled = ActiveChild.Executing

            MenuItem_Results_InGrid.Enabled = Not ActiveChild.Executing
            MenuItem_Results_InText.Enabled = Not ActiveChild.Executing

            MenuItem_Results_InGrid.Checked = Not ActiveChild.ResultsAsText
            MenuItem_Results_InText.Checked = ActiveChild.ResultsAsText

            MenuItem_ContextMenu_Text.Checked = ActiveChild.ResultsAsText
            MenuItem_ContextMenu_Grid.Checked = Not ActiveChild.ResultsAsText

            ' The delimiter submenu applies only to text results and is locked while a query runs:
            ' text mode while idle enables it, and grid mode or a running query disables it.
            MenuItem_Results_TextDelimiter.Enabled = ActiveChild.ResultsAsText And Not ActiveChild.Executing

            ' The check marks follow the window's TextResultsDelimited value.
            MenuItem_Results_TextDelimter_Comma.Checked = ActiveChild.TextResultsDelimited = TextResultsDelimiter.Comma
            MenuItem_Results_TextDelimter_Space.Checked = ActiveChild.TextResultsDelimited = TextResultsDelimiter.Space
            MenuItem_Results_TextDelimter_Tab.Checked = ActiveChild.TextResultsDelimited = TextResultsDelimiter.Tab

            MenuItem_Results_DisplayRecordsAffected.Checked = ActiveChild.DisplayRecordsAffected

            MenuItem_Results_TextScrollAsReceived.Enabled = ActiveChild.ResultsAsText
            MenuItem_Results_ResultsBuffer.Enabled = ActiveChild.ResultsAsText

        End If

        ' New, Open and the recent-file list all copy the active window's connection, so they are
        ' disabled when no window is active.
        MenuItem_File_New.Enabled = (Not ActiveMdiChild Is Nothing)
        MenuItem_File_Open.Enabled = (Not ActiveMdiChild Is Nothing)

        MenuItem_File_SaveQuery.Enabled = (Not ActiveMdiChild Is Nothing)
        MenuItem_File_SaveQueryAs.Enabled = (Not ActiveMdiChild Is Nothing)

        If ActiveMdiChild Is Nothing Then
            MenuItem_File_Print.Enabled = False
        Else
            Dim ActiveChild As frmChild = DirectCast(ActiveMdiChild, frmChild)
            MenuItem_File_Print.Enabled = ((ActiveChild.ActiveControl.Name = ActiveChild.richtextbox_SQLquery.Name) Or _
                                           (ActiveChild.ActiveControl.Name = ActiveChild.RichTextBox_SQLresults.Name))
        End If

        MenuItem_RecentFiles.Enabled = (Not ActiveMdiChild Is Nothing)

    End Sub

    Public Sub EnableDisable_Menus_And_ToolBarButtons()
        EnableDisable_ToolBarButtons()
        EnableDisable_Menus()
        ' Mono raises no MdiChildActivate for a click, a Window list choice or a close; the query
        ' windows' Enter and Closed handlers call this sub, so the status bar follows them here.
        UpdateStatusBar()
    End Sub


    '**********************************************************************************************************
    '**** This sub handles menu item Results> Text> Comma Delimited Results
    '**********************************************************************************************************

    Private Sub MenuItem_Results_TextDelimter_Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_TextDelimter_Comma.Click
        ' The choice goes to the active window first, the refresh then moves the check mark, and
        ' the registry stores the value so it is saved on close.
        DirectCast(ActiveMdiChild, frmChild).TextResultsDelimited = TextResultsDelimiter.Comma
        EnableDisable_Menus_And_ToolBarButtons()
        [Global].Registry.TextResultsDelimiter = TextResultsDelimiter.Comma
    End Sub

    '**********************************************************************************************************
    '**** This sub handles menu item Results> Text> Space  Delimites Results Result
    '**********************************************************************************************************

    Private Sub MenuItem_Results_TextDelimter_Space_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_TextDelimter_Space.Click
        DirectCast(ActiveMdiChild, frmChild).TextResultsDelimited = TextResultsDelimiter.Space
        EnableDisable_Menus_And_ToolBarButtons()
        [Global].Registry.TextResultsDelimiter = TextResultsDelimiter.Space
    End Sub

    '**********************************************************************************************************
    '**** This sub handles menu item Results> Text> Tab  Delimited Results
    '**********************************************************************************************************

    Private Sub MenuItem_Results_TextDelimter_Tab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_TextDelimter_Tab.Click
        DirectCast(ActiveMdiChild, frmChild).TextResultsDelimited = TextResultsDelimiter.Tab
        EnableDisable_Menus_And_ToolBarButtons()
        [Global].Registry.TextResultsDelimiter = TextResultsDelimiter.Tab
    End Sub

    ''' <summary>
    ''' The grid and text choices from both the Results menu and the context menu go through the
    ''' same two subs, so all four items stay consistent.
    ''' </summary>
    Private Sub MenuItem_Results_InGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_InGrid.Click


        Action_ResultsGrid_Click()

    End Sub

    Private Sub MenuItem_Results_InText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_InText.Click
        Action_ResultsText_Click()
    End Sub

    Private Sub MenuItem_ContextMenu_Grid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_ContextMenu_Grid.Click
        Action_ResultsGrid_Click()
    End Sub

    Private Sub MenuItem_ContextMenu_Text_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_ContextMenu_Text.Click
        Action_ResultsText_Click()
    End Sub

    Private Sub Action_ResultsGrid_Click()
        ' Sets the window first, then the stored setting, then refreshes so the check marks and
        ' the delimiter submenu follow the new mode.
        DirectCast(ActiveMdiChild, frmChild).ResultsAsText = False
        [Global].Registry.ResultsAsText = False
        EnableDisable_Menus_And_ToolBarButtons()
    End Sub

    Private Sub Action_ResultsText_Click()
        DirectCast(ActiveMdiChild, frmChild).ResultsAsText = True
        [Global].Registry.ResultsAsText = True
        EnableDisable_Menus_And_ToolBarButtons()
    End Sub

    '**********************************************************************************************************
    '**** This sub updates the status bar
    '**********************************************************************************************************

    Private Sub UpdateStatusBar()

        ' Shows the active window's title, or clears the panel when no window is active, followed
        ' by the connection count.
        If ActiveMdiChild Is Nothing Then
            StatusBarPanel_FileName.Text = ""
        Else
            StatusBarPanel_FileName.Text = ActiveMdiChild.Text
        End If

        StatusBarPanel_Connections.Text = "Connections:" & NoOfConnections.ToString

    End Sub
    '**********************************************************************************************************
    '**** This sub manages changing of the status indicators
    '**********************************************************************************************************

    Private Sub frmMDI_MdiChildActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate

        ' Also runs when a window closes, so the subs it calls must cope with ActiveMdiChild being
        ' Nothing.
        EnableDisable_Menus_And_ToolBarButtons()

    End Sub

    '**********************************************************************************************************
    '**** This Sub manages popup of context menu for toolbar
    '**********************************************************************************************************

    Private Sub ContextMenu_Databases_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenu_Databases.Popup

        ' Asks the active window for its database list each time the menu opens, and rebuilds the
        ' items. The item equal to the window's current database is checked, ignoring case under
        ' Option Compare Text: with items master and Sales and a current database of "sales",
        ' Sales is checked.
        Dim frmChild As frmChild
        Dim Databases As ArrayList
        Dim mi As MenuItem
        Dim Database As String
        Dim i As Integer

        Cursor = Cursors.WaitCursor
        Try
            frmChild = DirectCast(ActiveMdiChild, frmChild)

            Databases = frmChild.Get_Databases()


            'clear context menu
            ContextMenu_Databases.MenuItems.Clear()


            For i = 0 To Databases.Count - 1

                Database = CStr(Databases(i))

                mi = ContextMenu_Databases.MenuItems.Add(Database)
                AddHandler mi.Click, AddressOf MenuItem_Databases_Click
                mi.Checked = (Database = frmChild.Database)
            Next i


        Finally
            Cursor = Cursors.Default
        End Try

    End Sub


    '**********************************************************************************************************
    '**** This Sub manages select of database in database toolbar
    '**********************************************************************************************************

    Private Sub MenuItem_Databases_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Databases.Click
        Dim Database As String
        Dim frmChild As frmChild

        ' The clicked item's caption is the database name.
        Database = DirectCast(sender, MenuItem).Text

        frmChild = DirectCast(ActiveMdiChild, frmChild)

        frmChild.Database = Database

        ' Reads the name back from the window rather than reusing the menu text, so the caption
        ' shows the value the window holds after the assignment.
        ToolBar.Buttons(ToolBarButtons.Database).Text = frmChild.Database

        UpdateStatusBar()
    End Sub


    '**********************************************************************************************************
    '**** This Sub manages Help > Email Support Request...
    '**********************************************************************************************************


    Private Sub EmailSupportRequest()
        ' Shown modally with this form as owner, so the call returns only after the dialog closes.
        Dim frmESR As New frmEmailSupportRequest

        frmESR.ShowDialog(Me)


    End Sub
    Private Sub MenuItem_Help_EmailSupportRequest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Help_EmailSupportRequest.Click
        EmailSupportRequest()
    End Sub

    ''' <summary>
    ''' The context-menu items call the same subs as the Help menu.
    ''' </summary>
    Private Sub Context_MenuItem_Help_EmailSupportRequest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Context_MenuItem_Help_EmailSupportRequest.Click
        EmailSupportRequest()
    End Sub


    '**********************************************************************************************************
    '**** This Sub manages Help > About
    '**********************************************************************************************************


    Private Sub About()
        Dim frmAbout As New frmAbout

        frmAbout.ShowDialog(Me)

    End Sub

    Private Sub MenuItem_Help_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Help_About.Click
        About()
    End Sub

    Private Sub Context_MenuItem_Help_About_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Context_MenuItem_Help_About.Click
        About()
    End Sub

    '**********************************************************************************************************
    '**** This Sub manages Help > Licence Agreement
    '**********************************************************************************************************


    Private NumberOfTimesLicenceDisplayed As Integer = 0
    ''' <summary>
    ''' NumberOfTimesLicenceDisplayed counts the accepted showings of the licence dialog in this
    ''' run, and the extra popup starts from the second one. DisplayLicence stops the timer while
    ''' the dialog is open so no tick reopens it.
    ''' </summary>
    Public Sub DisplayLicence()
        Dim bLicenseAgreementAccepted As Boolean
        Dim frmLicence As New frmLicence

        ' Stopped first; this sub turns it back on only when the stored code is not a valid
        ' registration code.
        TimerLicence.Enabled = False
        If frmLicence.ShowDialog(Me) <> DialogResult.OK Then
            ' End stops the program at once, so the Closed handler and its registry save do not
            ' run.
            MsgBox("Since you do not abide by the licence agreement GARLEBEX Query shall terminate.", MsgBoxStyle.Exclamation, "Closing GARLEBEX Query Down")
            End
        End If

        NumberOfTimesLicenceDisplayed = NumberOfTimesLicenceDisplayed + 1

        ' The licence counts as accepted when the stored code equals either constant, compared
        ' without regard to case.
        bLicenseAgreementAccepted = (([Global].Registry.RegistrationCode = cRegistrationCode_Free) Or ([Global].Registry.RegistrationCode = cRegistrationCode_Paid))

        If bLicenseAgreementAccepted = False Then Show_StopTheLicenseDialogFromBeingDisplayed()

    End Sub

    Private Sub Show_StopTheLicenseDialogFromBeingDisplayed()
        ' The first showing leaves the count at 1, so no popup appears; from the second showing
        ' on, the popup appears. In both cases the timer is re-armed at 3,600,000 ms, which is one
        ' hour, so the licence dialog returns hourly.
        If NumberOfTimesLicenceDisplayed > 1 Then
            Dim LicensePopup As New StopTheLicenseDialogFromBeingDisplayed
            LicensePopup.ShowDialog()
        End If
        TimerLicence.Interval = 3600000
        TimerLicence.Enabled = True
    End Sub

    Private Sub TimerLicence_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLicence.Tick
        DisplayLicence()
    End Sub
    Private Sub MenuItem_Help_LicenceAgreement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Help_LicenceAgreement.Click
        DisplayLicence()
    End Sub

    Private Sub Context_MenuItem_Help_LicenceAgreement_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Context_MenuItem_Help_LicenceAgreement.Click
        DisplayLicence()
    End Sub

    '**********************************************************************************************************
    '**** This Sub enables or disables Menu Results > Records Affected
    '**********************************************************************************************************

    Private Sub MenuItem_Results_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem_Results.Popup
        ' These two settings belong to each window while the menu is shared, so the check marks
        ' are synced from the active window each time Results opens.
        Dim frmChild As frmChild

        frmChild = DirectCast(ActiveMdiChild, frmChild)

        MenuItem_Results_DisplayRecordsAffected.Checked = frmChild.DisplayRecordsAffected
        MenuItem_Results_TextScrollAsReceived.Checked = frmChild.ScrollRecordsAsReceived
    End Sub

    Private Sub MenuItem_Results_DisplayRecordsAffected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_DisplayRecordsAffected.Click
        Dim frmChild As frmChild

        ' The Results popup has already synced the check mark, so the toggle starts from the
        ' window's own value. The new value then goes to the window and to the registry.
        MenuItem_Results_DisplayRecordsAffected.Checked = Not MenuItem_Results_DisplayRecordsAffected.Checked

        frmChild = DirectCast(ActiveMdiChild, frmChild)
        frmChild.DisplayRecordsAffected = MenuItem_Results_DisplayRecordsAffected.Checked
        [Global].Registry.DisplayRecordsAffected = MenuItem_Results_DisplayRecordsAffected.Checked
    End Sub
    Private Sub MenuItem_FreeRegistration_FreeRegistrationDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_FreeRegistration_FreeRegistrationDetails.Click
        ' Adding 2 makes the count greater than 1, so this item always shows the popup. It also
        ' re-arms the hourly timer.
        NumberOfTimesLicenceDisplayed = NumberOfTimesLicenceDisplayed + 2

        Show_StopTheLicenseDialogFromBeingDisplayed()
    End Sub
    ''' <summary>
    ''' Hides the registration menu once either valid code is stored, and removes the form's
    ''' background image only for the paid code. It runs at load and after a new code is accepted.
    ''' </summary>
    Private Function RegistrationCodeExists() As Boolean
        MenuItem_Registration.Visible = Not (IsLicenseFree() Or IsLicensePaid())

        If IsLicensePaid() Then BackgroundImage = Nothing


        Return (IsLicenseFree() Or IsLicensePaid())
    End Function

    ''' <summary>
    ''' Both codes are compared under Option Compare Text, so letter case in the stored or entered
    ''' code does not matter.
    ''' </summary>
    Public Const cRegistrationCode_Free As String = "KQYPKTGB"
    Public Const cRegistrationCode_Paid As String = "0E2CBC7E-8543-4382-ABEF-F1962B15A354"

    Private Function IsLicenseFree() As Boolean
        Return ([Global].Registry.RegistrationCode = cRegistrationCode_Free)
    End Function

    Private Function IsLicensePaid() As Boolean
        Return ([Global].Registry.RegistrationCode = cRegistrationCode_Paid)
    End Function

    Private Sub MenuItem_FreeRegistration_RegisterNordaZa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_FreeRegistration_RegisterNordaZa.Click
        Dim sResponse As String
        Dim IsKeyValid As Boolean

        sResponse = InputBox("Please enter the GARLEBEX Query registration code", "GARLEBEX Query Registration Code?")

        ' A valid entry is stored, and RegistrationCodeExists applies the menu and background
        ' changes at once; the licence timer is not touched here.
        IsKeyValid = ((sResponse = cRegistrationCode_Free) Or (sResponse = cRegistrationCode_Paid))

        If IsKeyValid Then
            [Global].Registry.RegistrationCode = sResponse
            RegistrationCodeExists()
            MsgBox("Regisration Code Valid")
        Else
            MsgBox("Registration Code not Valid")
        End If


    End Sub


    ''' <summary>
    ''' Offers the stored timeout as the default answer, and Cancel or an empty answer keeps the old
    ''' value. CInt rounds fractions to the nearest even integer, so "2.5" becomes 2 and "3.5"
    ''' becomes 4. Non-numeric text raises an error whose message is shown, and the stored value
    ''' stays unchanged. Zero and negative numbers are stored as entered.
    ''' </summary>
    Private Sub MenuItem_CommandTimeOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_CommandTimeOut.Click
        Dim IntialTimeOut As Integer
        Dim Response As Object

        IntialTimeOut = [Global].Registry.CommandTimeOut

        Response = InputBox("Time in seconds to allow a query to execute before generating an error.", "Time Out", CStr(IntialTimeOut))
        If Response IsNot Nothing Then
            If Response <> "" Then
                Try
                    [Global].Registry.CommandTimeOut = CInt(Response)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub MenuItem_Results_TextScrollAsReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_TextScrollAsReceived.Click
        Dim frmChild As frmChild

        ' Like Records Affected, the toggle starts from the window's value that the Results popup
        ' synced, and the result goes to both the window and the registry.
        MenuItem_Results_TextScrollAsReceived.Checked = Not MenuItem_Results_TextScrollAsReceived.Checked

        frmChild = DirectCast(ActiveMdiChild, frmChild)
        frmChild.ScrollRecordsAsReceived = MenuItem_Results_TextScrollAsReceived.Checked
        [Global].Registry.ScrollRecordsAsReceived = MenuItem_Results_TextScrollAsReceived.Checked
    End Sub

    Private Sub MenuItem_Results_ResultsBuffer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem_Results_ResultsBuffer.Click
        Dim IntialSize As Integer
        Dim Response As Object

        ' Uses the same input pattern as the timeout, but stores only positive numbers: "500" is
        ' saved, "0" or "-5" are ignored without a message, and "abc" shows the conversion error.
        IntialSize = [Global].Registry.TextBufferRecords

        Response = InputBox("Enter the number of rows you want in the results buffer?" & vbCrLf & vbCrLf & "The results buffer is where the results of text queries are stored before being copied onto the screen.", "Results Text Buffer", CStr(IntialSize))

        If Response IsNot Nothing Then
            If Response <> "" Then
                Try
                    If CInt(Response) > 0 Then
                        [Global].Registry.TextBufferRecords = CInt(Response)
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

End Class
