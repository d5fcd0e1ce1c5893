' A dialog where the user picks a SQL Server instance and an authentication mode, and which builds
' a connection string from those choices. On load it restores the last server, mode and user name
' from [Global].Registry and fills the drop-down with instances found among local Windows
' services. On close it writes those choices back. The password is never loaded or saved.
Option Compare Text
Option Explicit On
Option Strict On
Public Class frmConnectToSQLserver

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
    ' Both buttons are set from the one stored flag, so exactly one of them starts checked.
    RadioButton_WindowsNTauthentication.Checked = [Global].Registry.WindowsNTAuthentication
    RadioButton_SQLserverAuthentication.Checked = Not [Global].Registry.WindowsNTAuthentication
    TextBox_UserName.Text = [Global].Registry.UserName
    ComboBox_SQLservers.Text = [Global].Registry.SQLserver
    AppendHostSQLserversNamedInstancesToDropDownComboBox()

    ' The list always holds at least "(Local)" and ".", so index 0 exists even when the service
    ' scan fails.
    If ComboBox_SQLservers.Text.Length = 0 Then ComboBox_SQLservers.SelectedIndex = 0

    ' The base call comes last, so Load handlers see the controls already filled.
    MyBase.OnLoad(e)
  End Sub

  Private Sub frmConnectToSQLserver_Closed(ByVal sender As Object, ByVal e As System.EventArgs) _
  Handles MyBase.Closed

    ' The choices are saved however the form was closed.
    [Global].Registry.SQLserver = ComboBox_SQLservers.Text
    [Global].Registry.WindowsNTAuthentication = RadioButton_WindowsNTauthentication.Checked
    [Global].Registry.UserName = TextBox_UserName.Text

  End Sub

  ''' <summary>
  ''' Both radio handlers share this method. The user name and password controls are enabled only
  ''' under SQL Server authentication.
  ''' </summary>
  Private Sub RadioButton_CheckedChanged()

    Label_UserName.Enabled = RadioButton_SQLserverAuthentication.Checked
    Label_Password.Enabled = RadioButton_SQLserverAuthentication.Checked
    TextBox_UserName.Enabled = RadioButton_SQLserverAuthentication.Checked
    TextBox_Password.Enabled = RadioButton_SQLserverAuthentication.Checked

  End Sub

  Private Sub RadioButton_WindowsNTauthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles RadioButton_WindowsNTauthentication.CheckedChanged

    RadioButton_CheckedChanged()

  End Sub

  Private Sub RadioButton_SQLserverAuthentication_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
  Handles RadioButton_SQLserverAuthentication.CheckedChanged

    RadioButton_CheckedChanged()

  End Sub

  Private Sub Button_List_Click _
  ( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs _
  ) Handles Button_List.Click

  End Sub

  Private Sub Button_NetServerEnum_Click _
  ( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs _
  ) Handles Button_NetServerEnum.Click

  End Sub

  Private Sub AppendHostSQLserversNamedInstancesToDropDownComboBox()
    Try
      Dim ServiceControllers() As System.ServiceProcess.ServiceController
      Dim ServiceController As System.ServiceProcess.ServiceController
      Dim sServiceName As String

      ServiceControllers = System.ServiceProcess.ServiceController.GetServices()
      For Each ServiceController In ServiceControllers
        sServiceName = ServiceController.ServiceName
        If sServiceName.Length > 6 Then
          ' Option Compare Text makes this prefix test ignore case. A service named "MSSQL$SALES"
          ' adds "<hostname>\SALES".
          If sServiceName.Substring(0, 6) = "MSSQL$" Then
            ComboBox_SQLservers.Items.Add _
            ( _
              System.Net.Dns.GetHostName & "\" & sServiceName.Substring(6) _
            )
          End If
        End If
        If sServiceName = "MSSQLSERVER" Then ComboBox_SQLservers.Items.Add(ServiceController.MachineName)
      Next

    Catch Exception As Exception
      MsgBox(Exception.Message)
    End Try
    ' These two entries are added after the Try block, so they appear even when enumeration
    ' throws.
    ComboBox_SQLservers.Items.Add("(Local)")
    ComboBox_SQLservers.Items.Add(".")

  End Sub

  Public ReadOnly Property ConnectionString() As String
    Get
      ' With server "." and Windows authentication, the result ends in ";data source=.;packet
      ' size=4096;integrated security=True".
      Dim sConnectionString As String = _
      "application name=GARLEBEX Query" & _
      ";data source=" & ComboBox_SQLservers.Text & _
      ";packet size=4096"

      If RadioButton_WindowsNTauthentication.Checked Then
        sConnectionString += _
        ";integrated security=True"
      Else
        sConnectionString += _
        ";integrated security=False" & _
        ";user id=" & TextBox_UserName.Text & _
        ";password=" & TextBox_Password.Text & _
        ";Persist Security Info=True"
      End If

      Return sConnectionString

    End Get

  End Property

End Class
