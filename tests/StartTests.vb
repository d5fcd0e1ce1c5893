<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>The main window on its own: start, tool bar, settings, licence, registration, help.</summary>
Public Class StartTests

    <Fact>
    Public Sub MainWindowStartsWithSettingsLoadedAndNoQueryWindow()
        Using App As New Program
            ' Program cleared the stored settings, so this is a fresh start. The main window is
            ' the one Global refers to, the tool bar is shown, and only Connect is usable until a
            ' query window exists.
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
                        ' Toolbar buttons are indexed by the frmMDI.ToolBarButtons enumeration,
                        ' not by position literals.
                        Assert.False(App.Main.ToolBar.Buttons(frmMDI.ToolBarButtons.Execute).Enabled)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub OptionsHidesAndShowsTheToolBar()
        Using App As New Program
            App.Run(Sub()
                        ' The item toggles the tool bar, and its caption names the action the next
                        ' click will take.
                        App.Main.MenuItem_Options_ShowHideToolBar.PerformClick()
                        Assert.False(App.Main.ToolBar.Visible)
                        Assert.Equal("Show Tool Bar", App.Main.MenuItem_Options_ShowHideToolBar.Text)
                        App.Main.MenuItem_Options_ShowHideToolBar.PerformClick()
                        Assert.True(App.Main.ToolBar.Visible)
                        Assert.Equal("Hide Tool Bar", App.Main.MenuItem_Options_ShowHideToolBar.Text)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsAreKeptAcrossRuns()
        ' The first run writes every setting and hides the tool bar. Disposing it closes the main
        ' window, which saves them.
        Using App As New Program
            App.Run(Sub()
                        With [Global].Registry
                            .SQLQueryFont = New structureFont("Courier New", 12)
                            .SQLresults_RichEdit_Font = New structureFont("Courier New", 9)
                            .InitialDirectory = "/tmp/queries"
                            .RecentFiles.Add("/tmp/queries/a.sql")
                            .RecentFiles.Add("/tmp/queries/b.sql")
                            .ResultsAsText = False
                            .TextResultsDelimiter = TextResultsDelimiter.Space
                            .DisplayRecordsAffected = False
                            .SQLserver = "(local),1500"
                            .UserName = "someone"
                            .WindowsNTAuthentication = False
                            .CommandTimeOut = 7
                            .ScrollRecordsAsReceived = True
                            .TextBufferRecords = 5
                        End With
                        App.Main.MenuItem_Options_ShowHideToolBar.PerformClick()
                    End Sub)
        End Using
        ' KeepSettings stops Program from deleting the stored settings, so this run loads what the
        ' first one saved.
        Using App As New Program(KeepSettings:=True)
            App.Run(Sub()
                        With [Global].Registry
                            Assert.Equal("Courier New", .SQLQueryFont.Name)
                            Assert.Equal(12.0!, .SQLQueryFont.Size)
                            Assert.Equal(9.0!, .SQLresults_RichEdit_Font.Size)
                            Assert.Equal("/tmp/queries", .InitialDirectory)
                            Assert.Equal({"/tmp/queries/a.sql", "/tmp/queries/b.sql"}, .RecentFiles.Cast(Of String)())
                            Assert.False(.ResultsAsText)
                            Assert.Equal(TextResultsDelimiter.Space, .TextResultsDelimiter)
                            Assert.False(.DisplayRecordsAffected)
                            Assert.Equal("(local),1500", .SQLserver)
                            Assert.Equal("someone", .UserName)
                            Assert.False(.WindowsNTAuthentication)
                            Assert.Equal(7, .CommandTimeOut)
                            Assert.True(.ScrollRecordsAsReceived)
                            Assert.Equal(5, .TextBufferRecords)
                            ' The registration code was not set in the first run, so it keeps the
                            ' value a fresh start gives it.
                            Assert.Equal("???", .RegistrationCode)
                        End With
                        Assert.False(App.Main.ToolBar.Visible)
                        ' The recent-file menu is built from the two stored paths.
                        Assert.Equal(2, App.Main.MenuItem_RecentFiles.MenuItems.Count)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub RecentFilesKeepTheThreeNewestAndListTheNewestFirst()
        ' The collection holds at most three entries; adding d drops the oldest, a.
        Dim Files As New RecentFilesCollection
        For Each Name As String In {"a", "b", "c", "d"}
            Files.Add(Name)
        Next
        Assert.Equal({"b", "c", "d"}, Files.Cast(Of String)())
        ' Adding an entry already present moves it to the newest end instead of adding a copy: b,
        ' c, d becomes b, d, c.
        Files.Add("c")
        Assert.Equal({"b", "d", "c"}, Files.Cast(Of String)())
        Using App As New Program
            App.Run(Sub()
                        [Global].Registry.RecentFiles = Files
                        ' The menu lists the collection in reverse, so the newest entry, c, comes
                        ' first.
                        App.Main.BuildMenuRecentFileList()
                        Assert.Equal({"c", "d", "b"}, App.Main.MenuItem_RecentFiles.MenuItems.Cast(Of MenuItem)().Select(Function(I) I.Text))
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub LicenceShowsAfterStartAndComesBackHourlyWithThePopupFromItsSecondShowing()
        ' ShowLicence leaves the licence timer running, so the dialog appears by itself after
        ' start.
        Using App As New Program(ShowLicence:=True)
            Dim States As New List(Of Boolean)
            ' Records OK before and after ticking the box, then Terminate. OK is enabled only once
            ' the agreement is marked read, and Terminate is then disabled.
            Dim Accept As Action(Of Form) = Sub(Dialog)
                                                With DirectCast(Dialog, frmLicence)
                                                    States.Add(.Button_OK.Enabled)
                                                    .CheckBox_HaveRead.Checked = True
                                                    States.AddRange({.Button_OK.Enabled, .Button_Terminate.Enabled})
                                                    .Button_OK.PerformClick()
                                                End With
                                            End Sub
            Dim First As Func(Of String) = App.Answer("frmLicence", Accept)
            ' First() stays Nothing until the dialog has been found and answered by the polling
            ' timer.
            App.WaitFor(Function() First() IsNot Nothing)
            Assert.Equal({False, True, False}, States)
            ' After the first acceptance the timer is turned on again with an hour's interval,
            ' 3,600,000 ms.
            App.WaitFor(Function() App.Main.TimerLicence.Enabled)
            Assert.Equal(3600000, App.Run(Function() App.Main.TimerLicence.Interval))
            ' Both answerers are set up before the menu click, because each dialog is modal and
            ' would hold the Invoke until answered. The popup appears on this second showing.
            App.Answer("frmLicence", Accept)
            Dim Popup As Func(Of String) = App.Answer("StopTheLicenseDialogFromBeingDisplayed")
            App.Run(Sub() App.Main.MenuItem_Help_LicenceAgreement.PerformClick())
            Assert.NotNull(Popup())
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationShowsTheDetailsAndRefusesAnUnknownCode()
        Using App As New Program
            ' The registration details appear in the popup whose type name is matched; a non-null
            ' result means it was shown and dismissed.
            Dim Details As Func(Of String) = App.Answer("StopTheLicenseDialogFromBeingDisplayed")
            App.Run(Sub() App.Main.MenuItem_FreeRegistration_FreeRegistrationDetails.PerformClick())
            Assert.NotNull(Details())
            ' An unknown code is typed into the prompt. The refusal message reads exactly as
            ' asserted, and the stored code and the Registration menu stay as before.
            App.Answer("Registration Code?", Program.Typing("NOT-A-CODE"))
            Dim Message As Func(Of String) = App.Answer("Registration Code")
            App.Run(Sub() App.Main.MenuItem_FreeRegistration_RegisterNordaZa.PerformClick())
            Assert.Equal("Registration Code not Valid", Message())
            App.Run(Sub()
                        Assert.Equal("???", [Global].Registry.RegistrationCode)
                        Assert.True(App.Main.MenuItem_Registration.Visible)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub HelpShowsAboutWithItsVersionAndLicenceAndTheSupportDetails()
        Using App As New Program
            Dim Version As String = Nothing
            ' The Licence button opens the licence dialog from inside About, where the next
            ' answerer handles it, before About's OK is pressed.
            App.Answer("frmAbout", Sub(Dialog)
                                       With DirectCast(Dialog, frmAbout)
                                           Version = .Label_Version.Text
                                           .Button_Licence.PerformClick()
                                           .Button_OK.PerformClick()
                                       End With
                                   End Sub)
            Dim Licence As Func(Of String) = App.Answer("frmLicence")
            App.Run(Sub() App.Main.Context_MenuItem_Help_About.PerformClick())
            ' Version is captured inside the answer and checked only after the click returns.
            Assert.StartsWith("Version: 1.0.0.0", Version)
            Assert.NotNull(Licence())
            Dim Support As String = Nothing
            ' The support dialog is closed directly once the text of its support link has been
            ' captured.
            App.Answer("frmEmailSupportRequest", Sub(Dialog)
                                                     Support = DirectCast(Dialog, frmEmailSupportRequest).LinkLabel_ForSupport.Text
                                                     Dialog.Close()
                                                 End Sub)
            App.Run(Sub() App.Main.MenuItem_Help_EmailSupportRequest.PerformClick())
            Assert.Contains("ask@site.example", Support)
        End Using
    End Sub

End Class
