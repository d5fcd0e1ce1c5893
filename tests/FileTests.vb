Imports System.IO

''' <summary>Saving, opening, recent files and printing of queries.</summary>
<Collection("Server")>
Public Class FileTests

    Private ReadOnly Server As StandInServer

    Public Sub New(ByVal Server As StandInServer)
        Me.Server = Server
    End Sub

    <Fact>
    Public Sub SaveAsSaveAndOpenFromRecentFilesWarnsOfASecondCopy()
        ' A folder with a random name keeps both the saved file and the remembered initial
        ' directory apart from other runs.
        Dim Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Dim File As String = Path.Combine(Folder, "query.sql")
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            ' The answer is set up before the click because the save dialog is modal. Answer's
            ' timer types the path into the ComboBox whose type is exactly ComboBox (not a
            ' subclass) and whose text is empty, then presses Save.
            App.Answer("Save SQL Query", Sub(Dialog)
                                             Dialog.Controls.OfType(Of ComboBox)().First(Function(Box) Box.GetType Is GetType(ComboBox) AndAlso Box.Text = "").Text = File
                                             Dialog.Controls.OfType(Of Button)().First(Function(B) B.Text = "Save").PerformClick()
                                         End Sub)
            App.Run(Sub()
                        Child.richtextbox_SQLquery.Text = "SELECT 1 AS a"
                        Child.richtextbox_SQLquery.Focus()
                        ' Save As writes the file, puts its path in the window title and remembers
                        ' its folder; the next three assertions check each of these.
                        App.Main.MenuItem_File_SaveQueryAs.PerformClick()
                        Assert.Equal("SELECT 1 AS a", IO.File.ReadAllText(File))
                        Assert.EndsWith(" - " & File, Child.Text)
                        Assert.Equal(Folder, [Global].Registry.InitialDirectory)
                        Child.richtextbox_SQLquery.Text = "SELECT 2 AS b"
                        ' Plain Save reuses the path from Save As without a dialog. So the file is
                        ' overwritten, and that path is at the top of the recent-file menu.
                        App.Main.MenuItem_File_SaveQuery.PerformClick()
                        Assert.Equal("SELECT 2 AS b", IO.File.ReadAllText(File))
                        Assert.Equal(File, App.Main.MenuItem_RecentFiles.MenuItems(0).Text)
                    End Sub)
            ' Opening a file that an open window already holds raises a warning. Warning() returns
            ' its text once the dialog has been answered with OK.
            Dim Warning As Func(Of String) = App.Answer("multiple copies")
            App.Run(Sub() App.Main.MenuItem_RecentFiles.MenuItems(0).PerformClick())
            Assert.Contains(File, Warning())
            ' The open gives a second window rather than reusing Child. It holds the file's last
            ' saved text and is titled with the path.
            App.Run(Sub()
                        Dim Opened As frmChild = DirectCast(App.Main.ActiveMdiChild, frmChild)
                        Assert.NotSame(Child, Opened)
                        Assert.Equal("SELECT 2 AS b", Opened.richtextbox_SQLquery.Text)
                        Assert.EndsWith(" - " & File, Opened.Text)
                    End Sub)
            ' A recent file that is gone: the error is shown and no window opens.
            IO.File.Delete(File)
            ' Both the copy warning and the open failure get an answerer, so neither modal dialog
            ' can leave the click waiting.
            App.Answer("multiple copies")
            Dim Failure As Func(Of String) = App.Answer("Could not open")
            ' The window count is read before the click, so the last assertion shows that the
            ' failed open added no window.
            Dim Windows As Integer = App.Run(Function() App.Main.MdiChildren.Length)
            App.Run(Sub() App.Main.MenuItem_RecentFiles.MenuItems(0).PerformClick())
            Assert.Contains(File, Failure())
            Assert.Equal(Windows, App.Run(Function() App.Main.MdiChildren.Length))
        End Using
    End Sub

    ''' <summary>Needs a default printer that writes PDF files to ~/PDF (cups-pdf, see the README).</summary>
    <Fact>
    Public Sub PrintSendsTheFocusedBoxToThePrinter()
        Dim Printed As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim Before As Integer = If(Directory.Exists(Printed), Directory.GetFiles(Printed, "*.pdf").Length, 0)
        Using App As New Program
            Dim Child As frmChild = App.Connect(Server)
            Dim Failure As Func(Of String) = App.Answer("An error occurred printing")
            App.Run(Sub()
                        Child.richtextbox_SQLquery.Text = "SELECT 'printed' AS line"
                        Child.richtextbox_SQLquery.Focus()
                        App.Main.MenuItem_File_Print.PerformClick()
                    End Sub)
            Assert.Null(Failure())
        End Using
        Dim Deadline As Date = Now.AddSeconds(30)
        Do Until Directory.Exists(Printed) AndAlso Directory.GetFiles(Printed, "*.pdf").Length > Before OrElse Now > Deadline
            Threading.Thread.Sleep(200)
        Loop
        Assert.True(Directory.GetFiles(Printed, "*.pdf").Length > Before, "nothing was printed")
        Threading.Thread.Sleep(500)
        Dim Newest As String = Directory.GetFiles(Printed, "*.pdf").OrderBy(Function(F) IO.File.GetLastWriteTime(F)).Last()
        Dim Reader As Process = Process.Start(New ProcessStartInfo("pdftotext", """" & Newest & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Assert.Contains("SELECT 'printed' AS line", Reader.StandardOutput.ReadToEnd())
    End Sub

End Class
