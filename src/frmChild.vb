' Runs one MDI query window over its own SQL Server connection. The user edits SQL text, runs it
' on a worker thread, and sees rows either as delimited text or as one ListView per result set,
' with server, login, database, timing and row counts in the status bar. Query text is split into
' batches at lines holding only GO, and each batch runs through the shared SqlCommand. Worker
' threads reach the window only through Invoke, share NumberOfThreadsRunning with the Closing
' handler, and poll CancelRequested. Option Compare Text makes every = and <> on strings in this
' file ignore case.
Option Compare Text

Imports System.Data.SqlClient

Public Class frmChild

#Region " Constructors "

    ''' <summary>
    ''' Opens the connection at once, so a bad connection string or an unreachable server fails
    ''' here, before the window is shown. Me.Tag keeps the window number, which UpdateFormCaption
    ''' shows for an untitled query: window 3 reads "(Untitled #3)". A non-empty RequiredDatabase
    ''' goes through the Database setter, which also refreshes the status bar and the caption. At
    ''' that point Server is still "(None)" until SetUpStatusBar runs at Load.
    ''' </summary>
    Public Sub New(ByVal WindowNumber As Integer, ByVal ConnectionString As String, ByVal RequiredDatabase As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        'Clear QueryBox
        richtextbox_SQLquery.Clear()

        'Set Control-Box Number
        Me.Tag = WindowNumber

        'Set Connection String
        Me.SqlConnection.ConnectionString = ConnectionString

        'Open Connection
        Try
            Me.OpenConnection()
            If RequiredDatabase <> "" Then Me.Database = RequiredDatabase
        Catch e As System.Exception
            ' On failure the user sees the message and then the help dialog, and the exception is
            ' thrown again so the caller gets no half-built window.
            Dim ErrorMsg As String = "Error:" & e.Message & vbNewLine & vbNewLine & "Source:" & e.Source.ToString
            MsgBox(ErrorMsg, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Error Connectiong to SQL Server")
            Dim Help As New frmHelpUnableToConnect
            Help.ShowDialog(Me)
            Throw e
        End Try

    End Sub

    'Overloaded Constructor
    Public Sub New(ByVal WindowNumber As Integer, ByVal ConnectionString As String, ByVal RequiredDatabase As String, ByVal FileName As String)

        ' Chains to the three-argument constructor first, so the connection is already open before
        ' the file is read; if connecting fails, that constructor throws and the file is never
        ' touched.
        Me.New(WindowNumber, ConnectionString, RequiredDatabase)

        'Load File
        Try
            Me.richtextbox_SQLquery.LoadFile(FileName, RichTextBoxStreamType.PlainText)
        Catch e As System.Exception
            ' Shown here as a failed connection is, since the caller opens no window and says nothing.
            MsgBox(e.Message, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Error Opening Query")
            ' The connection opened by the chained constructor is closed here, because the window
            ' is abandoned once the exception leaves.
            Me.SqlConnection.Close()
            Throw
        End Try

        ' The dialog's FileName is the only record of the query's path. SaveQuery, the FileName
        ' property, UpdateFormCaption and FileNameChange all read it, and an empty value means an
        ' untitled query.
        Me.SaveFileDialog_SQLquery.FileName = FileName

    End Sub

#End Region

#Region " sub InitialiseSaveFileDialog_SQLquery "

    ''' <summary>
    ''' The dialog keeps its own starting folder when none has been stored. FileNameChange stores
    ''' the folder of each named query, so later dialogs open there.
    ''' </summary>
    Private Sub Initialise_SaveFileDialog_SQLquery()
        If Not [Global].Registry.InitialDirectory Is Nothing Then Me.SaveFileDialog_SQLquery.InitialDirectory = [Global].Registry.InitialDirectory
    End Sub

#End Region

#Region " property Edited and FileName "

    Private pFileName As String

    ''' <summary>
    ''' True after any edit to the query text since it was loaded or last saved; SaveQueryToFile
    ''' resets it.
    ''' </summary>
    Public ReadOnly Property Edited() As Boolean
        Get
            Return Me.richtextbox_SQLquery.Modified
        End Get

    End Property

    Public ReadOnly Property FileName() As String
        Get
            Return Me.SaveFileDialog_SQLquery.FileName
        End Get

    End Property

#End Region

#Region " property Database "

    ''' <summary>
    ''' The getter reads the database straight from the connection, so a USE inside an executed
    ''' batch also shows here. The setter switches the database on the open connection. If
    ''' ChangeDatabase throws for an unknown name, neither the status bar nor the caption changes.
    ''' </summary>
    Public Property Database() As String
        Get
            Return Me.SqlConnection.Database
        End Get
        Set(ByVal Value As String)
            Me.SqlConnection.ChangeDatabase(Value)
            Call UpdateDatabaseNameAndCompatibilityLevel_UsingSQL()
            Call UpdateFormCaption()
        End Set
    End Property

#End Region

#Region " sub frmChild_Load "

    ''' <summary>
    ''' Order matters here. ResultsAsText is read from the registry before InitialiseResults picks
    ''' the text or grid layout. SetUpStatusBar fills Server from the open connection before the
    ''' last UpdateFormCaption, which replaces the "(None)" shown so far. FileNameChange adds any
    ''' file loaded by the four-argument constructor to the recent list.
    ''' </summary>
    Private Sub frmChild_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitialiseSQLqueryFont()
        Call Initialise_SaveFileDialog_SQLquery()
        Call InitialiseSQLresultsRichEditFont()
        ResultsAsText = [Global].Registry.ResultsAsText
        TextResultsDelimited = [Global].Registry.TextResultsDelimiter
        DisplayRecordsAffected = [Global].Registry.DisplayRecordsAffected
        ScrollRecordsAsReceived = [Global].Registry.ScrollRecordsAsReceived
        Call FileNameChange()
        Call InitialiseResults()
        Call SetUpStatusBar()
        Call UpdateFormCaption()
    End Sub

#End Region

#Region " sub Action_File_Save "

    ''' <summary>
    ''' Saves to the current path, or asks for one when the query is untitled. FileNameChange then
    ''' records the path and refreshes the caption and the recent-file menu; a cancelled dialog
    ''' leaves the name empty and nothing is recorded.
    ''' </summary>
    Public Sub Action_File_Save()
        Call SaveQuery()
        Call FileNameChange()
    End Sub

#End Region

#Region " sub Action_File_SaveAs "

    ''' <summary>
    ''' Always shows the dialog, even for a named query. On OK the new path replaces the old one in
    ''' the dialog and becomes the window's file name.
    ''' </summary>
    Public Sub Action_File_SaveAs()
        Call SaveQueryAs()
        Call FileNameChange()
    End Sub

#End Region

#Region " function SaveQuery() As Boolean "

    ''' <summary>
    ''' Returns True only when the text reached disk: a known path saves without asking, otherwise
    ''' the dialog must end with OK.
    ''' </summary>
    Private Function SaveQuery() As Boolean
        Dim Saved As Boolean = False

        If Me.SaveFileDialog_SQLquery.FileName <> "" Then
            Call Me.SaveQueryToFile()
            Saved = True
        Else
            If Me.SaveFileDialog_SQLquery.ShowDialog() = DialogResult.OK Then
                Call Me.SaveQueryToFile()
                Saved = True
            End If
        End If

        Return Saved
    End Function

#End Region

#Region " function SaveQueryToFile() As Boolean "

    ''' <summary>
    ''' Writes plain text, so any formatting in the box is dropped. Modified is reset only after
    ''' SaveFile succeeds. If SaveFile throws, the text still counts as edited, and Finally restores
    ''' the cursor before the exception moves on.
    ''' </summary>
    Private Sub SaveQueryToFile()
        Me.Cursor = Cursors.WaitCursor
        Try
            Me.richtextbox_SQLquery.SaveFile(Me.SaveFileDialog_SQLquery.FileName, RichTextBoxStreamType.PlainText)
            Me.richtextbox_SQLquery.Modified = False
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region " function SaveQueryAs() As Boolean "

    Private Function SaveQueryAs() As Boolean
        Dim Saved As Boolean = False

        If Me.SaveFileDialog_SQLquery.ShowDialog() = DialogResult.OK Then
            Call Me.SaveQueryToFile()
            Saved = True
        End If

        Return Saved
    End Function

#End Region

#Region " function UpdateFormCaption "

    ''' <summary>
    ''' Builds the title from Server, Database and either the file path or the window number, placed
    ''' after a fixed prefix. For example, server SRV, database master and untitled window 2 give
    ''' "Query - SRV.master - (Untitled #2)" after the prefix.
    ''' </summary>
    Private Sub UpdateFormCaption()
        Dim ChildWindowTitle As String

        ChildWindowTitle = "Query - " & Me.Server & "." & Me.Database
        If Me.SaveFileDialog_SQLquery.FileName = "" Then
            ChildWindowTitle = ChildWindowTitle & " - (Untitled #" & Me.Tag & ")"
        Else
            ChildWindowTitle = ChildWindowTitle & " - " & Me.SaveFileDialog_SQLquery.FileName
        End If

        Me.Text = "WWW.BRIRELIN - " & ChildWindowTitle
    End Sub

#End Region

#Region " function FileNameChange "

    ''' <summary>
    ''' Called after loading or saving. The stored folder and the recent-file list change only when
    ''' a path is set, but the caption and the main window's recent-file menu are rebuilt every
    ''' time.
    ''' </summary>
    Private Sub FileNameChange()
        'If SQLQueryFile is specified then update registry settings with SQL Query file path

        If Me.SaveFileDialog_SQLquery.FileName <> "" Then
            [Global].Registry.InitialDirectory = IO.Path.GetDirectoryName(Me.SaveFileDialog_SQLquery.FileName)
            Call [Global].Registry.RecentFiles.Add(Me.SaveFileDialog_SQLquery.FileName)
        End If

        Call UpdateFormCaption()
        frmMDI.BuildMenuRecentFileList()
    End Sub

#End Region

#Region " subs Action_Edit_Cut, Action_Edit_Copy, Action_Edit_Paste & Action_Edit_Delete "

    ''' <summary>
    ''' Each edit action works on whichever RichTextBox has focus, so one menu command serves the
    ''' query, results and messages boxes. Cut, Copy and Delete do nothing when no text is selected.
    ''' </summary>
    Public Sub Action_Edit_Cut()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        If RichTextBox.SelectionLength > 0 Then RichTextBox.Cut()
    End Sub

    Public Sub Action_Edit_Copy()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        If RichTextBox.SelectionLength > 0 Then RichTextBox.Copy()
    End Sub

    Public Sub Action_Edit_Paste()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        RichTextBox.Paste()
    End Sub

    Public Sub Action_Edit_Delete()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        If RichTextBox.SelectionLength > 0 Then RichTextBox.SelectedText = ""
    End Sub

#End Region

#Region " sub Action_Edit_Font "

    Public Sub Action_Edit_Font()
        DisplayFontDialog()
    End Sub

#End Region

#Region " sub InitialiseSQLqueryFont "

    ''' <summary>
    ''' A stored font with no name means none was saved, so the designer font stays. Sizes below 6
    ''' are raised to 6 and written back into the stored setting: a stored size of 4 yields a
    ''' 6-point font.
    ''' </summary>
    Private Sub InitialiseSQLqueryFont()
        If Not [Global].Registry.SQLQueryFont.Name Is Nothing Then
            If [Global].Registry.SQLQueryFont.Size < 6 Then [Global].Registry.SQLQueryFont.Size = 6
            Me.richtextbox_SQLquery.Font = New Font([Global].Registry.SQLQueryFont.Name, [Global].Registry.SQLQueryFont.Size)
        End If
    End Sub

#End Region

#Region " sub InitialiseSQLresultsRichEditFont "

    ''' <summary>
    ''' Works like the query font, but the stored size is used as it is, with no lower limit.
    ''' </summary>
    Private Sub InitialiseSQLresultsRichEditFont()
        If Not [Global].Registry.SQLresults_RichEdit_Font.Name Is Nothing Then
            Me.RichTextBox_SQLresults.Font = New Font([Global].Registry.SQLresults_RichEdit_Font.Name, [Global].Registry.SQLresults_RichEdit_Font.Size)
        End If
    End Sub

#End Region

#Region " sub DisplayFontDialog() "

    ''' <summary>
    ''' Picks the box by comparing the focused control's Name with each box's Name; focus in any
    ''' other box, such as the messages box, shows no dialog. The chosen font is applied, and its
    ''' name, size and display string are stored, so new windows start with it through
    ''' InitialiseSQLqueryFont and InitialiseSQLresultsRichEditFont.
    ''' </summary>
    Private Sub DisplayFontDialog()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        If RichTextBox.Name = Me.richtextbox_SQLquery.Name Then
            Me.FontDialog.Font = Me.richtextbox_SQLquery.Font
            If Me.FontDialog.ShowDialog() = DialogResult.OK Then
                Me.richtextbox_SQLquery.Font = Me.FontDialog.Font
                [Global].Registry.SQLQueryFont.ReadableString = Me.richtextbox_SQLquery.Font.ToString
                [Global].Registry.SQLQueryFont.Name = Me.richtextbox_SQLquery.Font.Name
                [Global].Registry.SQLQueryFont.Size = Me.richtextbox_SQLquery.Font.Size
            End If
        End If
        If RichTextBox.Name = Me.RichTextBox_SQLresults.Name Then
            Me.FontDialog.Font = Me.RichTextBox_SQLresults.Font
            If Me.FontDialog.ShowDialog() = DialogResult.OK Then
                Me.RichTextBox_SQLresults.Font = Me.FontDialog.Font
                [Global].Registry.SQLresults_RichEdit_Font.ReadableString = Me.RichTextBox_SQLresults.Font.ToString
                [Global].Registry.SQLresults_RichEdit_Font.Name = Me.RichTextBox_SQLresults.Font.Name
                [Global].Registry.SQLresults_RichEdit_Font.Size = Me.RichTextBox_SQLresults.Font.Size
            End If
        End If
    End Sub

#End Region

#Region " sub Action_File_Print "

    ''' <summary>
    ''' Hands the focused box's lines, one string per line, to PrintArrayOfStrings.
    ''' </summary>
    Public Sub Action_File_Print()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        Dim Printer As New PrintArrayOfStrings(RichTextBox.Lines)
    End Sub

#End Region

#Region " sub Action_Edit_Undo() "

    ''' <summary>
    ''' ClearUndo after Undo empties the undo buffer, so CanUndo stays False until the next edit and
    ''' only one step can be undone.
    ''' </summary>
    Public Sub Action_Edit_Undo()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        If RichTextBox.CanUndo Then
            RichTextBox.Undo()
            RichTextBox.ClearUndo()
        End If
    End Sub

#End Region

#Region " sub Action_Edit_SelectAll "

    Public Sub Action_Edit_SelectAll()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        RichTextBox.SelectAll()
    End Sub

#End Region

#Region " sub Action_Edit_ClearAll "

    Public Sub Action_Edit_ClearAll()
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        RichTextBox.Clear()
    End Sub

#End Region

#Region " sub Action_Edit_Find() "

    ''' <summary>
    ''' One find/replace dialog per query window, created with the form and reused; the Handles
    ''' clauses below receive its button events. Cancel hides it rather than closing it, so its last
    ''' state survives between uses.
    ''' </summary>
    Private WithEvents FindReplace As New frmFindReplace(Me, "")

    Public Sub Action_Edit_Find()
        FindReplace.show(frmFindReplace.enumFindReplace.Find)
    End Sub

#End Region

#Region " sub Action_Edit_Replace() "

    Public Sub Action_Edit_Replace()
        FindReplace.show(frmFindReplace.enumFindReplace.Replace)
    End Sub

#End Region

#Region " sub Handle_frmFindReplace_Events &  CancelPressed, FindPressed, ReplacePressed and ReplaceAllPressed "

    ''' <summary>
    ''' Both handlers restore a minimized query window before acting, so the text being searched is
    ''' on screen.
    ''' </summary>
    Private Sub CancelPressed() Handles FindReplace.CancelPressed
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Call FindReplace.Hide()
    End Sub

    ''' <summary>
    ''' Passes the dialog's Modified flag through; True restarts the search at position 0.
    ''' </summary>
    Private Sub FindPressed(ByVal FindWhat As String, ByVal Modified As Boolean) Handles FindReplace.FindPressesd
        If Me.WindowState = FormWindowState.Minimized Then Me.WindowState = FormWindowState.Normal
        Call FindMyText(FindWhat, Modified)
    End Sub

#End Region

#Region " function FindMyText(text As String) As Boolean "

    ''' <summary>
    ''' Last search text, reused by Find Next. Action_Edit_GotoLine overwrites it with Chr(10).
    ''' </summary>
    Dim FindWhat As String = ""

    ''' <summary>
    ''' start and PreviousControlFoundIn are Static, so the search position survives between calls.
    ''' A call without Modified searches from one past the last match, or from ResumeAt, the end of
    ''' a replacement, so that a replacement holding the search text is not found again. A miss
    ''' sets start to -1, so the next call begins again at 0 and the search wraps to the top.
    ''' </summary>
    Public Function FindMyText(ByVal text As String, ByVal Modified As Boolean, Optional ByVal ResumeAt As Integer = -1) As Boolean
        Static start As Integer = 0
        Static PreviousControlFoundIn As String = ""

        Dim Found As Boolean = False
        ' In this one-line If, both statements after Then are conditional. start is reset to 0
        ' only when focus has moved to another box since the last search, so a position from one
        ' box is never used in another.
        If Me.ActiveControl.Name <> PreviousControlFoundIn Then PreviousControlFoundIn = Me.ActiveControl.Name : start = 0

        'user changed the text in the RichTextBox
        If Modified Then
            start = 0
        Else
            ' ResumeAt example: replacing "a" at 0 with "aa" in "a b a" leaves the caret at 2. The
            ' search resumes at 2 and finds the "a" at 5, not the one just inserted at 1.
            start = If(ResumeAt < 0, start + 1, ResumeAt)
        End If

        If text.Length > 0 Then
            Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
            ' Find returns the match index or -1. RichTextBoxFinds.None means case is ignored and
            ' partial words match. An empty search text skips the search and returns False.
            start = RichTextBox.Find(text, start, RichTextBoxFinds.None)
            Found = start >= 0
            ' Mono's Find does not select the match itself.
            If Found Then RichTextBox.Select(start, text.Length)
        End If

        'set last FindWhat
        FindWhat = text

        Return Found
    End Function

#End Region

#Region " sub Action_Edit_FindNext () "

    ''' <summary>
    ''' Passes Modified as False, so the search carries on past the current match and wraps to the
    ''' top after a miss.
    ''' </summary>
    Public Sub Action_Edit_FindNext()
        Call FindMyText(FindWhat, False)
    End Sub

#End Region

#Region " sub ReplacePressesd( FindWhat, Modified, ReplaceWith) "

    ''' <summary>
    ''' Both statements after Then are conditional. The selection is replaced only when it equals
    ''' the search text, compared without case under Option Compare Text, for example after a Find
    ''' has selected it. Otherwise nothing changes and ResumeAt stays -1, so the call just finds the
    ''' next match.
    ''' </summary>
    Public Sub ReplacePressesd(ByVal FindWhat As String, ByVal Modified As Boolean, ByVal ReplaceWith As String) Handles FindReplace.ReplacePressed
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        Dim ResumeAt As Integer = -1
        If RichTextBox.SelectedText = FindWhat Then RichTextBox.SelectedText = ReplaceWith : ResumeAt = RichTextBox.SelectionStart
        Call FindMyText(FindWhat, Modified, ResumeAt)
    End Sub

#End Region

#Region " sub ReplaceAllPressed( FindWhat, ReplaceWith) "

    ''' <summary>
    ''' With no selection, every match in the box is replaced; with a selection, only matches inside
    ''' it are.
    ''' </summary>
    Public Sub ReplaceAllPressed(ByVal FindWhat As String, ByVal ReplaceWith As String) Handles FindReplace.ReplaceAllPressed
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        'If user has no text selected then find the first item otherwise find within selected text
        If RichTextBox.SelectionLength = 0 Then
            Call ReplaceAll(FindWhat, ReplaceWith)
        Else
            Call ReplaceAll_JustSelected(FindWhat, ReplaceWith)
        End If

    End Sub

#End Region

#Region " function ReplaceAll(FindWhat, ReplaceWith) "

    ''' <summary>
    ''' Example, replacing "x" with "y" in "x x": the first call finds 0, the replacement leaves the
    ''' caret at 1, the next call finds 2, the caret moves to 3, and the search misses, ending the
    ''' loop. An empty FindWhat makes the first FindMyText return False, so nothing is replaced.
    ''' </summary>
    Private Sub ReplaceAll(ByVal FindWhat, ByVal ReplaceWith)
        Dim Modified As Boolean
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)

        Modified = True
        ' The first call passes Modified = True to restart from the top. Later calls continue
        ' after the last replacement, where the caret stands.
        Do While FindMyText(FindWhat, Modified, RichTextBox.SelectionStart)
            RichTextBox.SelectedText = ReplaceWith
            Modified = False
        Loop
    End Sub

#End Region

#Region " function ReplaceAll_JustSelected(FindWhat, ReplaceWith) "

    ''' <summary>
    ''' String.Replace matches case exactly, unlike the case-ignoring Find used elsewhere. It
    ''' replaces every occurrence in the selected text in one pass, so a replacement that contains
    ''' the search text is not searched again.
    ''' </summary>
    Private Sub ReplaceAll_JustSelected(ByVal FindWhat, ByVal ReplaceWith)
        Dim RichTextBox As RichTextBox = CType(Me.ActiveControl, RichTextBox)
        RichTextBox.SelectedText = RichTextBox.SelectedText.Replace(FindWhat, ReplaceWith)
    End Sub

#End Region

#Region " sub Action_Edit_GotoLine "

    Public Sub Action_Edit_GotoLine()
        Dim Text As String
        Dim Line, i As Integer, Found As Boolean
        Dim FirstFind As Boolean
        Dim LineText As String = "Enter line number to go to:"
        Dim TitleText As String = "Input Required"
        Dim RichTextBox As RichTextBox

        Text = InputBox(LineText, TitleText)
        If Text Is Nothing Then Exit Sub

        RichTextBox = CType(Me.ActiveControl, RichTextBox)

        'convert line number, if not a number then exit
        Try
            ' Text that cannot be converted to a number, including the empty reply from a
            ' cancelled InputBox, makes the cast throw, and the method ends without moving the
            ' caret.
            Line = CType(Text, Integer)
        Catch Exception As System.Exception
            Exit Sub
        End Try

        'find the required line
        'start at the top
        RichTextBox.SelectionStart = 0

        FirstFind = True
        Found = True
        For i = 2 To Line
            Found = Me.FindMyText(Chr(10), FirstFind)
            FirstFind = False
            If Found = False Then
                MsgBox("Line does not exist >", MsgBoxStyle.Exclamation)
                RichTextBox.SelectionStart = 0
                RichTextBox.SelectionLength = 0
                Exit Sub
            End If
        Next i

        If Line > 1 Then RichTextBox.SelectionStart = RichTextBox.SelectionStart + 1
        RichTextBox.SelectionLength = 0

    End Sub

#End Region

#Region " Open and CloseConnection subs "

    ''' <summary>
    ''' Opens only from Closed, so every query path can call this freely; a connection in any other
    ''' state is left alone.
    ''' </summary>
    Private Sub OpenConnection()
        If Me.SqlConnection.State = ConnectionState.Closed Then
            'Try and open connection
            Me.SqlConnection.Open()
        End If
    End Sub

    Private Sub CloseConnection()
        If Me.SqlConnection.State = ConnectionState.Open Then
            'Try and close connection
            Me.SqlConnection.Close()
        End If
    End Sub

#End Region

#Region " sub Action_Query_Cancel "

    ''' <summary>
    ''' Counts worker threads still using the connection. Interlocked keeps increments and
    ''' decrements from the UI and worker threads from being lost, and frmChild_Closing reads the
    ''' count to refuse closing while it is above 0.
    ''' </summary>
    Private NumberOfThreadsRunning As Integer
    Private CancelThread As Threading.Thread

    ''' <summary>
    ''' The count is raised before the thread starts, so the window cannot close between Start and
    ''' the thread's first step. As a foreground thread, it keeps the process alive until it
    ''' finishes.
    ''' </summary>
    Public Sub Action_Query_Cancel()

        Me.StatusBarPanel_MainStatus.Text = "Attempting to Cancel Query..."

        'Cancel query in seperate thread
        Threading.Interlocked.Increment(NumberOfThreadsRunning)

        CancelThread = New System.Threading.Thread(AddressOf Thread_CancelQuery)
        CancelThread.IsBackground = False
        CancelThread.Start()

    End Sub

    ''' <summary>
    ''' Set by the cancel thread and reset by Action_Query_Execute. Both query threads check it at
    ''' several points, down to every row read, and leave through Exit Sub; their Finally blocks
    ''' still report status and decrement the thread count.
    ''' </summary>
    Private CancelRequested As Boolean

    ''' <summary>
    ''' The flag is set first, so the worker stops at its next check even when the connection is
    ''' closed and Cancel is not called. SqlCommand.Cancel can also interrupt a command already
    ''' running on the server. Finally balances the increment from Action_Query_Cancel even if
    ''' Cancel throws.
    ''' </summary>
    Private Sub Thread_CancelQuery()
        CancelRequested = True
        Try
            If Me.SqlConnection.State <> ConnectionState.Closed Then Me.SqlCommand.Cancel()
        Finally
            Threading.Interlocked.Decrement(NumberOfThreadsRunning)
        End Try
    End Sub

#End Region

#Region " Handle Closing event so that we dont close form while we have a thread executing "

    ''' <summary>
    ''' CompareExchange with 0 and 0 only reads the count atomically. Closing is refused while any
    ''' query or cancel thread runs: with one query running the count is 1, so e.Cancel is True.
    ''' </summary>
    Private Sub frmChild_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        'Cancel close of form when we have threads running
        e.Cancel = (Threading.Interlocked.CompareExchange(NumberOfThreadsRunning, 0, 0) > 0)
    End Sub

#End Region

#Region " sub richtextbox_SQLquery_Enter & RichTextBox_SQLresults_Enter "

    ''' <summary>
    ''' The Action methods act on ActiveControl, so moving focus between boxes changes which
    ''' commands apply, and the main window rechecks its menus and toolbar.
    ''' </summary>
    Private Sub richtextbox_SQLquery_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles richtextbox_SQLquery.Enter
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

    Private Sub RichTextBox_SQLresults_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox_SQLresults.Enter
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

#End Region

#Region " subs Action_Query_Results_Grid and Action_Query_Results_Text "

    ''' <summary>
    ''' Stores the choice for new windows and for this one. The results area changes layout only at
    ''' the next execution, in QueryExecute_Text or QueryExecute_Grids.
    ''' </summary>
    Public Sub Action_Query_Results_Grid()
        [Global].Registry.ResultsAsText = False
        ResultsAsText = False
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

    Public Sub Action_Query_Results_Text()
        [Global].Registry.ResultsAsText = True
        ResultsAsText = True
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

#End Region

#Region " Public variables Executing, ResultsAsText and TextResultsDelimited "

    ''' <summary>
    ''' Executing is True from Action_Query_Execute until the worker's Finally method runs on the UI
    ''' thread, and SqlConnection_InfoMessage shows server messages only while it is True. The other
    ''' three fields start from the stored settings at Load.
    ''' </summary>
    Public Executing As Boolean = False
    Public ResultsAsText As Boolean
    Public TextResultsDelimited As TextResultsDelimiter
    Public DisplayRecordsAffected As Boolean

#End Region

#Region " sub Action_Query_Execute "

    ''' <summary>
    ''' Server starts as "(None)" and is filled by SetUpStatusBar for UpdateFormCaption.
    ''' QueryStartedAt is the starting point for the elapsed time shown by Timer_Elapsed.
    ''' </summary>
    Private QueryThread As Threading.Thread
    Private QueryStartedAt As Date
    Private Server As String = "(None)"
    Private CompatibilityLevel As String

    ''' <summary>
    ''' Runs on the UI thread and only starts the work. The thread count is raised, Executing is set
    ''' and CancelRequested is cleared before the worker starts, so an earlier cancel does not stop
    ''' the new query. The worker's Finally block reverses these settings.
    ''' </summary>
    Public Sub Action_Query_Execute()
        QueryStartedAt = Now
        Me.Timer.Enabled = True
        Me.StatusBarPanel_MainStatus.Text = "Executing Query..."
        Me.StatusBarPanel_ExecutionTime.Text = "0:00:00"
        Me.StatusBarPanel_NumberOfRows.Text = "0 rows"
        Threading.Interlocked.Increment(NumberOfThreadsRunning)
        Me.Executing = True
        Me.CancelRequested = False
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()

        If ResultsAsText Then
            QueryExecute_Text()
        Else
            QueryExecute_Grids()
        End If

    End Sub

#End Region

#Region " Text query bits "

    ''' <summary>
    ''' The text results box fills the area and the grid tabs are hidden before the worker starts.
    ''' </summary>
    Private Sub QueryExecute_Text()

        Me.RichTextBox_SQLresults.Clear()
        Me.RichTextBox_SQLresults.Visible = True
        Me.RichTextBox_SQLresults.Dock = DockStyle.Fill
        Me.TabControl_QueryResultsGrid.Visible = False

        'Issue Query in seperate thread
        QueryThread = New System.Threading.Thread(AddressOf Thread_IssueQuery_ResultsInText)
        QueryThread.IsBackground = False
        QueryThread.Start()

    End Sub

    ''' <summary>
    ''' Rows are gathered here and sent to the box in blocks, one Invoke per block instead of one
    ''' per row. TextQueryResultsCacheRows counts every append, including header lines and blank
    ''' separators, not only data rows.
    ''' </summary>
    Private TextQueryResultsCache As New System.Text.StringBuilder(20000)
    Private TextQueryResultsCacheRows As Integer
    Private Delegate Sub Delegate_RichTextBox_AppendText_Exception(ByVal RichTextBox As RichTextBox, ByVal Text As String)
    Private Delegate Sub Delegate_RichTextBox_AppendText(ByVal RichTextBox As RichTextBox, ByVal Text As String)
    Private Delegate Sub Delegate_FinallyForTextQuery()

    ''' <summary>
    ''' Every Registry.TextBufferRecords appends, the cache is handed to the UI thread and emptied:
    ''' with 100, a block goes out on the 100th append, the 200th, and so on. Invoke waits until the
    ''' text is in the box, so clearing the cache afterwards cannot drop text.
    ''' </summary>
    Private Sub TextQueryResultsCacheAppend(ByVal Text As String)
        TextQueryResultsCacheRows += 1
        Me.TextQueryResultsCache.Append(Text)

        If TextQueryResultsCacheRows Mod [Global].Registry.TextBufferRecords = 0 Then
            ' Invoke create a deadlock between the RichTextBoxAppendText and the MainUserInterface Thread
            ' Therefore changes at this point must be done via the MainUserInterface Thread, so I use delegate.
            Dim del As New Delegate_RichTextBox_AppendText(AddressOf RichTextBox_AppendText)
            Me.RichTextBox_SQLresults.Invoke(del, Me.RichTextBox_SQLresults, Me.TextQueryResultsCache.ToString)
            Me.TextQueryResultsCache.Length = 0

        End If

    End Sub

    ''' <summary>
    ''' Sends whatever is left below a full block. It is called before error and info messages, so
    ''' they appear after the rows already read, and at the end of every run.
    ''' </summary>
    Private Sub TextQueryResultsCacheFlush()
        If Me.TextQueryResultsCache.Length > 0 Then
            ' Invoke create a deadlock between the RichTextBoxAppendText and the MainUserInterface Thread
            ' Therefore changes at this point must be done via the MainUserInterface Thread, so I use delegate.
            Dim del As New Delegate_RichTextBox_AppendText(AddressOf RichTextBox_AppendText)
            Me.RichTextBox_SQLresults.Invoke(del, Me.RichTextBox_SQLresults, Me.TextQueryResultsCache.ToString)
            Me.TextQueryResultsCache.Length = 0
        End If

    End Sub

    Private Sub RichTextBox_AppendText(ByVal RichTextBox As RichTextBox, ByVal Text As String)
        ' AppendText moves the caret and scrolls to the end. Putting the caret back where it was
        ' afterwards brings the view back there, at the top unless the user moved it. Update paints
        ' the added rows first: under Mono a repaint still pending when the view jumps back is moved
        ' along with it, and then every line down to the end is drawn again. Mono raises
        ' SelectionChanged before the view moves back, so ScrollToCaret raises it once more for the
        ' status bar's Line and Col.
        If Me.ScrollRecordsAsReceived Then
            'scroll at the same time
            RichTextBox.AppendText(Text)

        Else
            'dont scroll
            Dim SelectionStart As Integer = RichTextBox.SelectionStart
            RichTextBox.AppendText(Text)
            RichTextBox.Update()
            RichTextBox.Select(SelectionStart, 0)
            RichTextBox.ScrollToCaret()

        End If
    End Sub

    ''' <summary>
    ''' Puts the caret at the end (a start beyond the text is moved to its end), colours the
    ''' insertion point red and inserts the text there, so errors stand out from the rows around
    ''' them.
    ''' </summary>
    Private Sub RichTextBox_AppendText_Exception(ByVal RichTextBox As RichTextBox, ByVal Text As String)
        RichTextBox.SelectionStart = RichTextBox.MaxLength
        RichTextBox.SelectionLength = 0
        RichTextBox.SelectionColor = Color.Red
        RichTextBox.SelectedText = Text

        ' Brings the messages tab forward for grid mode, where errors go to the messages box.
        Me.TabControl_QueryResultsGrid.SelectedTab = Me.TabPage_Messages

    End Sub

    ''' <summary>
    ''' MainStatusResultText starts as the error text and is replaced only on success or cancel, so
    ''' any exception leaves the error text for the status bar. Rows is the count the Finally
    ''' methods show. Both are written by a worker and read on the UI thread after it finishes.
    ''' </summary>
    Private MainStatusResultText As String
    Public ScrollRecordsAsReceived As Boolean
    Private Rows As Integer
    ''' <summary>
    ''' Runs on the worker thread and sends each GO-separated batch to ExecuteReader in turn. Each
    ''' result set prints a line of column names, one line per row with NULL shown as (NULL), a
    ''' blank line and, optionally, a row count. With comma delimiting, columns id and name and one
    ''' row of 1 and NULL print "id,name" then "1,(NULL)". Exit Sub on cancel still runs Finally,
    ''' which flushes, updates the status bar and decrements the thread count.
    ''' </summary>
    Private Sub Thread_IssueQuery_ResultsInText()

        MainStatusResultText = "Error Executing Query."

        Rows = 0
        Try
            TextQueryResultsCache.Length = 0
            TextQueryResultsCacheRows = 0
            If CancelRequested Then
                MainStatusResultText = "Query Cancelled."
                Exit Sub
            End If

            'Open Connection
            OpenConnection()
            Rows = 0

            Dim OEMSeparator As String

            Dim SQL As GetSQLbatch_Result
            ' Runs only the selected text when there is a selection, otherwise the whole query.
            If Me.richtextbox_SQLquery.SelectionLength > 0 Then
                SQL.RestOfSQL = Me.richtextbox_SQLquery.SelectedText
            Else
                SQL.RestOfSQL = Me.richtextbox_SQLquery.Text
            End If
            Do
                ' Each pass takes the first batch and keeps the remainder for the next. An empty
                ' batch, such as one produced by a GO on the first line, is skipped.
                SQL = GetSQLbatch(SQL.RestOfSQL)
                'Execute Query
                If SQL.FirstSQLbatch.Length > 0 Then
                    Me.SqlCommand.CommandText = SQL.FirstSQLbatch

                    If CancelRequested Then
                        MainStatusResultText = "Query Cancelled."
                        Exit Sub
                    End If

                    ' The timeout is read from the registry for each batch, so a changed setting
                    ' applies from the next batch.
                    Me.SqlCommand.CommandTimeout = [Global].Registry.CommandTimeOut
                    Dim SQLDataReader As SqlDataReader = SqlCommand.ExecuteReader()
                    Try
                        Dim FieldCount As Integer

                        If CancelRequested Then
                            MainStatusResultText = "Query Cancelled."
                            Exit Sub
                        End If

                        Dim RowText As String

                        Select Case TextResultsDelimited
                            Case TextResultsDelimiter.Comma : OEMSeparator = ","
                            Case TextResultsDelimiter.Space : OEMSeparator = " "
                            Case TextResultsDelimiter.Tab : OEMSeparator = vbTab
                        End Select

                        'multiple results sets are possible using SQLDataReader
                        Do
                            RowText = ""
                            'display column names
                            For FieldCount = 0 To SQLDataReader.FieldCount - 1
                                If FieldCount > 0 Then RowText = RowText & OEMSeparator
                                RowText = RowText & SQLDataReader.GetName(FieldCount)
                            Next FieldCount
                            ' A result set with no columns, such as one from an UPDATE, gives an
                            ' empty header, so no header line is written.
                            If RowText.Length > 0 Then Me.TextQueryResultsCacheAppend(RowText & vbNewLine)

                            Dim Read As Integer
                            Read = 0
                            Dim i As Integer
                            Do While SQLDataReader.Read
                                'display all the data returned from the SQLDataReader
                                RowText = ""
                                For i = 0 To SQLDataReader.FieldCount - 1
                                    If i > 0 Then RowText = RowText & OEMSeparator
                                    If SQLDataReader.IsDBNull(i) Then
                                        RowText = RowText & "(NULL)"
                                    Else
                                        RowText = RowText & SQLDataReader.GetValue(i).ToString
                                    End If
                                Next i

                                Me.TextQueryResultsCacheAppend(RowText & vbNewLine)

                                'One select statement will return a resultset; 
                                '  this can contain multiple rows
                                Read = Read + 1

                                If CancelRequested Then
                                    MainStatusResultText = "Query Cancelled."
                                    Exit Sub
                                End If
                            Loop

                            Me.TextQueryResultsCacheAppend(vbNewLine)

                            'Display number of records affected?
                            'SQLDataReader.RecordsAffected returns total of Insert/Update/Deleted statements
                            'If there is any rows in the Resultset then Count aggregates all the rows together
                            If SQLDataReader.RecordsAffected > -1 Then
                                'if no resultset returned then display the number of records affected here
                                Read = SQLDataReader.RecordsAffected
                            End If

                            ' Rows sums across result sets and batches. When the reader reports
                            ' RecordsAffected of -1, the rows read are added; otherwise
                            ' RecordsAffected replaces that count. For example, 3 rows read with
                            ' -1 add 3.
                            Rows += Read
                            'This just reports on the last resultset returned only
                            If DisplayRecordsAffected Then Me.TextQueryResultsCacheAppend("(" & Read.ToString & " row(s) affected)")
                            Me.TextQueryResultsCacheAppend(vbNewLine & vbNewLine)

                        Loop Until SQLDataReader.NextResult = False
                        MainStatusResultText = "Execution Finished."
                    Finally
                        SQLDataReader.Close()
                    End Try
                End If
                '   Keep looping over while there is still some SQL to attempt to execute
            Loop While SQL.RestOfSQL.Length > 0

        Catch e As SqlException

            'display errors in the RichTextBox
            Me.TextQueryResultsCacheFlush()
            ' Each SqlError in the exception becomes a block naming server, source, class, number,
            ' state, line and message, and all the blocks are shown in red by one Invoke.
            Dim SqlExErrObj As System.Data.SqlClient.SqlError
            Dim Error_ As String
            For Each SqlExErrObj In e.Errors
                With SqlExErrObj
                    Error_ &= vbNewLine & "Error on Server:" & .Server & ", Source:" & .Source & vbNewLine & _
                        "Class:" & .Class.ToString & ", Msg " & .Number.ToString & ", State " & .State.ToString & ", Line " & .LineNumber.ToString & vbNewLine & _
                        .Message
                End With
            Next
            Dim del As New Delegate_RichTextBox_AppendText_Exception(AddressOf RichTextBox_AppendText_Exception)
            Me.RichTextBox_SQLresults.Invoke(del, Me.RichTextBox_SQLresults, Error_)

        Catch Exception As System.Exception
            Me.TextQueryResultsCacheFlush()
            Dim Error_ As String
            Error_ = vbNewLine & "Error:" & Exception.Message
            'Display Errors in the RichTextBox
            Dim del As New Delegate_RichTextBox_AppendText_Exception(AddressOf RichTextBox_AppendText_Exception)
            Me.RichTextBox_SQLresults.Invoke(del, Me.RichTextBox_SQLresults, Error_)

        Finally
            ' Flushes again and hands the final status update to the UI thread. Invoke waits for
            ' it, so the decrement after it comes last and the window stays open until the status
            ' bar is final.
            Me.TextQueryResultsCacheFlush()
            Dim del As New Delegate_FinallyForTextQuery(AddressOf FinallyForTextQuery)
            Me.RichTextBox_SQLresults.Invoke(del)
            '   A Query is either Canceled, Executed Successfully or Executed with Error, the finally block is
            '       executed for all 3 cases - so only place the Decremnt Code Here
            Threading.Interlocked.Decrement(NumberOfThreadsRunning)

        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread at the end of every text run. The database name is looked up again
    ''' because a batch may have switched database.
    ''' </summary>
    Private Sub FinallyForTextQuery()
        Me.StatusBarPanel_MainStatus.Text = Me.MainStatusResultText
        Me.StatusBarPanel_NumberOfRows.Text = Me.Rows.ToString & " rows"
        Me.Timer.Enabled = False
        Call Me.UpdateDatabaseNameAndCompatibilityLevel_UsingSQL()
        Me.Executing = False
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

#End Region

#Region " Grid query bits "

    ''' <summary>
    ''' Clears the grids from the last run and drops the current-grid reference, so
    ''' FinallyForGridQuery shows no row count if this run makes no grid.
    ''' </summary>
    Private Sub QueryExecute_Grids()

        Me.RichTextBox_Messages.Clear()
        Me.TabControl_QueryResultsGrid.Visible = True
        Me.TabControl_QueryResultsGrid.Dock = DockStyle.Fill
        Me.RichTextBox_SQLresults.Visible = False
        Me.RichTextBox_SQLresults.Clear()
        Me.TabPage_Grids.Controls.Clear()
        Me.GridResults_CurrentListView = Nothing

        'Issue Query in seperate thread
        QueryThread = New System.Threading.Thread(AddressOf Thread_IssueQuery_ResultsInGrids)
        QueryThread.IsBackground = False
        QueryThread.Start()

    End Sub

    Private Delegate Function Delegate_New_Grid(ByVal Text As String, ByVal ResultSet As Integer) As ListView
    Private Delegate Sub Delegate_DisplayGridColumnHeaders(ByVal SQLDataReader As SqlDataReader)
    Private Delegate Sub Delegate_DisplayGridColumnValues()
    Private Delegate Sub Delegate_SizeGrid(ByVal Height As Integer, ByVal Dock As DockStyle)

    ''' <summary>
    ''' Runs on the UI thread through Invoke. Each grid and splitter is docked to the top and moved
    ''' to child index 0; controls at lower indexes dock later, so each new grid lands below the
    ''' earlier ones with a splitter between them. The first grid of a run switches to the Grids
    ''' tab. Tag keeps the result-set number that ListView_SelectedIndexChanged shows.
    ''' </summary>
    Private Function New_Grid(ByVal Text As String, ByVal ResultSet As Integer) As ListView
        If ResultSet = 1 Then Me.TabControl_QueryResultsGrid.SelectedTab = Me.TabPage_Grids

        If ResultSet > 1 Then
            Dim Splitter As New Splitter
            Splitter.Dock = DockStyle.Top
            Me.TabPage_Grids.Controls.Add(Splitter)
            Me.TabPage_Grids.Controls.SetChildIndex(Splitter, 0)
        End If

        Dim GridView As New ListView
        With GridView
            .Tag = ResultSet
            .GridLines = True
            .View = View.Details
            .Scrollable = True
            .Height = 200
            .Dock = DockStyle.Top
            .FullRowSelect = True
            AddHandler .SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged
        End With
        Me.TabPage_Grids.Controls.Add(GridView)
        Me.TabPage_Grids.Controls.SetChildIndex(GridView, 0)

        New_Grid = GridView

        Me.GridResults_CurrentListView = GridView

    End Function

    ''' <summary>
    ''' The grid that DisplayGridColumnHeaders, DisplayGridColumnValues and SizeGrid work on;
    ''' New_Grid sets it.
    ''' </summary>
    Private GridResults_CurrentListView As ListView

    ''' <summary>
    ''' The worker fills one row here and then invokes DisplayGridColumnValues. Invoke blocks until
    ''' the UI thread has copied the values, so the next row cannot overwrite them early. The array
    ''' holds up to 1025 columns, indexes 0 to 1024.
    ''' </summary>
    Private GridRowValues(0 To 1024) As String
    Private GridFieldCount As Integer


    ''' <summary>
    ''' Called through Invoke with the worker's reader, so GridFieldCount must already be set for
    ''' the current result set. Every column gets a fixed width of 150.
    ''' </summary>
    Private Sub DisplayGridColumnHeaders(ByVal SQLDataReader As SqlDataReader)

        'Display Grid Column headings
        For ColumnNumber As Integer = 0 To GridFieldCount - 1
            Dim ColumnHeading As String = SQLDataReader.GetName(ColumnNumber)
            Me.GridResults_CurrentListView.Columns.Add(ColumnHeading, 150, HorizontalAlignment.Left)
        Next ColumnNumber

    End Sub

    ''' <summary>Fits the grid to its rows, or lets it fill the page (the height is then not used).</summary>
    Private Sub SizeGrid(ByVal Height As Integer, ByVal Dock As DockStyle)
        Me.GridResults_CurrentListView.Height = Height
        Me.GridResults_CurrentListView.Dock = Dock
    End Sub

    ''' <summary>
    ''' The first value makes the row item and the rest become its sub-items, in the same order as
    ''' the headers.
    ''' </summary>
    Private Sub DisplayGridColumnValues()
        'Display Grid Column Values
        Dim OneGridRowText As ListViewItem

        For ColumnCounter As Integer = 0 To GridFieldCount - 1
            'If its the first column then this is POSSIBLY the start of a series of columns
            If ColumnCounter = 0 Then
                OneGridRowText = Me.GridResults_CurrentListView.Items.Add(Me.GridRowValues(ColumnCounter))
            Else
                OneGridRowText.SubItems.Add(Me.GridRowValues(ColumnCounter))
            End If
        Next ColumnCounter

    End Sub

    ''' <summary>
    ''' Works like the text worker, but each result set across all batches gets its own grid,
    ''' numbered from 1 and filled row by row through Invoke, while row counts and messages go to
    ''' the messages box. A result set with no columns, such as one from an UPDATE, still gets an
    ''' empty grid at its default height of 200, and no rows are read into it.
    ''' </summary>
    Private Sub Thread_IssueQuery_ResultsInGrids()
        Dim TotalNoOfRecordsReturnedFromTheDB As Integer = 0
        MainStatusResultText = "Error Executing Query."
        Rows = -1
        Try

            Dim DelegateGridColumnValues As Delegate_DisplayGridColumnValues
            Dim DelegateNewGrid As Delegate_New_Grid
            Dim DelegateRichTextBoxAppendText As Delegate_RichTextBox_AppendText
            DelegateRichTextBoxAppendText = AddressOf RichTextBox_AppendText
            DelegateNewGrid = AddressOf New_Grid
            DelegateGridColumnValues = AddressOf DisplayGridColumnValues
            Dim DelegateGridColumnHeaders As Delegate_DisplayGridColumnHeaders = AddressOf DisplayGridColumnHeaders
            Dim DelegateSizeGrid As Delegate_SizeGrid = AddressOf SizeGrid

            If CancelRequested Then
                MainStatusResultText = "Query Cancelled."
                Exit Sub
            End If

            'Open Connection
            OpenConnection()

            Dim SQL As GetSQLbatch_Result

            If Me.richtextbox_SQLquery.SelectionLength > 0 Then
                SQL.RestOfSQL = Me.richtextbox_SQLquery.SelectedText
            Else
                'Execute all text in window
                SQL.RestOfSQL = Me.richtextbox_SQLquery.Text
            End If
            Dim ResultSet As Integer
            'Execute All Batches sequentially
            ResultSet = 0
            Do
                SQL = GetSQLbatch(SQL.RestOfSQL)
                'Execute Query
                If SQL.FirstSQLbatch.Length > 0 Then
                    Me.SqlCommand.CommandText = SQL.FirstSQLbatch

                    If CancelRequested Then
                        MainStatusResultText = "Query Cancelled."
                        Exit Sub
                    End If

                    Me.SqlCommand.CommandTimeout = [Global].Registry.CommandTimeOut
                    Dim SQLDataReader As SqlDataReader = SqlCommand.ExecuteReader()
                    Try
                        Dim GridResults As ListView
                        'multiple results sets are possible using SQLDataReader
                        Do

                            If CancelRequested Then
                                MainStatusResultText = "Query Cancelled."
                                Exit Sub
                            End If
                            ResultSet += 1
                            ' GridFieldCount is shared with the UI-thread helpers, so it is set
                            ' before any of them is invoked for this result set.
                            GridFieldCount = SQLDataReader.FieldCount
                            'Display grid column headings

                            'Have to call using Invoke here because the new grid activity neeeds to be done on the MainUserInterface thread,
                            '   as it uses a handle to add controls to that thread
                            GridResults = Me.Invoke(DelegateNewGrid, "Results " & ResultSet.ToString, ResultSet)
                            Me.Invoke(DelegateGridColumnHeaders, SQLDataReader)
                            'Display grid rows
                            Dim NoOfRecordsReturnedFromTheDB As Integer = 0

                            If GridFieldCount > 0 Then
                                Dim ColumnCounter As Integer
                                'one row of data from SQL
                                Do While SQLDataReader.Read
                                    'Put each value retured for each column of the current row into the array, ready for use below
                                    For ColumnCounter = 0 To GridFieldCount - 1
                                        If SQLDataReader.IsDBNull(ColumnCounter) Then
                                            Me.GridRowValues(ColumnCounter) = "(NULL)"
                                        Else
                                            Me.GridRowValues(ColumnCounter) = SQLDataReader.GetValue(ColumnCounter).ToString()
                                        End If
                                    Next ColumnCounter
                                    'This bit refers to the MainUserInterface thread to do some code and waits for that code to complete
                                    Me.Invoke(DelegateGridColumnValues)

                                    NoOfRecordsReturnedFromTheDB = NoOfRecordsReturnedFromTheDB + 1

                                    'Increase Total No of Records by 1
                                    TotalNoOfRecordsReturnedFromTheDB = TotalNoOfRecordsReturnedFromTheDB + 1

                                    If CancelRequested Then
                                        MainStatusResultText = "Query Cancelled."
                                        Exit Sub
                                    End If

                                Loop
                                ' Fits the grid to its rows: 16 pixels per row, plus 20 for the
                                ' header and one spare row. Five rows give 20 + 16 × 6 = 116. From
                                ' 30 rows on, the height stays at 516 and the grid scrolls.
                                If NoOfRecordsReturnedFromTheDB < 30 Then
                                    Me.Invoke(DelegateSizeGrid, 20 + 16 * (NoOfRecordsReturnedFromTheDB + 1), DockStyle.Top)
                                Else
                                    'must be >=30 => make default 30: +20 for column heading +1 to make the last record a "complete" record i.e., not half cut off
                                    Me.Invoke(DelegateSizeGrid, (31 * 16) + 20, DockStyle.Top)
                                End If
                            End If

                            'always display a message per resultset
                            Me.Invoke(DelegateRichTextBoxAppendText, Me.RichTextBox_Messages, vbNewLine)

                            'Display number of records affected?
                            'SQLDataReader.RecordsAffected returns total of Insert/Update/Deleted statements
                            'If there is any rows in the Resultset then Count aggregates all the rows together
                            If SQLDataReader.RecordsAffected > -1 Then
                                Rows = (SQLDataReader.RecordsAffected)
                            Else
                                'If the nos of rows affected = -1 this means the statement was not an update/insert/delete 
                                'statement, i.e., SELECT
                                Rows = NoOfRecordsReturnedFromTheDB
                            End If
                            ' Rows is replaced for each result set and feeds only this message;
                            ' the final status-bar count comes from the last grid, in
                            ' FinallyForGridQuery.
                            If DisplayRecordsAffected Then
                                Dim str As String
                                str = "(" & Rows.ToString & " record(s) affected)"
                                ' Invoke create a deadlock between the RichTextBoxAppendText and the MainUserInterface Thread
                                '   Therefore changes at this point must be done via the MainUserInterface Thread, so I use DelegateRichTextBoxAppendText.
                                Me.Invoke(DelegateRichTextBoxAppendText, Me.RichTextBox_Messages, str)
                                Me.Invoke(DelegateRichTextBoxAppendText, Me.RichTextBox_Messages, vbNewLine & vbNewLine)
                            End If
                        Loop Until SQLDataReader.NextResult = False

                    Finally
                        SQLDataReader.Close()
                    End Try
                End If
                '   Keep looping over the Query Text window until there is no SQL left
            Loop Until SQL.RestOfSQL.Length = 0

            'If only one result set then let the grid fill the tab page
            If ResultSet = 1 Then
                ' ResultSet counts grids across all batches, so only a run that made exactly one
                ' grid lets it fill the page.
                Me.Invoke(DelegateSizeGrid, 0, DockStyle.Fill)
            End If
            'only set this if there was no error
            MainStatusResultText = "Execution Finished."
        Catch e As SqlException
            Dim Errobj As System.Data.SqlClient.SqlError
            Dim Error_ As String
            For Each Errobj In e.Errors
                With Errobj
                    Error_ &= vbNewLine & "Error on Server:" & .Server & ", Source:" & .Source & vbNewLine & _
                        "Class:" & .Class.ToString & ", Msg " & .Number.ToString & ", State " & .State.ToString & ", Line " & .LineNumber.ToString & vbNewLine & _
                        .Message
                End With
            Next
            'Display Error on RichTextBox Messages
            Dim del As New Delegate_RichTextBox_AppendText_Exception(AddressOf RichTextBox_AppendText_Exception)
            ' Unlike text mode, nothing is flushed first, because grid rows reach the screen as
            ' they are read.
            Me.Invoke(del, Me.RichTextBox_Messages, Error_)

        Catch Exception As System.Exception
            Dim Error_ As String
            Error_ = vbNewLine & "Error:" & Exception.Message

            'Display Error Message to RichTextBox Messages
            Dim del As New Delegate_RichTextBox_AppendText_Exception(AddressOf RichTextBox_AppendText_Exception)
            Me.Invoke(del, Me.RichTextBox_Messages, Error_)

        Finally
            Dim del As New Delegate_FinallyForGridQuery(AddressOf FinallyForGridQuery)
            ' Invoke waits for the status update, so the thread count drops only after the window
            ' is in its final state.
            Me.Invoke(del)
            '   Decrement threads running, so that the form can be closed once no threads are running
            Threading.Interlocked.Decrement(NumberOfThreadsRunning)
        End Try
    End Sub

    Private Delegate Sub Delegate_FinallyForGridQuery()
    ''' <summary>
    ''' Runs on the UI thread. Calling the selection handler with the last grid shows its number and
    ''' row count; with no grid it passes Nothing, which the handler ignores.
    ''' </summary>
    Private Sub FinallyForGridQuery()
        'Update Status Bars
        Me.StatusBarPanel_MainStatus.Text = MainStatusResultText

        '   call handler on control to update the rows returned or total number of rows
        Me.ListView_SelectedIndexChanged(Me.GridResults_CurrentListView, Nothing)

        Me.Timer.Enabled = False
        Call Me.UpdateDatabaseNameAndCompatibilityLevel_UsingSQL()
        Me.Executing = False
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()

    End Sub

#End Region

#Region " sub InitialiseResults "

    ''' <summary>
    ''' Sets the layout for the stored results mode when the window opens, the same way the two
    ''' QueryExecute methods do before a run.
    ''' </summary>
    Private Sub InitialiseResults()
        If Me.ResultsAsText Then
            Me.RichTextBox_SQLresults.Clear()
            Me.RichTextBox_SQLresults.Visible = True
            Me.RichTextBox_SQLresults.Dock = DockStyle.Fill
            Me.TabControl_QueryResultsGrid.Visible = False
        Else
            Me.RichTextBox_Messages.Clear()
            Me.TabControl_QueryResultsGrid.Visible = True
            Me.TabControl_QueryResultsGrid.Dock = DockStyle.Fill
            Me.RichTextBox_SQLresults.Visible = False
        End If
    End Sub

#End Region

#Region " sub frmChild_Closed "

    ''' <summary>
    ''' Runs once per closed window, so the MDI connection count drops by one each time. The main
    ''' window's status bar, menus and toolbar follow once the window has gone.
    ''' </summary>
    Private Sub frmChild_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        frmMDI.NoOfConnections -= 1
        frmMDI.BeginInvoke(New MethodInvoker(AddressOf frmMDI.EnableDisable_Menus_And_ToolBarButtons))
    End Sub

#End Region

#Region " function ExecuteQueryGetResult(ByVal Query As String) "

    'Returns values from SQL
    'If AllRows then all matching values are returned, otherwise just 1 value returned
    Private Function ExecuteQueryGetResult(ByVal Query As String, ByVal ResultSet As Integer, ByVal Row As Integer, ByVal AllRows As Boolean, ByVal Column As Integer) As ArrayList
        ' Skips the first Row rows of the reader and collects the value in column Column as a
        ' string; with AllRows False it returns on the first such value, and Finally closes the
        ' reader on the way out. Every caller here passes result set 0 and row 0, and all but the
        ' compatibility lookup ask for column 0. On failure the user sees a message box and the
        ' list holds "Error", so callers that read Item(0) show that text.
        Dim Values As New ArrayList
        Try
            'Open Connection
            OpenConnection()

            Dim Result As Integer
            Dim Read As Integer
            Result = 0
            Read = 0

            'Execute Query
            Me.SqlCommand.CommandText = Query
            Dim SQLDataReader As SqlDataReader = SqlCommand.ExecuteReader()

            Try
                Do
                    If Result > ResultSet Then
                        'We have processed the requested result set
                        Exit Do
                    ElseIf Result = ResultSet Then
                        'We are on the requested result set
                        While SQLDataReader.Read
                            If Read >= Row Then
                                'We are on the requested row
                                Values.Add(SQLDataReader.GetValue(Column).ToString)
                                If AllRows = False Then
                                    'Get first row only
                                    Return Values
                                End If
                            End If
                            Read = Read + 1
                        End While
                    End If
                Loop While SQLDataReader.NextResult = True
            Finally
                SQLDataReader.Close()
            End Try

        Catch e As SqlException
            Dim Error_ As String
            Dim Errobj As System.Data.SqlClient.SqlError = Nothing
            Error_ = "Error on Query: " & Query & vbNewLine
            For Each Errobj In e.Errors
                With Errobj
                    Error_ = vbNewLine & "Error on Server:" & .Server & ", Source:" & .Source & vbNewLine & _
                        "Class:" & .Class.ToString & ", Msg " & .Number.ToString & ", State " & .State.ToString & ", Line " & .LineNumber.ToString & vbNewLine & _
                        e.Message
                End With
            Next
            MsgBox(Errobj.ToString, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Error on Getting SQL Server Name")
            Values.Add("Error")
        Catch Exception As System.Exception
            Dim ErrorMsg As String = "Error:" & Exception.Message & vbNewLine & vbNewLine & "Source:" & Exception.Source.ToString
            MsgBox(ErrorMsg, MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, "Error on Query: " & Query)
            Values.Add("Error")
        End Try

        Return Values
    End Function

#End Region

#Region " sub SetUpStatusBar "

    Private Sub SetUpStatusBar()
        ' Each lookup takes the first value of a one-row query. The server name must be filled
        ' before the UpdateFormCaption at the end of Load.
        Me.Server = ExecuteQueryGetResult("SELECT @@SERVERNAME", 0, 0, False, 0).Item(0)

        Try
            ' ServerVersion throws if the connection is not open, which shows as "(Error)" beside
            ' the name.
            Me.StatusBarPanel_ServerName.Text = Me.Server & " (" & Me.SqlConnection.ServerVersion.ToString() & ")"
        Catch Exception As System.Exception
            Me.StatusBarPanel_ServerName.Text = Me.Server & " (Error)"
        End Try
        Dim LoginName As String = ExecuteQueryGetResult("SELECT SUSER_SNAME()", 0, 0, False, 0).Item(0)
        Dim SPID As String = ExecuteQueryGetResult("SELECT @@SPID", 0, 0, False, 0).Item(0)
        Me.StatusBarPanel_LoginName.Text = LoginName & " (" & SPID & ")"

        Call UpdateDatabaseNameAndCompatibilityLevel_UsingSQL()

        Me.StatusBarPanel_DatabaseUserName.Text = ExecuteQueryGetResult("SELECT User_Name()", 0, 0, False, 0).Item(0)

        Me.StatusBarPanel_ExecutionTime.Text = "0:00:00"
        Me.StatusBarPanel_NumberOfRows.Text = "0 rows"
        Me.StatusBarPanel_CursorPosition.Text = "Line 1, Col 1"
        Me.StatusBarPanel_MainStatus.Text = "Ready"
        Me.StatusBarPanel_InsOvr.Text = InsertOverwriteState.ToString
        ' Resets the starting point for elapsed time; Timer_Elapsed runs only while a query has
        ' the timer enabled.
        QueryStartedAt = Now
    End Sub

#End Region

#Region " Function Get_Databases "

    Public Function Get_Databases() As ArrayList
        ' Returns the first column of every row from the sp_databases system procedure, which
        ' holds the database names.
        Return ExecuteQueryGetResult("sp_databases", 0, 0, True, 0)
    End Function

#End Region

#Region " sub UpdateDatabaseNameAndCompatibilityLevel_UsingSQL "

    ''' <summary>
    ''' Runs after connecting, after a database change and after each query. When ServerVersion
    ''' begins with "07", no level is looked up and only the name is shown; otherwise the seventh
    ''' column (index 6) of sp_helpdb's first row is added in brackets. Any ] in the name is doubled
    ''' so the bracketed name stays one identifier: a]b becomes [a]]b].
    ''' </summary>
    Private Sub UpdateDatabaseNameAndCompatibilityLevel_UsingSQL()
        ' A command time-out closes the connection under Mono, and ServerVersion needs it open.
        OpenConnection()
        'Get the Compatibility Level from SQL server
        If Me.SqlConnection.ServerVersion.Substring(0, 2) = "07" Then
            CompatibilityLevel = ""
        Else
            CompatibilityLevel = ExecuteQueryGetResult("EXEC sp_helpdb [" & Me.SqlConnection.Database.Replace("]", "]]") & "]", 0, 0, False, 6).Item(0)
        End If
        Me.StatusBarPanel_Database.Text = Me.SqlConnection.Database
        If CompatibilityLevel.Length > 0 Then Me.StatusBarPanel_Database.Text = Me.StatusBarPanel_Database.Text & " (" & CompatibilityLevel & ")"
    End Sub

#End Region

#Region " sub Timer_Elapsed "

    Private Sub Timer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer.Elapsed
        'Called each second if query is running, to update the time on the Status Bar
        Dim DifTimeSpan As TimeSpan
        Dim Hours As Integer
        Dim Minutes As String
        Dim Seconds As String

        ' Example: 3725 seconds after the start, TotalHours is about 1.03, so Hours is 1, Minutes
        ' "02" and Seconds "05", shown as 1:02:05. Hours comes from TotalHours rather than Hours,
        ' so it keeps counting past 24 instead of wrapping.
        DifTimeSpan = Now.Subtract(QueryStartedAt)
        Hours = Convert.ToInt32(Math.Floor(DifTimeSpan.TotalHours))

        Minutes = DifTimeSpan.Minutes.ToString
        If Minutes.Length = 1 Then Minutes = "0" & Minutes
        Seconds = DifTimeSpan.Seconds.ToString
        If Seconds.Length = 1 Then Seconds = "0" & Seconds

        Me.StatusBarPanel_ExecutionTime.Text = Hours.ToString & ":" & Minutes & ":" & Seconds

    End Sub

#End Region

#Region " sub RichTextBox_UpdateLineColumn(RichTextBox) "

    ''' <summary>
    ''' The column is the caret index minus the index of the first character on its line, plus one.
    ''' That first character is found by asking for the character at x = 0 on the caret's drawn
    ''' line: a caret at 12 on a line starting at 8 gives Col 5.
    ''' </summary>
    Private Sub RichTextBox_UpdateLineColumn(ByVal RichTextBox As RichTextBox)
        'Set Line:
        Dim iLine As Integer = RichTextBox.GetLineFromCharIndex(RichTextBox.SelectionStart) + 1

        'Set Column:
        Dim p As Point = RichTextBox.GetPositionFromCharIndex(RichTextBox.SelectionStart)
        p.X = 0
        Dim iCol As Integer = RichTextBox.SelectionStart - RichTextBox.GetCharIndexFromPosition(p) + 1
        Me.StatusBarPanel_CursorPosition.Text = "Line " & iLine.ToString & " , Col " & iCol.ToString
    End Sub

#End Region

#Region " sub richtextbox_SQLquery_SelectionChanged() "

    Private Sub richtextbox_SQLquery_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles richtextbox_SQLquery.SelectionChanged
        Call RichTextBox_UpdateLineColumn(Me.richtextbox_SQLquery)
    End Sub

#End Region

#Region " sub RichTextBox_SQLresults_SelectionChanged "

    Private Sub RichTextBox_SQLresults_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox_SQLresults.SelectionChanged
        Call RichTextBox_UpdateLineColumn(Me.RichTextBox_SQLresults)
    End Sub

#End Region

#Region " sub RichTextBox_Messages_SelectionChanged "

    Private Sub RichTextBox_Messages_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox_Messages.SelectionChanged
        Call RichTextBox_UpdateLineColumn(Me.RichTextBox_Messages)
    End Sub

#End Region

#Region " sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) "

    ''' <summary>
    ''' Shared by every grid and also called with Nothing after a run; CType of Nothing gives
    ''' Nothing, which is skipped. Rows are shown counting from 1, and an empty selection leaves
    ''' just "Row ".
    ''' </summary>
    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim LView As ListView = CType(sender, ListView)

        If Not LView Is Nothing Then
            If LView.SelectedIndices.Count > 0 Then
                Me.StatusBarPanel_CursorPosition.Text = "Row " & (LView.SelectedIndices.Item(0) + 1).ToString
            Else
                Me.StatusBarPanel_CursorPosition.Text = "Row "
            End If
            Me.StatusBarPanel_NumberOfRows.Text = "Grid:" & LView.Tag.ToString & " Rows:" & LView.Items.Count.ToString
        End If

    End Sub

#End Region

#Region " Type GetSQLbatch_Result which is returned by Function GetSQLbatch "

    ''' <summary>
    ''' A value type: callers copy it, then pass RestOfSQL back in to take the next batch.
    ''' </summary>
    Private Structure GetSQLbatch_Result
        Public FirstSQLbatch As String
        Public RestOfSQL As String
    End Structure

#End Region

#Region " function GetSQLbatch('ref' SQL) As GetSQLbatch_Result "

    'Function takes SQL as a parameter and returns the first SQL batch and the rest of the SQL
    'Assumes that the SQL has no opening text before the first go
    Private Function GetSQLbatch(ByRef SQL As String) As GetSQLbatch_Result
        'Default values
        If SQL.Length = 0 Then
            ' Empty input gives two empty strings, which ends both query loops.
            GetSQLbatch.FirstSQLbatch = ""
            GetSQLbatch.RestOfSQL = ""
            Exit Function
        End If

        Dim ch As Char
        Dim i As Integer
        Dim OnNewLine As Boolean = True
        ' LineText starts as Nothing, which compares equal to "" in Visual Basic, so the first
        ' line is checked like any other.
        Dim LineText As String
        ' LastNewLineIndex is the position of the LF that starts the current line, so a batch ends
        ' just before the line holding GO. It stays 0 while still on the first line, so a GO there
        ' yields an empty first batch.
        Dim LastNewLineIndex As Integer = 0

        ' Scans one upper-cased character at a time. A line counts as a separator when, after any
        ' spaces, it starts with G then O and holds only spaces after that; any other character
        ' ends the check for that line, so "GOTO" fails at T. Example: for "SELECT 1" LF "go" LF
        ' "SELECT 2", the LF at 8 sets LastNewLineIndex to 8, "go" sets LineText to GO, and the LF
        ' at 11 returns FirstSQLbatch "SELECT 1" and RestOfSQL "SELECT 2".
        i = 0
        'loop through SQL looking for begining of new line or until end of SQL
        Do
            ch = Char.ToUpper(SQL.Chars(i))

            'if new line then
            If ch = Chr(10) Then
                If OnNewLine And LineText = "GO" Then
                    'OK now get the sql before the last new line
                    GetSQLbatch.FirstSQLbatch = SQL.Substring(0, LastNewLineIndex)
                    'and the sql after new line containing the 'go'
                    GetSQLbatch.RestOfSQL = SQL.Substring(i + 1)
                    If GetSQLbatch.FirstSQLbatch Is Nothing Then
                        GetSQLbatch.FirstSQLbatch = ""
                    End If
                    'Stop here
                    Exit Function
                End If
                OnNewLine = True
                LineText = ""
                LastNewLineIndex = i
            Else
                If OnNewLine Then
                    'Check for g
                    If LineText = "" And ch = "G" Then
                        LineText = "G"
                    ElseIf LineText = "G" And ch = "O" Then
                        LineText = "GO"
                    ElseIf ch <> " " Then
                        OnNewLine = False
                    End If
                End If
            End If

            i += 1

            ' At the end of the text, a final GO line without its own LF still counts, and
            ' everything before it is the batch; otherwise the whole remaining text is the last
            ' batch.
            If i = SQL.Length Then
                If OnNewLine And LineText = "GO" Then
                    GetSQLbatch.FirstSQLbatch = SQL.Substring(0, LastNewLineIndex)
                Else
                    GetSQLbatch.FirstSQLbatch = SQL
                End If
                If GetSQLbatch.FirstSQLbatch Is Nothing Then
                    GetSQLbatch.FirstSQLbatch = ""
                End If
                GetSQLbatch.RestOfSQL = ""
                Exit Function
            End If

        Loop
    End Function

#End Region

#Region " sub MenuItem1_Click_1 "

    ''' <summary>
    ''' Writes each FirstSQLbatch and RestOfSQL pair that GetSQLbatch produces for the query text
    ''' into the results box, with Chr(13) between them, until nothing remains.
    ''' </summary>
    Private Sub MenuItem1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RichTextBox_SQLresults.Clear()
        Dim SQL As GetSQLbatch_Result
        SQL.RestOfSQL = Me.richtextbox_SQLquery.Text
        Do While SQL.RestOfSQL <> ""
            SQL = GetSQLbatch(SQL.RestOfSQL)
            Me.RichTextBox_SQLresults.AppendText(Chr(13))
            Me.RichTextBox_SQLresults.AppendText(Chr(13))
            Me.RichTextBox_SQLresults.AppendText("FirstSQLbatch:" & SQL.FirstSQLbatch)
            Me.RichTextBox_SQLresults.AppendText(Chr(13))
            Me.RichTextBox_SQLresults.AppendText("RestOfSQL:" & SQL.RestOfSQL)
        Loop
    End Sub

#End Region

#Region " sub SqlConnection_InfoMessage "

    ''' <summary>
    ''' Messages from the lookups that fill the status bar at Load arrive while Executing is False,
    ''' so they are dropped.
    ''' </summary>
    Private Sub SqlConnection_InfoMessage(ByVal sender As Object, ByVal e As System.Data.SqlClient.SqlInfoMessageEventArgs) Handles SqlConnection.InfoMessage
        'Only display messages while executing statements
        If Me.Executing = False Then Exit Sub

        Dim SQLError As System.Data.SqlClient.SqlError
        For Each SQLError In e.Errors
            Dim SQLmessage As String
            ' Class 0 messages appear as their bare text. Higher classes get the same server,
            ' number, state and line header as errors, with LF line breaks.
            If SQLError.Class = 0 Then
                SQLmessage = vbLf & SQLError.Message
            Else
                SQLmessage = vbLf & "Informational Message on Server:" & SQLError.Server & ", Source:" & SQLError.Source & vbLf & _
                              "Class:" & SQLError.Class.ToString & ", Msg " & SQLError.Number.ToString & ", State: " & SQLError.State.ToString & ", Line " & SQLError.LineNumber.ToString & vbLf & _
                              SQLError.Message
            End If

            ' Follows the current results mode: text mode writes into the results box, after the rows
            ' received before it, grid mode into Messages. The query thread raises this event, so
            ' the text goes through the window's own thread.
            If Me.ResultsAsText Then
                Me.TextQueryResultsCacheFlush()
                Me.Invoke(New Delegate_RichTextBox_AppendText(AddressOf RichTextBox_AppendText), Me.RichTextBox_SQLresults, SQLmessage)
            Else
                Me.Invoke(New Delegate_RichTextBox_AppendText(AddressOf RichTextBox_AppendText), Me.RichTextBox_Messages, SQLmessage)
            End If
        Next SQLError

    End Sub

#End Region

#Region " sub SqlConnection_StateChange "

    Private Sub SqlConnection_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs) Handles SqlConnection.StateChange
    End Sub

#End Region

#Region " sub MenuItem1_Click "

    ''' <summary>
    ''' The same one-step undo as Action_Edit_Undo, but always applied to the query box.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.richtextbox_SQLquery.CanUndo Then
            Me.richtextbox_SQLquery.Undo()
            Me.richtextbox_SQLquery.ClearUndo()
        End If
    End Sub

    Public Sub Action_Query_PreviewQuery()

    End Sub

#End Region

#Region " sub richtextbox_SQLquery_KeyDown "

    Private Enum InsertOverwriteStates
        Insert
        Overwrite
    End Enum
    Private InsertOverwriteState As InsertOverwriteStates = InsertOverwriteStates.Insert

    ''' <summary>
    ''' Tracks only the Insert key for the status bar, switching between Insert and Overwrite on
    ''' each press, starting from Insert.
    ''' </summary>
    Private Sub richtextbox_SQLquery_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles richtextbox_SQLquery.KeyDown
        'Insert key
        If e.KeyCode = Keys.Insert Then
            If InsertOverwriteState = InsertOverwriteStates.Insert Then
                InsertOverwriteState = InsertOverwriteStates.Overwrite
            Else
                InsertOverwriteState = InsertOverwriteStates.Insert
            End If
            Me.StatusBarPanel_InsOvr.Text = InsertOverwriteState.ToString
        End If
    End Sub

#End Region

#Region " sub RichTextBox_Messages_Enter and TabPage_Grids_Enter "

    Private Sub RichTextBox_Messages_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RichTextBox_Messages.Enter
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

    Private Sub TabPage_Grids_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage_Grids.Enter
        Call frmMDI.EnableDisable_Menus_And_ToolBarButtons()
    End Sub

#End Region

End Class
