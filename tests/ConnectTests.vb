''' <summary>File > Connect, File > New, the Database drop-down and the Window menu.</summary>
<Collection("Server")>
Public Class ConnectTests

    ''' <summary>
    ''' xUnit gives every class in the "Server" collection the same StandInServer instance and runs
    ''' those classes one after another, so these tests share one server process and its data
    ''' folder.
    ''' </summary>
    Private ReadOnly Server As StandInServer

    Public Sub New(ByVal Server As StandInServer)
        Me.Server = Server
    End Sub

    <Fact>
    Public Sub ConnectOpensAQueryWindowWithItsStatusBar()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' Both entries must be listed in this order.
            Assert.Equal({"(Local)", "."}, App.ServersListed)
            App.Run(Sub()
                        Assert.Equal("STANDIN (15.00.2000)", Child.StatusBarPanel_ServerName.Text)
                        ' The number in parentheses is matched as any digits, so the test holds
                        ' whatever number this connection gets.
                        Assert.Matches("^tester \(\d+\)$", Child.StatusBarPanel_LoginName.Text)
                        Assert.Equal("master (150)", Child.StatusBarPanel_Database.Text)
                        Assert.Equal("dbo", Child.StatusBarPanel_DatabaseUserName.Text)
                        Assert.Equal("Connections:1", App.Main.StatusBarPanel_Connections.Text)
                        ' A successful connect is expected to store the server, the user and SQL
                        ' Server authentication in the registry settings.
                        Assert.Equal(Server.DataSource, [Global].Registry.SQLserver)
                        Assert.Equal(StandInServer.User, [Global].Registry.UserName)
                        Assert.False([Global].Registry.WindowsNTAuthentication)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub AFailedLoginShowsTheErrorAndHelpAndOpensNoWindow()
        Using App As New Program
            Dim Message As Func(Of String) = App.Answer("Login failed")
            App.Answer("frmHelpUnableToConnect")
            Dim Child As frmChild = App.Connect(Server, "wrong")
            Assert.Null(Child)
            Assert.Contains("Login failed for user 'tester'.", Message())
            Assert.Equal("Connections:0", App.Run(Function() App.Main.StatusBarPanel_Connections.Text))
        End Using
    End Sub

    <Fact>
    Public Sub DatabasesAreListedAndChosenFromTheToolbarAndFileNewKeepsTheDatabase()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Execute(Child, "CREATE DATABASE Sales")
            App.Run(Sub()
                        Program.Popup(App.Main.ContextMenu_Databases)
                        Dim Items = App.Main.ContextMenu_Databases.MenuItems.Cast(Of MenuItem)().ToList()
                        Assert.Contains("Sales", Items.Select(Function(I) I.Text))
                        ' Before the switch, the window's current database, master, is the checked
                        ' item.
                        Assert.True(Items.Single(Function(I) I.Text = "master").Checked)
                        Items.Single(Function(I) I.Text = "Sales").PerformClick()
                        Assert.Equal("Sales (150)", Child.StatusBarPanel_Database.Text)
                        Assert.Equal("Sales", App.Main.ToolBarButton_Database.Text)
                        Assert.Contains("STANDIN.Sales", Child.Text)
                        App.Main.MenuItem_File_New.PerformClick()
                        Dim Second As frmChild = DirectCast(App.Main.ActiveMdiChild, frmChild)
                        Assert.NotSame(Child, Second)
                        ' The new window opens on the database of the window that was active, not
                        ' on the login's default database.
                        Assert.Equal("Sales", Second.Database)
                        ' Each query window holds its own connection, so the count rises to 2.
                        Assert.Equal("Connections:2", App.Main.StatusBarPanel_Connections.Text)
                    End Sub)
            ' A USE in a batch shows once the run ends.
            App.Execute(Child, "USE master")
            Assert.Equal("master (150)", App.Run(Function() Child.StatusBarPanel_Database.Text))
        End Using
    End Sub

    <Fact>
    Public Sub WindowMenuArrangesTheQueryWindows()
        Using App As New Program
            Dim First As frmChild = App.Connect(Server)
            App.Run(Sub()
                        App.Main.MenuItem_File_New.PerformClick()
                        Dim Second As frmChild = DirectCast(App.Main.ActiveMdiChild, frmChild)
                        App.Main.MenuItem_Window_TitleVertical.PerformClick()
                        ' Tiling vertically puts the windows side by side: same Top, different
                        ' Left.
                        Assert.Equal(First.Top, Second.Top)
                        Assert.NotEqual(First.Left, Second.Left)
                        App.Main.MenuItem_Window_TitleHorizontal.PerformClick()
                        ' Tiling horizontally stacks them: same Left, different Top.
                        Assert.Equal(First.Left, Second.Left)
                        Assert.NotEqual(First.Top, Second.Top)
                        App.Main.MenuItem_Window_Cascade.PerformClick()
                        Assert.NotEqual(First.Top, Second.Top)
                        Assert.NotEqual(First.Left, Second.Left)
                        ' Window > 1 from the list, which Mono fills as it draws it; it raises no MdiChildActivate.
                        Dim List As MenuItem = App.Main.MenuItem_Window_MDIList
                        ' The method is not public and is reached by reflection, so if the running
                        ' Mono lacks it, GetMethod returns Nothing and Invoke throws.
                        List.GetType.GetMethod("PopulateWindowMenu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List, Nothing)
                        ' List items carry a number before the window title, hence EndsWith rather
                        ' than equality.
                        List.MenuItems.Cast(Of MenuItem)().Single(Function(I) I.Text.EndsWith(First.Text)).PerformClick()
                        Assert.Equal(First.Text, App.Main.StatusBarPanel_FileName.Text)
                        Second.Close()
                    End Sub)
            ' Mono raises no MdiChildActivate when a window closes.
            App.WaitFor(Function() App.Main.StatusBarPanel_Connections.Text = "Connections:1")
            App.Run(Sub()
                        ' After Second closes, the file name panel again shows the remaining
                        ' window, First.
                        Assert.Equal(First.Text, App.Main.StatusBarPanel_FileName.Text)
                        First.Close()
                    End Sub)
            App.WaitFor(Function() App.Main.StatusBarPanel_Connections.Text = "Connections:0")
            App.Run(Sub()
                        Assert.Equal("", App.Main.StatusBarPanel_FileName.Text)
                        ' Or evaluates all four flags, so the assertion fails if any one of the
                        ' menus is still enabled.
                        Assert.False(App.Main.MenuItem_Edit.Enabled Or App.Main.MenuItem_Query.Enabled Or App.Main.MenuItem_Results.Enabled Or App.Main.MenuItem_Window.Enabled)
                    End Sub)
        End Using
    End Sub

End Class
