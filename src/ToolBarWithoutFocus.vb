''' <summary>
''' The main window's ToolBar. As on Windows, a click on it leaves the focus in the query window:
''' under Mono a plain ToolBar takes the focus, which leaves the active query window without an
''' ActiveControl, and EnableDisable_ToolBarButtons reads that control's Name.
''' </summary>
Public Class ToolBarWithoutFocus
    Inherits System.Windows.Forms.ToolBar

    Public Sub New()
        MyBase.New()
        SetStyle(ControlStyles.Selectable, False)
    End Sub

End Class
