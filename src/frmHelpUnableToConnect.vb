' Form with no logic of its own; its constructor only builds the designer-defined controls.
Option Compare Text
Option Explicit On
Option Strict On

Public Class frmHelpUnableToConnect

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
