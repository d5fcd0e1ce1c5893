''' <summary>
''' One run of the program for a test: its main window (the frmMDI default instance) on the test
''' run's one program thread, which has a message loop as Application.Run gives the program, so that
''' the query threads' Invoke calls are answered. Starting clears the stored settings first unless
''' told to keep them; Dispose closes the main window, which saves them, and the next run's main
''' window is a new default instance on the same thread.
''' </summary>
Public Class Program
    Implements IDisposable

    Private Shared Host As Control

    ''' <summary>Tests begin behind the licence check: unless ShowLicence, its timer is stopped at once.</summary>
    Public Sub New(Optional ByVal KeepSettings As Boolean = False, Optional ByVal ShowLicence As Boolean = False)
        If Not KeepSettings Then Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\WWW.BRIRELIN", False)
        If Host Is Nothing Then
            Dim Ready As New Threading.ManualResetEvent(False)
            Dim HostThread As New Threading.Thread(Sub()
                                                       Host = New Control
                                                       Host.CreateControl()
                                                       Ready.Set()
                                                       Application.Run()
                                                   End Sub)
            HostThread.SetApartmentState(Threading.ApartmentState.STA)
            HostThread.IsBackground = True
            HostThread.Start()
            Ready.WaitOne()
        End If
        Run(Sub()
                Main.Show()
                If Not ShowLicence Then Main.TimerLicence.Enabled = False
            End Sub)
    End Sub

    ''' <summary>The running main window; read it on the program's thread only.</summary>
    Public ReadOnly Property Main As frmMDI
        Get
            Return WWW.BRIRELIN.NordaZa.My.MyProject.Forms.frmMDI
        End Get
    End Property

    Public Function Run(Of T)(ByVal Work As Func(Of T)) As T
        Return CType(Host.Invoke(Work), T)
    End Function

    Public Sub Run(ByVal Work As Action)
        Host.Invoke(Work)
    End Sub

    ''' <summary>Waits, with the program running, until Condition holds on its thread.</summary>
    Public Sub WaitFor(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 30)
        Dim Deadline As Date = Now.AddSeconds(Seconds)
        Do Until Run(Condition)
            If Now > Deadline Then Throw New TimeoutException("condition not met")
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>
    ''' Answers the next modal window whose type name is Match, or whose title or message holds it,
    ''' once it is open, as a user would: with Action, or else OK. Returns what the window showed.
    ''' </summary>
    Public Function Answer(ByVal Match As String, Optional ByVal Action As Action(Of Form) = Nothing) As Func(Of String)
        Dim Shown As String = Nothing
        Run(Sub()
                Dim Poll As New Timer With {.Interval = 100}
                AddHandler Poll.Tick, Sub()
                                          For Each Open As Form In Application.OpenForms
                                              Dim Field = Open.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                              Dim Text As String = If(Field Is Nothing, Open.Text, CStr(Field.GetValue(Open)))
                                              If (Open.GetType.Name = Match OrElse Text.Contains(Match)) AndAlso Open.Visible Then
                                                  Poll.Stop()
                                                  Shown = Text
                                                  If Action Is Nothing Then Open.DialogResult = DialogResult.OK Else Action(Open)
                                                  Exit For
                                              End If
                                          Next
                                      End Sub
                Poll.Start()
            End Sub)
        Return Function() Shown
    End Function

    ''' <summary>Types Text into the dialog's text box and presses its button named Button.</summary>
    Public Shared Function Typing(ByVal Text As String, Optional ByVal Button As String = "OK") As Action(Of Form)
        Return Sub(Dialog)
                   Dialog.Controls.OfType(Of TextBox)().First().Text = Text
                   Dialog.Controls.OfType(Of Button)().First(Function(B) B.Text = Button).PerformClick()
               End Sub
    End Function

    ''' <summary>The servers that the last connect dialog listed.</summary>
    Public ServersListed As List(Of String)

    ''' <summary>
    ''' File > Connect as a user does it: the dialog is given the server and a SQL Server login, and
    ''' OK opens the query window, which is returned.
    ''' </summary>
    Public Function Connect(ByVal Server As StandInServer, Optional ByVal Password As String = StandInServer.Password) As frmChild
        ' Listing the local servers fails under Mono (ServiceController.GetServices) with a message.
        Answer("MessageBoxForm")
        Answer("frmConnectToSQLserver", Sub(Dialog)
                                            With DirectCast(Dialog, frmConnectToSQLserver)
                                                ServersListed = .ComboBox_SQLservers.Items.Cast(Of String)().ToList()
                                                .ComboBox_SQLservers.Text = Server.DataSource
                                                .RadioButton_SQLserverAuthentication.Checked = True
                                                .TextBox_UserName.Text = StandInServer.User
                                                .TextBox_Password.Text = Password
                                                .Button_OK.PerformClick()
                                            End With
                                        End Sub)
        Return Run(Function()
                       Main.MenuItem_File_Connect.PerformClick()
                       Return DirectCast(Main.ActiveMdiChild, frmChild)
                   End Function)
    End Function

    ''' <summary>
    ''' Query > Execute on Sql in Child's query box (only Selected, when given, is selected) and
    ''' waits for the run to end; returns the text results, line ends as LF.
    ''' </summary>
    Public Function Execute(ByVal Child As frmChild, ByVal Sql As String, Optional ByVal Selected As String = Nothing) As String
        Run(Sub()
                Child.Activate()
                Child.richtextbox_SQLquery.Text = Sql
                Child.richtextbox_SQLquery.Focus()
                If Selected IsNot Nothing Then Child.richtextbox_SQLquery.Select(Sql.IndexOf(Selected), Selected.Length)
                Main.MenuItem_Query_Execute.PerformClick()
            End Sub)
        WaitFor(Function() Not Child.Executing)
        Return Run(Function() Child.RichTextBox_SQLresults.Text.Replace(vbCr, ""))
    End Function

    ''' <summary>Raises a menu's Popup event, as opening it does.</summary>
    Public Shared Sub Popup(ByVal Menu As Menu)
        Menu.GetType.GetMethod("OnPopup", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Menu, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Closes the main window, as File > Exit does, and disposes the program's windows that are
    ''' left, the hidden Find windows among them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub()
                Main.Close()
                For Each Open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    Open.Dispose()
                Next
            End Sub)
    End Sub

End Class
