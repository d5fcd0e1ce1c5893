Partial Class frmChild
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents SaveFileDialog_SQLquery As System.Windows.Forms.SaveFileDialog
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FontDialog As System.Windows.Forms.FontDialog
    Friend WithEvents SqlConnection As System.Data.SqlClient.SqlConnection
    Friend WithEvents SqlCommand As System.Data.SqlClient.SqlCommand
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents richtextbox_SQLquery As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox_SQLresults As System.Windows.Forms.RichTextBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TabPage_Grids As System.Windows.Forms.TabPage
    Friend WithEvents TabPage_Messages As System.Windows.Forms.TabPage
    Friend WithEvents RichTextBox_Messages As System.Windows.Forms.RichTextBox
    Friend WithEvents TabControl_QueryResultsGrid As System.Windows.Forms.TabControl
    Friend WithEvents StatusBarPanel_MainStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_ServerName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_Database As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_ExecutionTime As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_NumberOfRows As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_CursorPosition As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_LoginName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_DatabaseUserName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Timer As System.Timers.Timer
    Friend WithEvents StatusBarPanel_InsOvr As System.Windows.Forms.StatusBarPanel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmChild))
        Me.FontDialog = New System.Windows.Forms.FontDialog
        Me.SaveFileDialog_SQLquery = New System.Windows.Forms.SaveFileDialog
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel_MainStatus = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_ServerName = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_LoginName = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_Database = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_DatabaseUserName = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_ExecutionTime = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_NumberOfRows = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_CursorPosition = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_InsOvr = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TabControl_QueryResultsGrid = New System.Windows.Forms.TabControl
        Me.TabPage_Grids = New System.Windows.Forms.TabPage
        Me.TabPage_Messages = New System.Windows.Forms.TabPage
        Me.RichTextBox_Messages = New System.Windows.Forms.RichTextBox
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.RichTextBox_SQLresults = New System.Windows.Forms.RichTextBox
        Me.richtextbox_SQLquery = New System.Windows.Forms.RichTextBox
        Me.SqlConnection = New System.Data.SqlClient.SqlConnection
        Me.SqlCommand = New System.Data.SqlClient.SqlCommand
        Me.Timer = New System.Timers.Timer
        CType(Me.StatusBarPanel_MainStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_ServerName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_LoginName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_Database, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_DatabaseUserName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_ExecutionTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_NumberOfRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_CursorPosition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_InsOvr, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabControl_QueryResultsGrid.SuspendLayout()
        Me.TabPage_Messages.SuspendLayout()
        CType(Me.Timer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FontDialog
        '
        Me.FontDialog.AllowScriptChange = False
        Me.FontDialog.FontMustExist = True
        Me.FontDialog.ShowEffects = False
        '
        'SaveFileDialog_SQLquery
        '
        Me.SaveFileDialog_SQLquery.DefaultExt = "sql"
        Me.SaveFileDialog_SQLquery.Filter = "SQL files (*.sql)|*.sql|Text files (*.txt)|*.txt|All files (*.*)|*.*"
        Me.SaveFileDialog_SQLquery.Title = "Save SQL Query"
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 343)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel_MainStatus, Me.StatusBarPanel_ServerName, Me.StatusBarPanel_LoginName, Me.StatusBarPanel_Database, Me.StatusBarPanel_DatabaseUserName, Me.StatusBarPanel_ExecutionTime, Me.StatusBarPanel_NumberOfRows, Me.StatusBarPanel_CursorPosition, Me.StatusBarPanel_InsOvr})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(704, 22)
        Me.StatusBar.TabIndex = 3
        Me.StatusBar.Text = "StatusBar"
        '
        'StatusBarPanel_MainStatus
        '
        Me.StatusBarPanel_MainStatus.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel_MainStatus.MinWidth = 100
        Me.StatusBarPanel_MainStatus.Text = "StatusBarPanel_MainStatus"
        Me.StatusBarPanel_MainStatus.ToolTipText = "Main Status"
        '
        'StatusBarPanel_ServerName
        '
        Me.StatusBarPanel_ServerName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_ServerName.Text = "StatusBarPanel_ServerName"
        Me.StatusBarPanel_ServerName.ToolTipText = "Server Name (Version)"
        Me.StatusBarPanel_ServerName.Width = 163
        '
        'StatusBarPanel_LoginName
        '
        Me.StatusBarPanel_LoginName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_LoginName.Text = "StatusBarPanel_LoginName"
        Me.StatusBarPanel_LoginName.ToolTipText = "Login Name (SPID)"
        Me.StatusBarPanel_LoginName.Width = 157
        '
        'StatusBarPanel_Database
        '
        Me.StatusBarPanel_Database.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_Database.Text = "StatusBarPanel_Database"
        Me.StatusBarPanel_Database.ToolTipText = "Database Name (Compatiability Level)"
        Me.StatusBarPanel_Database.Width = 148
        '
        'StatusBarPanel_DatabaseUserName
        '
        Me.StatusBarPanel_DatabaseUserName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_DatabaseUserName.Text = "StatusBarPanel_DatabaseUserName"
        Me.StatusBarPanel_DatabaseUserName.ToolTipText = "Database Username"
        Me.StatusBarPanel_DatabaseUserName.Width = 202
        '
        'StatusBarPanel_ExecutionTime
        '
        Me.StatusBarPanel_ExecutionTime.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_ExecutionTime.Text = "StatusBarPanel_ExecutionTime"
        Me.StatusBarPanel_ExecutionTime.ToolTipText = "Execution Time (Hours:Mins:Secs)"
        Me.StatusBarPanel_ExecutionTime.Width = 174
        '
        'StatusBarPanel_NumberOfRows
        '
        Me.StatusBarPanel_NumberOfRows.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_NumberOfRows.Text = "StatusBarPanel_NumberOfRows"
        Me.StatusBarPanel_NumberOfRows.ToolTipText = "Number of Rows"
        Me.StatusBarPanel_NumberOfRows.Width = 180
        '
        'StatusBarPanel_CursorPosition
        '
        Me.StatusBarPanel_CursorPosition.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_CursorPosition.Text = "StatusBarPanel_CursorPosition"
        Me.StatusBarPanel_CursorPosition.ToolTipText = "Cursor Position"
        Me.StatusBarPanel_CursorPosition.Width = 174
        '
        'StatusBarPanel_InsOvr
        '
        Me.StatusBarPanel_InsOvr.Text = "StatusBarPanel_InsOvr"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(704, 343)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabControl_QueryResultsGrid)
        Me.Panel2.Controls.Add(Me.Splitter1)
        Me.Panel2.Controls.Add(Me.RichTextBox_SQLresults)
        Me.Panel2.Controls.Add(Me.richtextbox_SQLquery)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(704, 343)
        Me.Panel2.TabIndex = 5
        '
        'TabControl_QueryResultsGrid
        '
        Me.TabControl_QueryResultsGrid.Controls.Add(Me.TabPage_Grids)
        Me.TabControl_QueryResultsGrid.Controls.Add(Me.TabPage_Messages)
        Me.TabControl_QueryResultsGrid.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabControl_QueryResultsGrid.Location = New System.Drawing.Point(8, 144)
        Me.TabControl_QueryResultsGrid.Name = "TabControl_QueryResultsGrid"
        Me.TabControl_QueryResultsGrid.SelectedIndex = 0
        Me.TabControl_QueryResultsGrid.Size = New System.Drawing.Size(312, 168)
        Me.TabControl_QueryResultsGrid.TabIndex = 5
        '
        'TabPage_Grids
        '
        Me.TabPage_Grids.AutoScroll = True
        Me.TabPage_Grids.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Grids.Name = "TabPage_Grids"
        Me.TabPage_Grids.Size = New System.Drawing.Size(304, 142)
        Me.TabPage_Grids.TabIndex = 1
        Me.TabPage_Grids.Text = "Grids"
        '
        'TabPage_Messages
        '
        Me.TabPage_Messages.Controls.Add(Me.RichTextBox_Messages)
        Me.TabPage_Messages.Location = New System.Drawing.Point(4, 22)
        Me.TabPage_Messages.Name = "TabPage_Messages"
        Me.TabPage_Messages.Size = New System.Drawing.Size(304, 142)
        Me.TabPage_Messages.TabIndex = 0
        Me.TabPage_Messages.Text = "Messages"
        '
        'RichTextBox_Messages
        '
        Me.RichTextBox_Messages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_Messages.Location = New System.Drawing.Point(0, 0)
        Me.RichTextBox_Messages.Name = "RichTextBox_Messages"
        Me.RichTextBox_Messages.Size = New System.Drawing.Size(304, 142)
        Me.RichTextBox_Messages.TabIndex = 0
        Me.RichTextBox_Messages.Text = "RichTextBox_Messages"
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 72)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(704, 3)
        Me.Splitter1.TabIndex = 4
        Me.Splitter1.TabStop = False
        '
        'RichTextBox_SQLresults
        '
        Me.RichTextBox_SQLresults.DetectUrls = False
        Me.RichTextBox_SQLresults.HideSelection = False
        Me.RichTextBox_SQLresults.Location = New System.Drawing.Point(8, 80)
        Me.RichTextBox_SQLresults.Name = "RichTextBox_SQLresults"
        Me.RichTextBox_SQLresults.Size = New System.Drawing.Size(312, 48)
        Me.RichTextBox_SQLresults.TabIndex = 3
        Me.RichTextBox_SQLresults.Text = "RichTextBox_SQLresults"
        Me.RichTextBox_SQLresults.WordWrap = False
        '
        'richtextbox_SQLquery
        '
        Me.richtextbox_SQLquery.AcceptsTab = True
        Me.richtextbox_SQLquery.AutoWordSelection = True
        Me.richtextbox_SQLquery.DetectUrls = False
        Me.richtextbox_SQLquery.Dock = System.Windows.Forms.DockStyle.Top
        Me.richtextbox_SQLquery.HideSelection = False
        Me.richtextbox_SQLquery.Location = New System.Drawing.Point(0, 0)
        Me.richtextbox_SQLquery.Name = "richtextbox_SQLquery"
        Me.richtextbox_SQLquery.Size = New System.Drawing.Size(704, 72)
        Me.richtextbox_SQLquery.TabIndex = 2
        Me.richtextbox_SQLquery.Text = "--richtextbox_SQLquery" & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT TOP 2 Orders.* FROM Orders" & Global.Microsoft.VisualBasic.ChrW(10) & "SELECT TOP 3 Orders.* FROM Orders"
        '
        'SqlConnection
        '
        Me.SqlConnection.ConnectionString = "data source=(local);persist security info=False;user id=test;workstation id=WORK" & _
        "STATION01.example;packet size=4096"
        '
        'SqlCommand
        '
        Me.SqlCommand.CommandText = "SELECT Orders.* FROM Orders"
        Me.SqlCommand.Connection = Me.SqlConnection
        '
        'Timer
        '
        Me.Timer.Interval = 1000
        Me.Timer.SynchronizingObject = Me
        '
        'frmChild
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(704, 365)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmChild"
        Me.Text = "Form2"
        CType(Me.StatusBarPanel_MainStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_ServerName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_LoginName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Database, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_DatabaseUserName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_ExecutionTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_NumberOfRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_CursorPosition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_InsOvr, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.TabControl_QueryResultsGrid.ResumeLayout(False)
        Me.TabPage_Messages.ResumeLayout(False)
        CType(Me.Timer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
