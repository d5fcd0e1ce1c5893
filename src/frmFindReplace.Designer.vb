Option Compare Text
Partial Public Class frmFindReplace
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents buFindNext As System.Windows.Forms.Button
    Friend WithEvents LabelFindWhat As System.Windows.Forms.Label
    Friend WithEvents TextBox_FindWhat As System.Windows.Forms.TextBox
    Friend WithEvents LabelReplaceWith As System.Windows.Forms.Label
    Friend WithEvents TextBox_ReplaceWith As System.Windows.Forms.TextBox
    Friend WithEvents buClose As System.Windows.Forms.Button
    Friend WithEvents buReplace As System.Windows.Forms.Button
    Friend WithEvents buReplaceAll As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.buFindNext = New System.Windows.Forms.Button
        Me.buClose = New System.Windows.Forms.Button
        Me.LabelFindWhat = New System.Windows.Forms.Label
        Me.TextBox_FindWhat = New System.Windows.Forms.TextBox
        Me.LabelReplaceWith = New System.Windows.Forms.Label
        Me.TextBox_ReplaceWith = New System.Windows.Forms.TextBox
        Me.buReplace = New System.Windows.Forms.Button
        Me.buReplaceAll = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'buFindNext
        '
        Me.buFindNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buFindNext.Location = New System.Drawing.Point(200, 16)
        Me.buFindNext.Name = "buFindNext"
        Me.buFindNext.TabIndex = 4
        Me.buFindNext.Text = "Find &Next"
        '
        'buClose
        '
        Me.buClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buClose.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.buClose.Location = New System.Drawing.Point(200, 112)
        Me.buClose.Name = "buClose"
        Me.buClose.TabIndex = 7
        Me.buClose.Text = "&Close"
        '
        'LabelFindWhat
        '
        Me.LabelFindWhat.Location = New System.Drawing.Point(8, 16)
        Me.LabelFindWhat.Name = "LabelFindWhat"
        Me.LabelFindWhat.Size = New System.Drawing.Size(64, 16)
        Me.LabelFindWhat.TabIndex = 0
        Me.LabelFindWhat.Text = "Find &What:"
        '
        'TextBox_FindWhat
        '
        Me.TextBox_FindWhat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_FindWhat.Location = New System.Drawing.Point(88, 16)
        Me.TextBox_FindWhat.Name = "TextBox_FindWhat"
        Me.TextBox_FindWhat.Size = New System.Drawing.Size(104, 20)
        Me.TextBox_FindWhat.TabIndex = 2
        Me.TextBox_FindWhat.Text = "TextBox_FindWhat"
        '
        'LabelReplaceWith
        '
        Me.LabelReplaceWith.Location = New System.Drawing.Point(8, 48)
        Me.LabelReplaceWith.Name = "LabelReplaceWith"
        Me.LabelReplaceWith.Size = New System.Drawing.Size(80, 23)
        Me.LabelReplaceWith.TabIndex = 1
        Me.LabelReplaceWith.Text = "Replace W&ith:"
        '
        'TextBox_ReplaceWith
        '
        Me.TextBox_ReplaceWith.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_ReplaceWith.Location = New System.Drawing.Point(88, 48)
        Me.TextBox_ReplaceWith.Name = "TextBox_ReplaceWith"
        Me.TextBox_ReplaceWith.Size = New System.Drawing.Size(104, 20)
        Me.TextBox_ReplaceWith.TabIndex = 3
        Me.TextBox_ReplaceWith.Text = "TextBox_ReplaceWith"
        '
        'buReplace
        '
        Me.buReplace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buReplace.Location = New System.Drawing.Point(200, 48)
        Me.buReplace.Name = "buReplace"
        Me.buReplace.TabIndex = 5
        Me.buReplace.Text = "Replace"
        '
        'buReplaceAll
        '
        Me.buReplaceAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.buReplaceAll.Location = New System.Drawing.Point(200, 80)
        Me.buReplaceAll.Name = "buReplaceAll"
        Me.buReplaceAll.TabIndex = 6
        Me.buReplaceAll.Text = "Replace All"
        '
        'frmFindReplace
        '
        Me.AcceptButton = Me.buClose
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.buClose
        Me.ClientSize = New System.Drawing.Size(288, 134)
        Me.Controls.Add(Me.buReplaceAll)
        Me.Controls.Add(Me.buReplace)
        Me.Controls.Add(Me.TextBox_ReplaceWith)
        Me.Controls.Add(Me.LabelReplaceWith)
        Me.Controls.Add(Me.TextBox_FindWhat)
        Me.Controls.Add(Me.LabelFindWhat)
        Me.Controls.Add(Me.buClose)
        Me.Controls.Add(Me.buFindNext)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(999, 168)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(296, 168)
        Me.Name = "frmFindReplace"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmFindReplace"
        Me.ResumeLayout(False)

    End Sub

End Class
