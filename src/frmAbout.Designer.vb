<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAbout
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_NordaZa As System.Windows.Forms.Label
    Friend WithEvents Label_Version As System.Windows.Forms.Label
    Friend WithEvents Label_Warning As System.Windows.Forms.Label
    Friend WithEvents Button_Licence As System.Windows.Forms.Button
    Friend WithEvents LinkLabel_Copyright As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel_EmailUs As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel_Testimonials As System.Windows.Forms.LinkLabel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmAbout))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LinkLabel_Copyright = New System.Windows.Forms.LinkLabel
        Me.Label_Warning = New System.Windows.Forms.Label
        Me.Label_Version = New System.Windows.Forms.Label
        Me.Label_NordaZa = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Licence = New System.Windows.Forms.Button
        Me.LinkLabel_EmailUs = New System.Windows.Forms.LinkLabel
        Me.LinkLabel_Testimonials = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LinkLabel_Testimonials)
        Me.GroupBox1.Controls.Add(Me.LinkLabel_EmailUs)
        Me.GroupBox1.Controls.Add(Me.LinkLabel_Copyright)
        Me.GroupBox1.Controls.Add(Me.Label_Warning)
        Me.GroupBox1.Controls.Add(Me.Label_Version)
        Me.GroupBox1.Controls.Add(Me.Label_NordaZa)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(2, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(390, 160)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'LinkLabel_Copyright
        '
        Me.LinkLabel_Copyright.AccessibleDescription = "LinkLabel_Copyright"
        Me.LinkLabel_Copyright.Location = New System.Drawing.Point(67, 9)
        Me.LinkLabel_Copyright.Name = "LinkLabel_Copyright"
        Me.LinkLabel_Copyright.Size = New System.Drawing.Size(253, 14)
        Me.LinkLabel_Copyright.TabIndex = 8
        Me.LinkLabel_Copyright.TabStop = True
        Me.LinkLabel_Copyright.Text = "(c)2003:  www.querytool.example"
        Me.LinkLabel_Copyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Warning
        '
        Me.Label_Warning.Location = New System.Drawing.Point(11, 98)
        Me.Label_Warning.Name = "Label_Warning"
        Me.Label_Warning.Size = New System.Drawing.Size(370, 54)
        Me.Label_Warning.TabIndex = 7
        Me.Label_Warning.Text = resources.GetString("Label_Warning.Text")
        Me.Label_Warning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Version
        '
        Me.Label_Version.AccessibleDescription = "Version Information"
        Me.Label_Version.Location = New System.Drawing.Point(7, 65)
        Me.Label_Version.Name = "Label_Version"
        Me.Label_Version.Size = New System.Drawing.Size(379, 27)
        Me.Label_Version.TabIndex = 4
        Me.Label_Version.Text = "Version"
        Me.Label_Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_NordaZa
        '
        Me.Label_NordaZa.AccessibleDescription = "NordaZa"
        Me.Label_NordaZa.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Label_NordaZa.Location = New System.Drawing.Point(44, 23)
        Me.Label_NordaZa.Name = "Label_NordaZa"
        Me.Label_NordaZa.Size = New System.Drawing.Size(326, 38)
        Me.Label_NordaZa.TabIndex = 3
        Me.Label_NordaZa.Text = "NordaZa"
        Me.Label_NordaZa.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.AccessibleDescription = "NordaZa_Background2045.bmp"
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(5, 23)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(33, 38)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Button_OK
        '
        Me.Button_OK.AccessibleDescription = "Button_OK"
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_OK.Location = New System.Drawing.Point(317, 169)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(67, 25)
        Me.Button_OK.TabIndex = 0
        Me.Button_OK.Text = "OK"
        '
        'Button_Licence
        '
        Me.Button_Licence.AccessibleDescription = "Button_Licence"
        Me.Button_Licence.Location = New System.Drawing.Point(6, 169)
        Me.Button_Licence.Name = "Button_Licence"
        Me.Button_Licence.Size = New System.Drawing.Size(67, 25)
        Me.Button_Licence.TabIndex = 9
        Me.Button_Licence.Text = "Licence"
        '
        'LinkLabel_EmailUs
        '
        Me.LinkLabel_EmailUs.AccessibleDescription = "LinkLabel_EmailUs"
        Me.LinkLabel_EmailUs.Location = New System.Drawing.Point(44, 40)
        Me.LinkLabel_EmailUs.Name = "LinkLabel_EmailUs"
        Me.LinkLabel_EmailUs.Size = New System.Drawing.Size(145, 14)
        Me.LinkLabel_EmailUs.TabIndex = 9
        Me.LinkLabel_EmailUs.TabStop = True
        Me.LinkLabel_EmailUs.Text = "mailto:EmailUs@querytool.example"
        Me.LinkLabel_EmailUs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LinkLabel_Testimonials
        '
        Me.LinkLabel_Testimonials.AccessibleDescription = "LinkLabel_Testimonials"
        Me.LinkLabel_Testimonials.Location = New System.Drawing.Point(202, 40)
        Me.LinkLabel_Testimonials.Name = "LinkLabel_Testimonials"
        Me.LinkLabel_Testimonials.Size = New System.Drawing.Size(145, 14)
        Me.LinkLabel_Testimonials.TabIndex = 10
        Me.LinkLabel_Testimonials.TabStop = True
        Me.LinkLabel_Testimonials.Text = "mailto:Testimonials@querytool.example"
        Me.LinkLabel_Testimonials.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmAbout
        '
        Me.AcceptButton = Me.Button_OK
        Me.AccessibleDescription = "frmAbout"
        Me.AccessibleName = "FormAbout"
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.Button_OK
        Me.ClientSize = New System.Drawing.Size(395, 201)
        Me.Controls.Add(Me.Button_Licence)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmAbout"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
