<Collection("Server")>
Public Class ConnectTests

    Private ReadOnly Server As StandInServer

    Public Sub New(ByVal Server As StandInServer)
        Me.Server = Server
    End Sub

    <Fact>
    Public Sub ConnectOpensAQueryWindowWithItsStatusBar()
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            App.Run(Sub()
                        Assert.Equal("STANDIN (15.00.2000)", Child.StatusBarPanel_ServerName.Text)
                        Assert.Matches("^tester \(\d+\)$", Child.StatusBarPanel_LoginName.Text)
                        Assert.Equal("master (150)", Child.StatusBarPanel_Database.Text)
                        Assert.Equal("dbo", Child.StatusBarPanel_DatabaseUserName.Text)
                        Assert.Equal("Connections:1", App.Main.StatusBarPanel_Connections.Text)
                        Assert.Equal(Server.DataSource, [Global].Registry.SQLserver)
                        Assert.Equal(StandInServer.User, [Global].Registry.UserName)
                        Assert.False([Global].Registry.WindowsNTAuthentication)
                    End Sub)
        End Using
    End Sub

End Class
