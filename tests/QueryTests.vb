''' <summary>Query > Execute and Cancel in a query window connected to the stand-in.</summary>
<Collection("Server")>
Public Class QueryTests

    Private ReadOnly Server As StandInServer

    Public Sub New(ByVal Server As StandInServer)
        Me.Server = Server
    End Sub

    <Fact>
    Public Sub TextResultsShowEachResultSetWithRowCountsNullsAndMessages()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' The PRINT text comes on the query thread, and is shown on the window's, after the rows.
            Dim OffThread As Boolean = False
            ' The handler is attached on the program thread and captures that thread. Any
            ' TextChanged raised from another thread sets OffThread to True, and it stays True.
            App.Run(Sub()
                        Dim UI As Threading.Thread = Threading.Thread.CurrentThread
                        AddHandler Child.RichTextBox_SQLresults.TextChanged, Sub() OffThread = OffThread OrElse Threading.Thread.CurrentThread IsNot UI
                    End Sub)
            ' CREATE TABLE IF NOT EXISTS keeps rows from earlier runs against the same fixture, so
            ' DELETE makes the two inserted rows the table's only content.
            Dim Text As String = App.Execute(Child, "CREATE TABLE IF NOT EXISTS t5(a, b); DELETE FROM t5; INSERT INTO t5 VALUES (1, NULL), (2, 'x'); SELECT a, b FROM t5; PRINT 'done'")
            ' Expected layout: header, then rows with tab between columns and NULL shown as
            ' (NULL). A blank line, the row-count line and further blank lines come before the
            ' PRINT text.
            Assert.Contains("a" & vbTab & "b" & vbLf & "1" & vbTab & "(NULL)" & vbLf & "2" & vbTab & "x" & vbLf & vbLf & "(2 row(s) affected)" & vbLf & vbLf & vbLf & "done", Text)
            Assert.False(OffThread)
            App.Run(Sub()
                        Assert.Equal("Execution Finished.", Child.StatusBarPanel_MainStatus.Text)
                        ' The row-count panel shows the two rows of the one result set.
                        Assert.Equal("2 rows", Child.StatusBarPanel_NumberOfRows.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub DelimiterRowCountsAndSelectionShapeTheText()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' Comma becomes the delimiter. The records-affected item is a toggle that is on after
            ' a cleared start (the first test shows the count line), so this click turns the count
            ' line off.
            App.Run(Sub()
                        App.Main.MenuItem_Results_TextDelimter_Comma.PerformClick()
                        App.Main.MenuItem_Results_DisplayRecordsAffected.PerformClick()
                    End Sub)
            ' Traced: header a,b and row 1,(NULL), then four line ends where the count line would
            ' otherwise be.
            Assert.Equal("a,b" & vbLf & "1,(NULL)" & vbLf & vbLf & vbLf & vbLf, App.Execute(Child, "SELECT 1 AS a, NULL AS b"))
            App.Run(Sub() App.Main.MenuItem_Results_TextDelimter_Space.PerformClick())
            ' Only the selected second statement runs, so column a never appears. The space
            ' delimiter joins c and d, and 3 and 4.
            Assert.Equal("c d" & vbLf & "3 4" & vbLf & vbLf & vbLf & vbLf, App.Execute(Child, "SELECT 1 AS a; SELECT 3 AS c, 4 AS d", "SELECT 3 AS c, 4 AS d"))
            ' Unlike the scroll-as-received case later in this class, the caret in the results box
            ' stays at the start.
            Assert.Equal(0, App.Run(Function() Child.RichTextBox_SQLresults.SelectionStart))
        End Using
    End Sub

    <Fact>
    Public Sub GoLinesSplitBatches()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' Without a split, SQLite would refuse two statements with no ";" between them.
            Dim Text As String = App.Execute(Child, "GO" & vbLf & "SELECT 1 AS a" & vbLf & "go" & vbLf & "SELECT 2 AS b" & vbLf & "  Go  " & vbLf & "SELECT 3 AS c" & vbLf & "GO")
            ' Keeping only one-character lines that are letters leaves the column headers, since
            ' the values are digits. a, b, c in order shows three batches ran in sequence. GO
            ' splits in any case and with surrounding spaces, and the leading and trailing GO
            ' lines do not make the run fail.
            Assert.Equal({"a", "b", "c"}, Text.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(L) L.Length = 1 AndAlso Char.IsLetter(L(0))).ToArray())
            Assert.Equal("Execution Finished.", App.Run(Function() Child.StatusBarPanel_MainStatus.Text))
            ' A line that only starts with GO is SQL: here the column's alias.
            Assert.StartsWith("GOTOX" & vbLf & "5" & vbLf, App.Execute(Child, "SELECT 5" & vbLf & "GOTOX"))
        End Using
    End Sub

    <Fact>
    Public Sub SqlErrorsShowInRedWithNumberAndLine()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            Dim Text As String = App.Execute(Child, "SELECT 1 AS a;" & vbLf & "SELECT * FROM missing_table")
            Assert.Contains("Class:16, Msg 208, State 1, Line 2", Text)
            Assert.Contains("no such table: missing_table", Text)
            App.Run(Sub()
                        ' Selecting three characters inside the message and reading SelectionColor
                        ' checks that the error text itself is red.
                        Child.RichTextBox_SQLresults.Select(Child.RichTextBox_SQLresults.Text.IndexOf("Msg 208"), 3)
                        Assert.Equal(Color.Red.ToArgb, Child.RichTextBox_SQLresults.SelectionColor.ToArgb)
                        Assert.Equal("Error Executing Query.", Child.StatusBarPanel_MainStatus.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub GridResultsGiveAGridPerResultSetAndCountsInMessages()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Run(Sub() App.Main.MenuItem_Results_InGrid.PerformClick())
            App.Execute(Child, "SELECT 1 AS a; SELECT 2 AS b UNION ALL SELECT NULL")
            App.Run(Sub()
                        ' Each result set gets its own ListView with its order number in Tag.
                        ' Sorting by Tag gives result-set order whatever the order of the page's
                        ' controls.
                        Dim Grids = Child.TabPage_Grids.Controls.OfType(Of ListView)().OrderBy(Function(G) CInt(G.Tag)).ToList()
                        ' The first grid has one row; the second has two, 2 and NULL, and its NULL
                        ' is shown as (NULL).
                        Assert.Equal({1, 2}, Grids.Select(Function(G) G.Items.Count))
                        Assert.Equal("(NULL)", Grids(1).Items(1).Text)
                        Assert.Equal("b", Grids(1).Columns(0).Text)
                        Assert.Contains("(1 record(s) affected)", Child.RichTextBox_Messages.Text)
                        Assert.Contains("(2 record(s) affected)", Child.RichTextBox_Messages.Text)
                        ' Two grids, with two rows shown for the second one.
                        Assert.Equal("Grid:2 Rows:2", Child.StatusBarPanel_NumberOfRows.Text)
                        ' Selecting the second row of the second grid moves the cursor-position
                        ' panel to Row 2.
                        Grids(1).Items(1).Selected = True
                        Assert.Equal("Row 2", Child.StatusBarPanel_CursorPosition.Text)
                    End Sub)
            ' A window that opens in grid mode: the query thread changes its controls on the window's
            ' own thread only, and its first run, whose last batch fails, ends with the error shown.
            Dim OffThread As New List(Of String)
            ' The handlers are attached in the same Invoke that opens the window, before any query
            ' runs, so no later change is missed. Each records the sender's type name when it
            ' fires off the program thread.
            Dim GridMode As frmChild = App.Run(Function()
                                                   App.Main.MenuItem_File_New.PerformClick()
                                                   Dim Opened As frmChild = DirectCast(App.Main.ActiveMdiChild, frmChild)
                                                   Dim UI As Threading.Thread = Threading.Thread.CurrentThread
                                                   Dim Watch As EventHandler = Sub(Changed, E) If Threading.Thread.CurrentThread IsNot UI Then OffThread.Add(Changed.GetType.Name)
                                                   AddHandler Opened.RichTextBox_Messages.TextChanged, Watch
                                                   AddHandler Opened.TabControl_QueryResultsGrid.SelectedIndexChanged, Watch
                                                   ' Grids are made during the run, so each grid's
                                                   ' Invalidated and SizeChanged events are watched
                                                   ' from the moment it is added to the page.
                                                   AddHandler Opened.TabPage_Grids.ControlAdded, Sub(Page, Added)
                                                                                                      Watch(Page, Added)
                                                                                                      AddHandler Added.Control.Invalidated, Sub(Grid, Area) Watch(Grid, Area)
                                                                                                      AddHandler Added.Control.SizeChanged, Watch
                                                                                                  End Sub
                                                   Return Opened
                                               End Function)
            ' Two batches split by GO: the first gives a row and a PRINT, and the second fails.
            ' The Messages tab must end up selected, holding both the PRINT text and the error.
            App.Execute(GridMode, "SELECT 'a' AS letter; PRINT 'printed';" & vbLf & "GO" & vbLf & "SELECT * FROM missing_table")
            App.Run(Sub()
                        Assert.Contains("Msg 208", GridMode.RichTextBox_Messages.Text)
                        Assert.Contains("printed", GridMode.RichTextBox_Messages.Text)
                        Assert.Same(GridMode.TabPage_Messages, GridMode.TabControl_QueryResultsGrid.SelectedTab)
                    End Sub)
            Assert.Empty(OffThread)
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsALongQueryAndTheWindowStaysOpenWhileItRuns()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' The recursive CTE has no stopping condition, so it keeps producing rows until it is
            ' cancelled.
            App.Run(Sub()
                        Child.richtextbox_SQLquery.Text = "WITH RECURSIVE n(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM n) SELECT x FROM n"
                        App.Main.MenuItem_Query_Execute.PerformClick()
                    End Sub)
            ' Gives the run time to be under way, so Cancel is enabled and the elapsed-time panel
            ' has moved off zero.
            Threading.Thread.Sleep(1500)
            App.Run(Sub()
                        Assert.True(App.Main.MenuItem_Query_Cancel.Enabled)
                        Assert.NotEqual("0:00:00", Child.StatusBarPanel_ExecutionTime.Text)
                        ' Closing during the run does not dispose the window, so Cancel can still
                        ' act on it afterwards.
                        Child.Close()
                        Assert.False(Child.IsDisposed)
                        App.Main.MenuItem_Query_Cancel.PerformClick()
                    End Sub)
            App.WaitFor(Function() Not Child.Executing)
            Assert.Equal("Query Cancelled.", App.Run(Function() Child.StatusBarPanel_MainStatus.Text))
        End Using
    End Sub

    <Fact>
    Public Sub ATimedOutQueryShowsItsErrorAndTheNextQueryRuns()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' A one-second timeout is typed into its dialog, so the endless count fails by timing
            ' out.
            App.Answer("Time Out", Program.Typing("1"))
            App.Run(Sub() App.Main.MenuItem_CommandTimeOut.PerformClick())
            Dim Text As String = App.Execute(Child, "WITH RECURSIVE n(x) AS (SELECT 1 UNION ALL SELECT x + 1 FROM n) SELECT count(*) FROM n")
            ' Mono's SqlClient reports the time-out as a fatal error and closes the connection.
            Assert.Contains("Class:20", Text)
            Assert.Equal("Error Executing Query.", App.Run(Function() Child.StatusBarPanel_MainStatus.Text))
            ' A following query on the same window still returns its result, so the time-out did
            ' not leave the window unusable.
            Assert.StartsWith("n" & vbLf & "7" & vbLf, App.Execute(Child, "SELECT 7 AS n"))
        End Using
    End Sub

    <Fact>
    Public Sub ResultsOptionsSetTheWindowAndAreRemembered()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' Each option click changes the open window, the toolbar button's image (9 after
            ' choosing grid, 10 after text) and the stored setting together.
            App.Run(Sub()
                        App.Main.MenuItem_Results_InGrid.PerformClick()
                        Assert.False(Child.ResultsAsText)
                        Assert.Equal(9, App.Main.ToolBarButton_GridText.ImageIndex)
                        App.Main.MenuItem_ContextMenu_Text.PerformClick()
                        Assert.True(Child.ResultsAsText)
                        Assert.True([Global].Registry.ResultsAsText)
                        Assert.Equal(10, App.Main.ToolBarButton_GridText.ImageIndex)
                        App.Main.MenuItem_Results_TextDelimter_Comma.PerformClick()
                        Assert.True(App.Main.MenuItem_Results_TextDelimter_Comma.Checked)
                        Assert.False(App.Main.MenuItem_Results_TextDelimter_Tab.Checked)
                        Assert.Equal(TextResultsDelimiter.Comma, [Global].Registry.TextResultsDelimiter)
                        App.Main.MenuItem_Results_TextScrollAsReceived.PerformClick()
                        Assert.True(Child.ScrollRecordsAsReceived)
                        Assert.True([Global].Registry.ScrollRecordsAsReceived)
                    End Sub)
            ' The buffer size is entered twice, 0 and then 5; only the later value is asserted.
            App.Answer("Results Text Buffer", Program.Typing("0"))
            App.Run(Sub() App.Main.MenuItem_Results_ResultsBuffer.PerformClick())
            App.Answer("Results Text Buffer", Program.Typing("5"))
            App.Run(Sub() App.Main.MenuItem_Results_ResultsBuffer.PerformClick())
            App.Answer("Time Out", Program.Typing("7"))
            App.Run(Sub() App.Main.MenuItem_CommandTimeOut.PerformClick())
            ' A query is run so that the timeout and scroll options act on a real run before they
            ' are checked.
            App.Execute(Child, "SELECT 1")
            App.Run(Sub()
                        Assert.Equal(5, [Global].Registry.TextBufferRecords)
                        Assert.Equal(7, Child.SqlCommand.CommandTimeout)
                        ' With scroll-as-received on, the caret is left at the end of the results
                        ' text.
                        Assert.Equal(Child.RichTextBox_SQLresults.TextLength, Child.RichTextBox_SQLresults.SelectionStart)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub StatusBarFollowsTheCaretAndTheInsertKey()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Run(Sub()
                        Child.richtextbox_SQLquery.Text = "ab" & vbLf & "cd"
                        Child.richtextbox_SQLquery.SelectionStart = 4
                        Assert.Equal("Line 2 , Col 2", Child.StatusBarPanel_CursorPosition.Text)
                        ' OnKeyDown is protected, so reflection calls it to raise KeyDown as
                        ' pressing Insert would; the panel then switches to Overwrite.
                        Dim KeyDown = GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        KeyDown.Invoke(Child.richtextbox_SQLquery, {New KeyEventArgs(Keys.Insert)})
                        Assert.Equal("Overwrite", Child.StatusBarPanel_InsOvr.Text)
                    End Sub)
        End Using
    End Sub

End Class
