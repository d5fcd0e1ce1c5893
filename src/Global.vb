' Holds one shared main window and one shared settings object for the program.
Option Compare Text
Option Strict Off
Option Explicit On
Public Class [Global]
    Public Shared frmMDI As frmMDI
    Public Shared Registry As Registry
End Class
