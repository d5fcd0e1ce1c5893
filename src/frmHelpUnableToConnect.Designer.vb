Option Compare Text
Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHelpUnableToConnect
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox_ConnectToSQLServer As System.Windows.Forms.PictureBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PictureBox_ConnectToSQLServer = New System.Windows.Forms.PictureBox()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        CType(Me.PictureBox_ConnectToSQLServer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_ConnectToSQLServer
        '
        Me.PictureBox_ConnectToSQLServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox_ConnectToSQLServer.Location = New System.Drawing.Point(8, 8)
        Me.PictureBox_ConnectToSQLServer.Name = "PictureBox_ConnectToSQLServer"
        Me.PictureBox_ConnectToSQLServer.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox_ConnectToSQLServer.TabIndex = 0
        Me.PictureBox_ConnectToSQLServer.TabStop = False
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Location = New System.Drawing.Point(80, 8)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.Size = New System.Drawing.Size(376, 152)
        Me.RichTextBox1.TabIndex = 1
        Me.RichTextBox1.Text = "Unable to connect to SQL Server. Please check that:" & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "- the SQL Server name is spelt correctly;" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "- SQL Server is running and can be reached from this computer;" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "- with SQL Server Authentication, the User Name and Password are those of a SQL Server login;" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "- with Windows NT Authentication, your Windows account has been granted access to SQL Server."
        '
        'Button_OK
        '
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(376, 168)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(80, 24)
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "&OK"
        '
        'frmHelpUnableToConnect
        '
        Me.AcceptButton = Me.Button_OK
        Me.CancelButton = Me.Button_OK
        Me.ClientSize = New System.Drawing.Size(464, 200)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.RichTextBox1)
        Me.Controls.Add(Me.PictureBox_ConnectToSQLServer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHelpUnableToConnect"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Help: Unable to Connect to SQL Server"
        CType(Me.PictureBox_ConnectToSQLServer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
