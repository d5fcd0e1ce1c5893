Partial Public Class frmConnectToSQLserver
	Inherits System.Windows.Forms.Form

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents Button_OK As System.Windows.Forms.Button
	Friend WithEvents Button_Cancel As System.Windows.Forms.Button
	Friend WithEvents RadioButton_WindowsNTauthentication As System.Windows.Forms.RadioButton
	Friend WithEvents RadioButton_SQLserverAuthentication As System.Windows.Forms.RadioButton
	Friend WithEvents Label_UserName As System.Windows.Forms.Label
	Friend WithEvents Label_Password As System.Windows.Forms.Label
	Friend WithEvents TextBox_UserName As System.Windows.Forms.TextBox
	Friend WithEvents TextBox_Password As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox_SQLServer As System.Windows.Forms.GroupBox
	Friend WithEvents Button_List As System.Windows.Forms.Button
	Friend WithEvents Button_NetServerEnum As System.Windows.Forms.Button
  Friend WithEvents ComboBox_SQLservers As System.Windows.Forms.ComboBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmConnectToSQLserver))
    Me.Button_OK = New System.Windows.Forms.Button
    Me.Button_Cancel = New System.Windows.Forms.Button
    Me.RadioButton_WindowsNTauthentication = New System.Windows.Forms.RadioButton
    Me.RadioButton_SQLserverAuthentication = New System.Windows.Forms.RadioButton
    Me.Label_UserName = New System.Windows.Forms.Label
    Me.Label_Password = New System.Windows.Forms.Label
    Me.TextBox_UserName = New System.Windows.Forms.TextBox
    Me.TextBox_Password = New System.Windows.Forms.TextBox
    Me.GroupBox_SQLServer = New System.Windows.Forms.GroupBox
    Me.ComboBox_SQLservers = New System.Windows.Forms.ComboBox
    Me.Button_List = New System.Windows.Forms.Button
    Me.Button_NetServerEnum = New System.Windows.Forms.Button
    Me.GroupBox_SQLServer.SuspendLayout()
    Me.SuspendLayout()
    '
    'Button_OK
    '
    Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Button_OK.Location = New System.Drawing.Point(216, 184)
    Me.Button_OK.Name = "Button_OK"
    Me.Button_OK.TabIndex = 7
    Me.Button_OK.Text = "&OK"
    '
    'Button_Cancel
    '
    Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Button_Cancel.Location = New System.Drawing.Point(304, 184)
    Me.Button_Cancel.Name = "Button_Cancel"
    Me.Button_Cancel.TabIndex = 8
    Me.Button_Cancel.Text = "&Cancel"
    '
    'RadioButton_WindowsNTauthentication
    '
    Me.RadioButton_WindowsNTauthentication.Checked = True
    Me.RadioButton_WindowsNTauthentication.Location = New System.Drawing.Point(8, 64)
    Me.RadioButton_WindowsNTauthentication.Name = "RadioButton_WindowsNTauthentication"
    Me.RadioButton_WindowsNTauthentication.Size = New System.Drawing.Size(184, 16)
    Me.RadioButton_WindowsNTauthentication.TabIndex = 1
    Me.RadioButton_WindowsNTauthentication.TabStop = True
    Me.RadioButton_WindowsNTauthentication.Text = "&Windows NT Authentication"
    '
    'RadioButton_SQLserverAuthentication
    '
    Me.RadioButton_SQLserverAuthentication.Location = New System.Drawing.Point(8, 88)
    Me.RadioButton_SQLserverAuthentication.Name = "RadioButton_SQLserverAuthentication"
    Me.RadioButton_SQLserverAuthentication.Size = New System.Drawing.Size(176, 16)
    Me.RadioButton_SQLserverAuthentication.TabIndex = 2
    Me.RadioButton_SQLserverAuthentication.Text = "S&QL Server Authentication"
    '
    'Label_UserName
    '
    Me.Label_UserName.Location = New System.Drawing.Point(8, 120)
    Me.Label_UserName.Name = "Label_UserName"
    Me.Label_UserName.Size = New System.Drawing.Size(72, 20)
    Me.Label_UserName.TabIndex = 3
    Me.Label_UserName.Text = "&User Name:"
    Me.Label_UserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label_Password
    '
    Me.Label_Password.Location = New System.Drawing.Point(8, 152)
    Me.Label_Password.Name = "Label_Password"
    Me.Label_Password.Size = New System.Drawing.Size(64, 20)
    Me.Label_Password.TabIndex = 5
    Me.Label_Password.Text = "&Password:"
    Me.Label_Password.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'TextBox_UserName
    '
    Me.TextBox_UserName.Location = New System.Drawing.Point(88, 120)
    Me.TextBox_UserName.Name = "TextBox_UserName"
    Me.TextBox_UserName.Size = New System.Drawing.Size(288, 20)
    Me.TextBox_UserName.TabIndex = 4
    Me.TextBox_UserName.Text = "TextBox_UserName"
    '
    'TextBox_Password
    '
    Me.TextBox_Password.Location = New System.Drawing.Point(88, 152)
    Me.TextBox_Password.Name = "TextBox_Password"
    Me.TextBox_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
    Me.TextBox_Password.Size = New System.Drawing.Size(288, 20)
    Me.TextBox_Password.TabIndex = 6
    Me.TextBox_Password.Text = "TextBox_Password"
    '
    'GroupBox_SQLServer
    '
    Me.GroupBox_SQLServer.Controls.Add(Me.ComboBox_SQLservers)
    Me.GroupBox_SQLServer.Location = New System.Drawing.Point(8, 8)
    Me.GroupBox_SQLServer.Name = "GroupBox_SQLServer"
    Me.GroupBox_SQLServer.Size = New System.Drawing.Size(376, 48)
    Me.GroupBox_SQLServer.TabIndex = 0
    Me.GroupBox_SQLServer.TabStop = False
    Me.GroupBox_SQLServer.Text = "SQL Server"
    '
    'ComboBox_SQLservers
    '
    Me.ComboBox_SQLservers.Location = New System.Drawing.Point(8, 16)
    Me.ComboBox_SQLservers.Name = "ComboBox_SQLservers"
    Me.ComboBox_SQLservers.Size = New System.Drawing.Size(360, 21)
    Me.ComboBox_SQLservers.TabIndex = 2
    Me.ComboBox_SQLservers.Text = "ComboBox_SQLservers"
    '
    'Button_List
    '
    Me.Button_List.Location = New System.Drawing.Point(184, 64)
    Me.Button_List.Name = "Button_List"
    Me.Button_List.Size = New System.Drawing.Size(192, 23)
    Me.Button_List.TabIndex = 9
    Me.Button_List.Text = "??? WNetEnumResource???"
    Me.Button_List.Visible = False
    '
    'Button_NetServerEnum
    '
    Me.Button_NetServerEnum.Location = New System.Drawing.Point(184, 96)
    Me.Button_NetServerEnum.Name = "Button_NetServerEnum"
    Me.Button_NetServerEnum.Size = New System.Drawing.Size(192, 23)
    Me.Button_NetServerEnum.TabIndex = 10
    Me.Button_NetServerEnum.Text = "???NetServerEnum???"
    Me.Button_NetServerEnum.Visible = False
    '
    'frmConnectToSQLserver
    '
    Me.AcceptButton = Me.Button_OK
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.Button_Cancel
    Me.ClientSize = New System.Drawing.Size(386, 216)
    Me.Controls.Add(Me.Button_NetServerEnum)
    Me.Controls.Add(Me.GroupBox_SQLServer)
    Me.Controls.Add(Me.TextBox_Password)
    Me.Controls.Add(Me.TextBox_UserName)
    Me.Controls.Add(Me.Label_Password)
    Me.Controls.Add(Me.Label_UserName)
    Me.Controls.Add(Me.RadioButton_SQLserverAuthentication)
    Me.Controls.Add(Me.RadioButton_WindowsNTauthentication)
    Me.Controls.Add(Me.Button_Cancel)
    Me.Controls.Add(Me.Button_OK)
    Me.Controls.Add(Me.Button_List)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmConnectToSQLserver"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "Connect To SQL Server"
    Me.GroupBox_SQLServer.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
