Partial Class frmMDI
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

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem_File_New As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Open As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Exit As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog_SQLquery As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuItem_RecentFiles As System.Windows.Forms.MenuItem
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ToolBar As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton_New As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Open As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Save As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Print As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Find As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Execute As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Cancel As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Tile As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Cascade As System.Windows.Forms.ToolBarButton
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem_Options As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Options_ShowHideToolBar As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_GridText As System.Windows.Forms.ToolBarButton
    Friend WithEvents ContextMenu_Results_GridOrText As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem_ContextMenu_Grid As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_ContextMenu_Text As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_SaveQuery As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_SaveQueryAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Print As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Undo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Cut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Copy As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Paste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Delete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_SelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_ClearAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Find As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_FindNext As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Replace As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_GotoLine As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Edit_Font As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Query As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Query_Execute As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Query_Cancel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Window As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Window_Cascade As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Window_TitleHorizontal As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Window_TitleVertical As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Window_ArrangeIcons As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_InGrid As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_InText As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_TextDelimiter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_TextDelimter_Comma As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_TextDelimter_Space As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_TextDelimter_Tab As System.Windows.Forms.MenuItem
    Friend WithEvents ToolBarButton_Undo As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Cut As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Copy As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Paste As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_Help As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Window_MDIList As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanel_FileName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel_Connections As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ToolBarButton_Database As System.Windows.Forms.ToolBarButton
    Friend WithEvents ContextMenu_Databases As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem_Databases As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_File_Connect As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Help As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Help_EmailSupportRequest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Help_About As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu_Help As System.Windows.Forms.ContextMenu
    Friend WithEvents Context_MenuItem_Help_EmailSupportRequest As System.Windows.Forms.MenuItem
    Friend WithEvents Context_MenuItem_Help_About As System.Windows.Forms.MenuItem
    Friend WithEvents TimerLicence As System.Windows.Forms.Timer
    Friend WithEvents Context_MenuItem_Help_LicenceAgreement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Help_LicenceAgreement As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_DisplayRecordsAffected As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Registration As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_FreeRegistration_FreeRegistrationDetails As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_FreeRegistration_RegisterNordaZa As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_CommandTimeOut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Text As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_TextScrollAsReceived As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem_Results_ResultsBuffer As System.Windows.Forms.MenuItem

End Class
