' Licence form that, after each change of the have-read checkbox, enables exactly one of its OK
' and Terminate buttons to match the tick.
Option Compare Text
Option Explicit On
Option Strict On

Public Class frmLicence

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Button licence accept checkbox changed"
    Private Sub CheckBox_HaveRead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_HaveRead.CheckedChanged
        'If tick okay 
        Me.Button_OK.Enabled = Me.CheckBox_HaveRead.Checked
        ' Terminate takes the inverse state of OK, so ticking swaps which button can be pressed.
        Me.Button_Terminate.Enabled = Not (CheckBox_HaveRead.Checked)
    End Sub
#End Region

End Class
