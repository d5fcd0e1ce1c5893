Option Compare Text
Option Explicit On
Option Strict On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicence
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
    Friend WithEvents RichTextBox_Licence As System.Windows.Forms.RichTextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents CheckBox_HaveRead As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button_Terminate As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLicence))
        Me.RichTextBox_Licence = New System.Windows.Forms.RichTextBox()
        Me.Button_OK = New System.Windows.Forms.Button()
        Me.CheckBox_HaveRead = New System.Windows.Forms.CheckBox()
        Me.Button_Terminate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RichTextBox_Licence
        '
        Me.RichTextBox_Licence.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RichTextBox_Licence.Location = New System.Drawing.Point(8, 8)
        Me.RichTextBox_Licence.Name = "RichTextBox_Licence"
        Me.RichTextBox_Licence.ReadOnly = True
        Me.RichTextBox_Licence.Size = New System.Drawing.Size(456, 352)
        Me.RichTextBox_Licence.TabIndex = 0
        Me.RichTextBox_Licence.Text = "GARLEBEX QUERY END USER LICENCE AGREEMENT" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "==========================================" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "PLEASE USE THE SCROLL BAR AND READ THE ENTIRE CONTENTS OF THIS AGREEMENT. " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "BY PROCEEDING WITH THE INSTALLATION OR USE OF THIS SOFTWARE YOU AGREE TO ABIDE BY THIS AGREE" & _
            "MENT. IF YOU DO NOT AGREE TO THESE TERMS, DO NOT USE THIS SOFTWARE IN ANY WAY, AND" & _
            " PROMPTLY RETURN IT OR DELETE ANY COPIES OF THIS SOFTWARE IN YOUR POSSESSION." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THE GARLEBEX QUERY CAN ONLY BE DISTRIBUTED IF YOU ARE LICENSED TO DO SO." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "GARLEBEX QUERY IS COPYRIGHT (C) WWW.DATATOOLS.EXAMPLE 2002 AND ALL RIGHTS ARE RESERVED WORLD WIDE." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "IMPORTANT NOTE" & Global.Microsoft.VisualBasic.ChrW(10) & "===============" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "YOU SHOULD MAKE A BACKUP OF ANY IMPORTANT INFORMATION, VALUABLE DATA OR SOFTWARE ON YOUR PC BEFORE INSTALLING THIS OR ANY OTHER " & _
            "SOFTWARE, SO THAT IN THE EVENT OF DATA LOSS, YOUR INFORMATION MAY BE RESTORED." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "LICENCE" & Global.Microsoft.VisualBasic.ChrW(10) & "=======" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "EACH LICENCED COPY OF GARLEBEX QUERY PURCHASED ENTITLES THE USER TO INSTALL THAT COPY ON ONE MACHINE ONLY. YOU MAY MAKE UP TO TWO BACK" & _
            "UP COPIES OF THE ORIGINAL GARLEBEX QUERY MEDIA WHICH SHOULD BE LABELLED AS SUCH AND W" & _
            "HICH MAY ONLY BE INSTALLED ON A COMPATABLE COMPUTER SYSTEM SHOULD THE ORIGINALLY " & _
            "PURCHASED COPY BECOME LOST OR DAMAGED." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THIS SOFTWARE AND ACCOMPANYING WRITTEN MATERIALS (INCLUDING INSTRUCTIONS FOR USE) ARE PROVIDES ""AS IS"" WITHOUT WA" & _
            "RRANTY OF ANY KIND. FURTHER, WWW.DATATOOLS.EXAMPLE DO NOT WARRANT, GUARANTEE," & _
            " OR MAKE ANY REPRESENTATIONS REGARDING THE USE, OR THE RESULTS OF USE, OF THE SOF" & _
            "TWARE OR WRITTEN MATERIALS IN TERMS OF CORRECTNESS, ACCURACY, RELIABILITY, CURREN" & _
            "TNESS, OR OTHERWISE. THE ENTIRE RISK AS TO THE RESULTS AND PERFORMANCE OF THE SOF" & _
            "TWARE IS ASSUMED BY YOU. IF THE SOFTWARE OR WRITTEN MATERIALS ARE DEFECTIVE YOU, " & _
            "AND NOT WWW.DATATOOLS.EXAMPLE OR ITS DEALERS, DISTRIBUTORS, AGENTS, O" & _
            "R EMPLOYEES, ASSUME THE ENTIRE COST OF ALL NECESSARY SERVICING, REPAIR, OR CORREC" & _
            "TION." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THE ABOVE IS THE ONLY WARRANTY OF ANY KIND, EITHER EXPRESS OR IMPLIED" & _
            ", INCLUDING BUT NOT LIMITED TO THE IMPLIED WARRANTIES OF MERCHANTABILITY AND FITNE" & _
            "SS FOR A PARTICULAR PURPOSE, THAT IS MADE BY WWW.DATATOOLS.EXAMPLE, ON " & _
            "THIS PRODUCT. NO ORAL OR WRITTEN INFORMATION OR ADVICE GIVEN BY WWW.DATATOOLS.EXAMPLE, ITS" & _
            " DEALERS, DISTRIBUTORS, AGENTS OR EMPLOYEES SHALL CREATE A WARRANTY IN ANY WAY IN" & _
            "CREASE THE SCOPE OF THIS WARRANTY AND YOU MAY NOT RELY ON ANY SUCH INFORMATION OR" & _
            " ADVICE." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "NEITHER WWW.DATATOOLS.EXAMPLE NOR ANYONE ELSE WHO HAS BEEN IN" & _
            "VOLVED IN THE CREATION, PRODUCTION OR DELIVERY OF THIS PRODUCT SHALL BE LIABLE FO" & _
            "R ANY DIRECT, INDIRECT, CONSEQUENTIAL OR INCIDENTAL DAMAGES (INCLUDING DAMAGES FO" & _
            "R LOSS OF BUSINESS PROFITS, ASSETS, BUSINESS INTERRUPTION, LOSS OF BUSINESS INFOR" & _
            "MATION, AND THE LIKE) ARISING OUT OF THE USE OR INABILITY TO USE SUCH PRODUCT EVE" & _
            "N IF WWW.DATATOOLS.EXAMPLE HAVE BEEN ADVISED OF THE POSSIBILITY OF SUC" & _
            "H DAMAGES." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THIS AGREEMENT IS INTENDED TO SET OUT ALL OF THE" & _
            " TERMS WHICH APPLY TO THE USE OF THE SOFTWARE AND WHICH EXIST BETWEEN YOU AND WWW.DATATOOLS.EXAMPLE." & Global.Microsoft.VisualBasic.ChrW(10) & _
            "NOTHING HEREIN WILL AFFECT TH" & _
            "E STATUTORY RIGHTS OF A CONSUMER IN ""CONSUMER TRANSACTIONS"" UNDER ANY APPLICABLE" & _
            " STATUTE.  IF ANY PART OF THIS AGREEMENT IS HELD BY A COURT OF COMPETENT JURISDIC" & _
            "TION TO BE UNENFORCEABLE THE VALIDITY OF THE REMAINDER OF THE AGREEMENT WILL NOT " & _
            "BE AFFECTED." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THIS AGREEMENT IS GOVERNED BY THE LAWS OF ENGLAND." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "SHOULD YOU HAVE ANY QUESTIONS CONCERNING THIS AGREEMENT PLEASE CONTACT WWW.DATATOOLS.EXAMPLE." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "NOT WITHSTANDING THAT ANY PROVISION OF" & _
            " THIS AGREEMENT OR OF THE ADDENDUM TO THIS AGREEMENT MAY PROVE TO BE ILLEGAL OR U" & _
            "NENFORCEABLE THE REMAINING PROVISIONS OF THIS AGREEMENT SHALL CONTINUE IN FULL FO" & _
            "RCE AND EFFECT." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "EVERY EFFORT HAS BEEN MADE TO ENSURE THE CONTENTS " & _
            "OF THIS SOFTWARE ARE CORRECT.  HOWEVER, WWW.DATATOOLS.EXAMPLE AND ITS " & _
            "SUPPLIERS AND LICENSORS CANNOT BE HELD RESPONSIBLE FOR LOSS OCCASIONED TO ANY PER" & _
            "SON ACTING OR REFRAINING FROM ACTION AS A RESULT OF ANY MATERIAL IN THIS PRODUCT" & _
            ", NOR FOR ANY ERRORS, OMISSIONS OR CHANGES IN SUCH MATERIAL. THE PUBLISHERS WOULD" & _
            " WELCOME  INFORMATION TO CORRECT ANY ERRORS OR OMISSION" & _
            "S AND TO KEEP THIS PRODUCT UP TO DATE. PLEASE EMAIL WWW.DATATOOLS.EXAMPLE AT ""EMAILUS@DATATOOLS.EXAMPLE""." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "TERMINATION OF LICENCE" & Global.Microsoft.VisualBasic.ChrW(10) & "======================" & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THIS LICENCE WILL CONTINUE UNTIL TERMINATED." & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "YOU MAY TERMINATE IT AT ANY TIME BY DESTROYING THE SOFTWARE TOGETHER WITH ALL COPIES IN AN" & _
            "Y FORM.  YOUR LICENCE TO USE THE SOFTWARE WILL TERMINATE AUTOMATICALLY IF YOU FAI" & _
            "L TO COMPLY WITH ANY TERM OF THIS AGREEMENT.  UPON TERMINATION OF THE LICENCE FOR" & _
            " ANY REASON YOU WILL DESTROY THE SOFTWARE TOGETHER WITH ALL COPIES IN ANY FORM, I" & _
            "NCLUDING COPIES ON YOUR HARD AND BACK-UP DISKS.  ANY USE OF ANY COPIES OF THE SOF" & _
            "TWARE AFTER TERMINATION OF THE LICENCE IS UNLAWFUL.  " & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "THE LICENCE MAY NOT BE " & _
            "TRANSFERRED TO SOMEONE ELSE UNLESS WRITTEN PERMISSION IS ACQUIRED FROM WWW.DATATOOLS.EXAMPLE."
        '
        'Button_OK
        '
        Me.Button_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Button_OK.Enabled = False
        Me.Button_OK.Location = New System.Drawing.Point(384, 376)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.TabIndex = 2
        Me.Button_OK.Text = "&OK"
        '
        'CheckBox_HaveRead
        '
        Me.CheckBox_HaveRead.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBox_HaveRead.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox_HaveRead.Location = New System.Drawing.Point(8, 371)
        Me.CheckBox_HaveRead.Name = "CheckBox_HaveRead"
        Me.CheckBox_HaveRead.Size = New System.Drawing.Size(264, 32)
        Me.CheckBox_HaveRead.TabIndex = 1
        Me.CheckBox_HaveRead.Text = "Tick if you have read and understood and agree to the above licence agreement?"
        '
        'Button_Terminate
        '
        Me.Button_Terminate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button_Terminate.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Terminate.Location = New System.Drawing.Point(288, 376)
        Me.Button_Terminate.Name = "Button_Terminate"
        Me.Button_Terminate.TabIndex = 3
        Me.Button_Terminate.Text = "&Terminate"
        '
        'frmLicence
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(474, 407)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button_Terminate, Me.CheckBox_HaveRead, Me.Button_OK, Me.RichTextBox_Licence})
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(482, 432)
        Me.Name = "frmLicence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GARLEBEX QUERY END USER LICENCE AGREEMENT"
        Me.ResumeLayout(False)

    End Sub

End Class
