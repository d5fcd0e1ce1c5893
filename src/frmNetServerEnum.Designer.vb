Partial Public Class frmNetServerEnum
    Inherits System.Windows.Forms.Form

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
    Friend WithEvents LabelTheFollowingSQL As System.Windows.Forms.Label
    Friend WithEvents ListBox_SQLservers As System.Windows.Forms.ListBox
    Friend WithEvents Button_ListServers As System.Windows.Forms.Button
    Friend WithEvents Button_ItemSelected As System.Windows.Forms.Button
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Cancel As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.LabelTheFollowingSQL = New System.Windows.Forms.Label
        Me.ListBox_SQLservers = New System.Windows.Forms.ListBox
        Me.Button_ListServers = New System.Windows.Forms.Button
        Me.Button_ItemSelected = New System.Windows.Forms.Button
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Cancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'LabelTheFollowingSQL
        '
        Me.LabelTheFollowingSQL.Location = New System.Drawing.Point(8, 8)
        Me.LabelTheFollowingSQL.Name = "LabelTheFollowingSQL"
        Me.LabelTheFollowingSQL.Size = New System.Drawing.Size(296, 16)
        Me.LabelTheFollowingSQL.TabIndex = 1
        Me.LabelTheFollowingSQL.Text = "The following SQL Servers are active. Please select one?"
        '
        'ListBox_SQLservers
        '
        Me.ListBox_SQLservers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ListBox_SQLservers.Location = New System.Drawing.Point(8, 32)
        Me.ListBox_SQLservers.Name = "ListBox_SQLservers"
        Me.ListBox_SQLservers.Size = New System.Drawing.Size(456, 290)
        Me.ListBox_SQLservers.TabIndex = 2
        '
        'Button_ListServers
        '
        Me.Button_ListServers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button_ListServers.Location = New System.Drawing.Point(8, 328)
        Me.Button_ListServers.Name = "Button_ListServers"
        Me.Button_ListServers.Size = New System.Drawing.Size(168, 23)
        Me.Button_ListServers.TabIndex = 6
        Me.Button_ListServers.Text = "List Servers"
        '
        'Button_ItemSelected
        '
        Me.Button_ItemSelected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_ItemSelected.Location = New System.Drawing.Point(192, 328)
        Me.Button_ItemSelected.Name = "Button_ItemSelected"
        Me.Button_ItemSelected.Size = New System.Drawing.Size(88, 23)
        Me.Button_ItemSelected.TabIndex = 7
        Me.Button_ItemSelected.Text = "Item Selected"
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(304, 328)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.TabIndex = 8
        Me.Button_OK.Text = "&OK"
        '
        'Button_Cancel
        '
        Me.Button_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Cancel.Location = New System.Drawing.Point(392, 328)
        Me.Button_Cancel.Name = "Button_Cancel"
        Me.Button_Cancel.TabIndex = 9
        Me.Button_Cancel.Text = "&Cancel"
        '
        'frmNetServerEnum
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(472, 357)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button_Cancel, Me.Button_OK, Me.Button_ItemSelected, Me.Button_ListServers, Me.ListBox_SQLservers, Me.LabelTheFollowingSQL})
        Me.Name = "frmNetServerEnum"
        Me.Text = "frmNetServerEnum"
        Me.ResumeLayout(False)

    End Sub

End Class
