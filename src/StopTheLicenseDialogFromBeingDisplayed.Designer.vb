Partial Class StopTheLicenseDialogFromBeingDisplayed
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

    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label_ThreeSentences As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel9 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel10 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel11 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel12 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel13 As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(StopTheLicenseDialogFromBeingDisplayed))
        Me.Button_OK = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel
        Me.Label_ThreeSentences = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel12 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel13 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Location = New System.Drawing.Point(400, 425)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.TabIndex = 3
        Me.Button_OK.Text = "&OK"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(100, 22)
        Me.LinkLabel1.Location = New System.Drawing.Point(16, 16)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(456, 40)
        Me.LinkLabel1.TabIndex = 4
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Should you require to stop the License Form from being repeatedly displayed, emai" & _
        "l a testimonial to Testimonials@BRIRELIN, for publication on the WWW.BRIRELIN We" & _
        "bsite."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.LinkArea = New System.Windows.Forms.LinkArea(165, 0)
        Me.LinkLabel2.Location = New System.Drawing.Point(16, 128)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(456, 16)
        Me.LinkLabel2.TabIndex = 5
        Me.LinkLabel2.Text = "On entering the FREE registration code into GARLEBEX Query the following occurs:"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.LinkArea = New System.Windows.Forms.LinkArea(57, 0)
        Me.LinkLabel4.Location = New System.Drawing.Point(16, 144)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(424, 16)
        Me.LinkLabel4.TabIndex = 7
        Me.LinkLabel4.Text = "(1) The license dialog is no longer repeatedly displayed every 30 minutes."
        '
        'LinkLabel5
        '
        Me.LinkLabel5.LinkArea = New System.Windows.Forms.LinkArea(45, 21)
        Me.LinkLabel5.Location = New System.Drawing.Point(16, 168)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(456, 23)
        Me.LinkLabel5.TabIndex = 8
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "It’s that simple. Email your testimonials to Testimonials@BRIRELIN"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LinkLabel6.Location = New System.Drawing.Point(16, 384)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(448, 40)
        Me.LinkLabel6.TabIndex = 9
        Me.LinkLabel6.Text = "IMPORTANT: Your email address will only be used for keeping you informed of updat" & _
        "es to GARLEBEX Query and GARLEBEX Admin (No more than 1 email a month). No email address" & _
        "es are sold on and you are not marketed any products. "
        '
        'Label_ThreeSentences
        '
        Me.Label_ThreeSentences.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_ThreeSentences.Location = New System.Drawing.Point(16, 48)
        Me.Label_ThreeSentences.Name = "Label_ThreeSentences"
        Me.Label_ThreeSentences.Size = New System.Drawing.Size(456, 80)
        Me.Label_ThreeSentences.TabIndex = 10
        Me.Label_ThreeSentences.Text = "The original testimonial should be at least 30 words and also contain your full n" & _
        "ame. I don't believe I'm asking that much since your getting a free program in re" & _
        "turn. If you have a Web Link I would also be happy to link to it. All FREE regis" & _
        "tration codes are emailed out within five days."
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 200)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(392, 24)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Fast Track Registration (Only 9 U.S Dollars)"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.LinkArea = New System.Windows.Forms.LinkArea(113, 10)
        Me.LinkLabel3.Location = New System.Drawing.Point(16, 232)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(448, 32)
        Me.LinkLabel3.TabIndex = 12
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "To acquire the registration code straight away, simply pay only 9 U.S Dollars usi" & _
        "ng this secure payment service (click here). The benefits of a paid registration" & _
        " are:"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LinkLabel7.Location = New System.Drawing.Point(32, 264)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(432, 16)
        Me.LinkLabel7.TabIndex = 13
        Me.LinkLabel7.Text = "(1) Registration code is emailed back to you straight away."
        '
        'LinkLabel8
        '
        Me.LinkLabel8.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LinkLabel8.Location = New System.Drawing.Point(32, 280)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(432, 23)
        Me.LinkLabel8.TabIndex = 14
        Me.LinkLabel8.Text = "(2) The license dialog is no longer repeatedly displayed every 30 minutes."
        '
        'LinkLabel9
        '
        Me.LinkLabel9.LinkArea = New System.Windows.Forms.LinkArea(8, 12)
        Me.LinkLabel9.Location = New System.Drawing.Point(32, 296)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(424, 16)
        Me.LinkLabel9.TabIndex = 15
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Text = "(3) The WWW.BRIRELIN background image is removed."
        '
        'LinkLabel10
        '
        Me.LinkLabel10.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LinkLabel10.Location = New System.Drawing.Point(32, 312)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(432, 32)
        Me.LinkLabel10.TabIndex = 16
        Me.LinkLabel10.Text = "(4) FREE UPGRADES FOR LIFE. "
        '
        'LinkLabel11
        '
        Me.LinkLabel11.LinkArea = New System.Windows.Forms.LinkArea(38, 10)
        Me.LinkLabel11.Location = New System.Drawing.Point(16, 360)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(448, 16)
        Me.LinkLabel11.TabIndex = 17
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Text = "It’s quick and simple to pay on line. Click here and receive your registration co" & _
        "de NOW. "
        '
        'LinkLabel12
        '
        Me.LinkLabel12.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LinkLabel12.Location = New System.Drawing.Point(32, 328)
        Me.LinkLabel12.Name = "LinkLabel12"
        Me.LinkLabel12.Size = New System.Drawing.Size(432, 16)
        Me.LinkLabel12.TabIndex = 18
        Me.LinkLabel12.Text = "(5) No testimonial required."
        '
        'LinkLabel13
        '
        Me.LinkLabel13.LinkArea = New System.Windows.Forms.LinkArea(0, 0)
        Me.LinkLabel13.Location = New System.Drawing.Point(32, 344)
        Me.LinkLabel13.Name = "LinkLabel13"
        Me.LinkLabel13.Size = New System.Drawing.Size(432, 16)
        Me.LinkLabel13.TabIndex = 19
        Me.LinkLabel13.Text = "(6) Full installational program provided."
        '
        'StopTheLicenseDialogFromBeingDisplayed
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 456)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LinkLabel13, Me.LinkLabel12, Me.LinkLabel11, Me.LinkLabel10, Me.LinkLabel9, Me.LinkLabel8, Me.LinkLabel7, Me.LinkLabel3, Me.Label1, Me.Label_ThreeSentences, Me.LinkLabel6, Me.LinkLabel5, Me.LinkLabel4, Me.LinkLabel2, Me.LinkLabel1, Me.Button_OK})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StopTheLicenseDialogFromBeingDisplayed"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Stop The License Dialog From Being Displayed"
        Me.ResumeLayout(False)

    End Sub

End Class
