<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub MainWindowStartsWithSettingsLoadedAndNoQueryWindow()
        Using App As New Program
            App.Run(Sub()
                        Assert.Same(App.Main, [Global].frmMDI)
                        Assert.True([Global].Registry.ShowToolBar)
                        Assert.True(App.Main.ToolBar.Visible)
                        Assert.Empty(App.Main.MdiChildren)
                        Assert.Equal("Connections:0", App.Main.StatusBarPanel_Connections.Text)
                        Assert.True(App.Main.MenuItem_File_Connect.Enabled)
                        Assert.False(App.Main.MenuItem_File_New.Enabled)
                        Assert.False(App.Main.MenuItem_Edit.Enabled)
                        Assert.False(App.Main.MenuItem_Query.Enabled)
                        Assert.False(App.Main.ToolBar.Buttons(frmMDI.ToolBarButtons.Execute).Enabled)
                    End Sub)
        End Using
    End Sub

End Class
