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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem_File = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Connect = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_New = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Open = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_SaveQuery = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_SaveQueryAs = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Print = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem_RecentFiles = New System.Windows.Forms.MenuItem
        Me.MenuItem_File_Exit = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Undo = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Cut = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Copy = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Paste = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Delete = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_SelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_ClearAll = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Find = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_FindNext = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Replace = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_GotoLine = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Edit_Font = New System.Windows.Forms.MenuItem
        Me.MenuItem_Query = New System.Windows.Forms.MenuItem
        Me.MenuItem_Query_Execute = New System.Windows.Forms.MenuItem
        Me.MenuItem_Query_Cancel = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_InGrid = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_InText = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_TextDelimiter = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_TextDelimter_Comma = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_TextDelimter_Space = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_TextDelimter_Tab = New System.Windows.Forms.MenuItem
        Me.MenuItem_Text = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_TextScrollAsReceived = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_ResultsBuffer = New System.Windows.Forms.MenuItem
        Me.MenuItem_Results_DisplayRecordsAffected = New System.Windows.Forms.MenuItem
        Me.MenuItem_CommandTimeOut = New System.Windows.Forms.MenuItem
        Me.MenuItem_Options = New System.Windows.Forms.MenuItem
        Me.MenuItem_Options_ShowHideToolBar = New System.Windows.Forms.MenuItem
        Me.MenuItem_Window = New System.Windows.Forms.MenuItem
        Me.MenuItem_Window_Cascade = New System.Windows.Forms.MenuItem
        Me.MenuItem_Window_TitleHorizontal = New System.Windows.Forms.MenuItem
        Me.MenuItem_Window_TitleVertical = New System.Windows.Forms.MenuItem
        Me.MenuItem_Window_ArrangeIcons = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem_Window_MDIList = New System.Windows.Forms.MenuItem
        Me.MenuItem_Registration = New System.Windows.Forms.MenuItem
        Me.MenuItem_FreeRegistration_FreeRegistrationDetails = New System.Windows.Forms.MenuItem
        Me.MenuItem_FreeRegistration_RegisterNordaZa = New System.Windows.Forms.MenuItem
        Me.MenuItem_Help = New System.Windows.Forms.MenuItem
        Me.MenuItem_Help_EmailSupportRequest = New System.Windows.Forms.MenuItem
        Me.MenuItem_Help_LicenceAgreement = New System.Windows.Forms.MenuItem
        Me.MenuItem_Help_About = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog_SQLquery = New System.Windows.Forms.OpenFileDialog
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolBar = New ToolBarWithoutFocus
        Me.ToolBarButton_New = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Open = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Save = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Print = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Undo = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Cut = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Copy = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Paste = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Find = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_GridText = New System.Windows.Forms.ToolBarButton
        Me.ContextMenu_Results_GridOrText = New System.Windows.Forms.ContextMenu
        Me.MenuItem_ContextMenu_Grid = New System.Windows.Forms.MenuItem
        Me.MenuItem_ContextMenu_Text = New System.Windows.Forms.MenuItem
        Me.ToolBarButton_Execute = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Cancel = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Database = New System.Windows.Forms.ToolBarButton
        Me.ContextMenu_Databases = New System.Windows.Forms.ContextMenu
        Me.MenuItem_Databases = New System.Windows.Forms.MenuItem
        Me.ToolBarButton_Tile = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Cascade = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_Help = New System.Windows.Forms.ToolBarButton
        Me.ContextMenu_Help = New System.Windows.Forms.ContextMenu
        Me.Context_MenuItem_Help_EmailSupportRequest = New System.Windows.Forms.MenuItem
        Me.Context_MenuItem_Help_LicenceAgreement = New System.Windows.Forms.MenuItem
        Me.Context_MenuItem_Help_About = New System.Windows.Forms.MenuItem
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel_FileName = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel_Connections = New System.Windows.Forms.StatusBarPanel
        Me.TimerLicence = New System.Windows.Forms.Timer(Me.components)
        CType(Me.StatusBarPanel_FileName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel_Connections, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File, Me.MenuItem_Edit, Me.MenuItem_Query, Me.MenuItem_Results, Me.MenuItem_Options, Me.MenuItem_Window, Me.MenuItem_Registration, Me.MenuItem_Help})
        '
        'MenuItem_File
        '
        Me.MenuItem_File.Index = 0
        Me.MenuItem_File.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_File_Connect, Me.MenuItem_File_New, Me.MenuItem_File_Open, Me.MenuItem1, Me.MenuItem_File_SaveQuery, Me.MenuItem_File_SaveQueryAs, Me.MenuItem3, Me.MenuItem_File_Print, Me.MenuItem2, Me.MenuItem_RecentFiles, Me.MenuItem_File_Exit})
        Me.MenuItem_File.Text = "&File"
        Me.MenuItem_File_Connect.Index = 0
        Me.MenuItem_File_Connect.Text = "&Connect..."
        Me.MenuItem_File_New.Index = 1
        Me.MenuItem_File_New.Shortcut = System.Windows.Forms.Shortcut.CtrlN
        Me.MenuItem_File_New.Text = "&New"
        Me.MenuItem_File_Open.Index = 2
        Me.MenuItem_File_Open.Shortcut = System.Windows.Forms.Shortcut.CtrlO
        Me.MenuItem_File_Open.Text = "&Open..."
        Me.MenuItem1.Index = 3
        Me.MenuItem1.Text = "-"
        Me.MenuItem_File_SaveQuery.Index = 4
        Me.MenuItem_File_SaveQuery.Shortcut = System.Windows.Forms.Shortcut.CtrlS
        Me.MenuItem_File_SaveQuery.Text = "&Save"
        Me.MenuItem_File_SaveQueryAs.Index = 5
        Me.MenuItem_File_SaveQueryAs.Text = "Save &As..."
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        Me.MenuItem_File_Print.Index = 7
        Me.MenuItem_File_Print.Shortcut = System.Windows.Forms.Shortcut.CtrlP
        Me.MenuItem_File_Print.Text = "&Print"
        Me.MenuItem2.Index = 8
        Me.MenuItem2.Text = "-"
        Me.MenuItem_RecentFiles.Index = 9
        Me.MenuItem_RecentFiles.Text = "Recent &Files"
        Me.MenuItem_File_Exit.Index = 10
        Me.MenuItem_File_Exit.Text = "E&xit"
        '
        'MenuItem_Edit
        '
        Me.MenuItem_Edit.Index = 1
        Me.MenuItem_Edit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Edit_Undo, Me.MenuItem5, Me.MenuItem_Edit_Cut, Me.MenuItem_Edit_Copy, Me.MenuItem_Edit_Paste, Me.MenuItem_Edit_Delete, Me.MenuItem11, Me.MenuItem_Edit_SelectAll, Me.MenuItem_Edit_ClearAll, Me.MenuItem14, Me.MenuItem_Edit_Find, Me.MenuItem_Edit_FindNext, Me.MenuItem_Edit_Replace, Me.MenuItem_Edit_GotoLine, Me.MenuItem19, Me.MenuItem_Edit_Font})
        Me.MenuItem_Edit.Text = "&Edit"
        Me.MenuItem_Edit_Undo.Index = 0
        Me.MenuItem_Edit_Undo.Shortcut = System.Windows.Forms.Shortcut.CtrlZ
        Me.MenuItem_Edit_Undo.Text = "&Undo"
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        Me.MenuItem_Edit_Cut.Index = 2
        Me.MenuItem_Edit_Cut.Shortcut = System.Windows.Forms.Shortcut.CtrlX
        Me.MenuItem_Edit_Cut.Text = "Cu&t"
        Me.MenuItem_Edit_Copy.Index = 3
        Me.MenuItem_Edit_Copy.Shortcut = System.Windows.Forms.Shortcut.CtrlC
        Me.MenuItem_Edit_Copy.Text = "&Copy"
        Me.MenuItem_Edit_Paste.Index = 4
        Me.MenuItem_Edit_Paste.Shortcut = System.Windows.Forms.Shortcut.CtrlV
        Me.MenuItem_Edit_Paste.Text = "&Paste"
        Me.MenuItem_Edit_Delete.Index = 5
        Me.MenuItem_Edit_Delete.Shortcut = System.Windows.Forms.Shortcut.Del
        Me.MenuItem_Edit_Delete.Text = "&Delete"
        Me.MenuItem11.Index = 6
        Me.MenuItem11.Text = "-"
        Me.MenuItem_Edit_SelectAll.Index = 7
        Me.MenuItem_Edit_SelectAll.Shortcut = System.Windows.Forms.Shortcut.CtrlA
        Me.MenuItem_Edit_SelectAll.Text = "Select &All"
        Me.MenuItem_Edit_ClearAll.Index = 8
        Me.MenuItem_Edit_ClearAll.Text = "C&lear All"
        Me.MenuItem14.Index = 9
        Me.MenuItem14.Text = "-"
        Me.MenuItem_Edit_Find.Index = 10
        Me.MenuItem_Edit_Find.Shortcut = System.Windows.Forms.Shortcut.CtrlF
        Me.MenuItem_Edit_Find.Text = "&Find..."
        Me.MenuItem_Edit_FindNext.Index = 11
        Me.MenuItem_Edit_FindNext.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.MenuItem_Edit_FindNext.Text = "Find &Next"
        Me.MenuItem_Edit_Replace.Index = 12
        Me.MenuItem_Edit_Replace.Shortcut = System.Windows.Forms.Shortcut.CtrlH
        Me.MenuItem_Edit_Replace.Text = "&Replace..."
        Me.MenuItem_Edit_GotoLine.Index = 13
        Me.MenuItem_Edit_GotoLine.Shortcut = System.Windows.Forms.Shortcut.CtrlG
        Me.MenuItem_Edit_GotoLine.Text = "&Go to Line..."
        Me.MenuItem19.Index = 14
        Me.MenuItem19.Text = "-"
        Me.MenuItem_Edit_Font.Index = 15
        Me.MenuItem_Edit_Font.Text = "F&ont..."
        '
        'MenuItem_Query
        '
        Me.MenuItem_Query.Index = 2
        Me.MenuItem_Query.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Query_Execute, Me.MenuItem_Query_Cancel})
        Me.MenuItem_Query.Text = "&Query"
        Me.MenuItem_Query_Execute.Index = 0
        Me.MenuItem_Query_Execute.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.MenuItem_Query_Execute.Text = "&Execute"
        Me.MenuItem_Query_Cancel.Index = 1
        Me.MenuItem_Query_Cancel.Shortcut = System.Windows.Forms.Shortcut.AltBksp
        Me.MenuItem_Query_Cancel.Text = "&Cancel"
        '
        'MenuItem_Results
        '
        Me.MenuItem_Results.Index = 3
        Me.MenuItem_Results.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Results_InGrid, Me.MenuItem_Results_InText, Me.MenuItem_Results_TextDelimiter, Me.MenuItem_Results_DisplayRecordsAffected, Me.MenuItem_CommandTimeOut})
        Me.MenuItem_Results.Text = "&Results"
        Me.MenuItem_Results_InGrid.Index = 0
        Me.MenuItem_Results_InGrid.RadioCheck = True
        Me.MenuItem_Results_InGrid.Text = "Results in &Grid"
        Me.MenuItem_Results_InText.Index = 1
        Me.MenuItem_Results_InText.RadioCheck = True
        Me.MenuItem_Results_InText.Text = "Results in &Text"
        Me.MenuItem_Results_TextDelimiter.Index = 2
        Me.MenuItem_Results_TextDelimiter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Results_TextDelimter_Comma, Me.MenuItem_Results_TextDelimter_Space, Me.MenuItem_Results_TextDelimter_Tab, Me.MenuItem_Text, Me.MenuItem_Results_TextScrollAsReceived, Me.MenuItem_Results_ResultsBuffer})
        Me.MenuItem_Results_TextDelimiter.Text = "Te&xt"
        Me.MenuItem_Results_TextDelimter_Comma.Index = 0
        Me.MenuItem_Results_TextDelimter_Comma.RadioCheck = True
        Me.MenuItem_Results_TextDelimter_Comma.Text = "&Comma Delimited Results"
        Me.MenuItem_Results_TextDelimter_Space.Index = 1
        Me.MenuItem_Results_TextDelimter_Space.RadioCheck = True
        Me.MenuItem_Results_TextDelimter_Space.Text = "&Space Delimited Results"
        Me.MenuItem_Results_TextDelimter_Tab.Index = 2
        Me.MenuItem_Results_TextDelimter_Tab.RadioCheck = True
        Me.MenuItem_Results_TextDelimter_Tab.Text = "&Tab Delimited Results"
        Me.MenuItem_Text.Index = 3
        Me.MenuItem_Text.Text = "-"
        Me.MenuItem_Results_TextScrollAsReceived.Index = 4
        Me.MenuItem_Results_TextScrollAsReceived.Text = "Sc&roll Results As Received"
        Me.MenuItem_Results_ResultsBuffer.Index = 5
        Me.MenuItem_Results_ResultsBuffer.Text = "Results &Buffer..."
        Me.MenuItem_Results_DisplayRecordsAffected.Index = 3
        Me.MenuItem_Results_DisplayRecordsAffected.Text = "Display &Records Affected"
        Me.MenuItem_CommandTimeOut.Index = 4
        Me.MenuItem_CommandTimeOut.Text = "Command Time &Out..."
        '
        'MenuItem_Options
        '
        Me.MenuItem_Options.Index = 4
        Me.MenuItem_Options.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Options_ShowHideToolBar})
        Me.MenuItem_Options.Text = "&Options"
        Me.MenuItem_Options_ShowHideToolBar.Index = 0
        Me.MenuItem_Options_ShowHideToolBar.Text = "Hide Tool Bar"
        '
        'MenuItem_Window
        '
        Me.MenuItem_Window.Index = 5
        Me.MenuItem_Window.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Window_Cascade, Me.MenuItem_Window_TitleHorizontal, Me.MenuItem_Window_TitleVertical, Me.MenuItem_Window_ArrangeIcons, Me.MenuItem4, Me.MenuItem_Window_MDIList})
        Me.MenuItem_Window.Text = "&Window"
        Me.MenuItem_Window_Cascade.Index = 0
        Me.MenuItem_Window_Cascade.Text = "&Cascade"
        Me.MenuItem_Window_TitleHorizontal.Index = 1
        Me.MenuItem_Window_TitleHorizontal.Text = "Tile &Horizontal"
        Me.MenuItem_Window_TitleVertical.Index = 2
        Me.MenuItem_Window_TitleVertical.Text = "Tile &Vertical"
        Me.MenuItem_Window_ArrangeIcons.Index = 3
        Me.MenuItem_Window_ArrangeIcons.Text = "&Arrange Icons"
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        Me.MenuItem_Window_MDIList.Index = 5
        Me.MenuItem_Window_MDIList.MdiList = True
        Me.MenuItem_Window_MDIList.Text = "&Windows"
        '
        'MenuItem_Registration
        '
        Me.MenuItem_Registration.Index = 6
        Me.MenuItem_Registration.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_FreeRegistration_FreeRegistrationDetails, Me.MenuItem_FreeRegistration_RegisterNordaZa})
        Me.MenuItem_Registration.Text = "Re&gistration"
        Me.MenuItem_FreeRegistration_FreeRegistrationDetails.Index = 0
        Me.MenuItem_FreeRegistration_FreeRegistrationDetails.Text = "&Free Registration Details..."
        Me.MenuItem_FreeRegistration_RegisterNordaZa.Index = 1
        Me.MenuItem_FreeRegistration_RegisterNordaZa.Text = "&Register..."
        '
        'MenuItem_Help
        '
        Me.MenuItem_Help.Index = 7
        Me.MenuItem_Help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Help_EmailSupportRequest, Me.MenuItem_Help_LicenceAgreement, Me.MenuItem_Help_About})
        Me.MenuItem_Help.Text = "&Help"
        Me.MenuItem_Help_EmailSupportRequest.Index = 0
        Me.MenuItem_Help_EmailSupportRequest.Text = "&Email Support Request..."
        Me.MenuItem_Help_LicenceAgreement.Index = 1
        Me.MenuItem_Help_LicenceAgreement.Text = "&Licence Agreement..."
        Me.MenuItem_Help_About.Index = 2
        Me.MenuItem_Help_About.Text = "&About..."
        '
        'OpenFileDialog_SQLquery
        '
        Me.OpenFileDialog_SQLquery.DefaultExt = "sql"
        Me.OpenFileDialog_SQLquery.Filter = "SQL files (*.sql)|*.sql|Text files (*.txt)|*.txt|All files (*.*)|*.*"
        Me.OpenFileDialog_SQLquery.Title = "Open SQL Query"
        '
        'ImageList
        '
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        For ImageIndex As Integer = 0 To 16
            Me.ImageList.Images.Add(New System.Drawing.Bitmap(16, 16))
        Next
        '
        'ToolBar
        '
        Me.ToolBar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.ToolBar.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_New, Me.ToolBarButton_Open, Me.ToolBarButton_Save, Me.ToolBarButton_Print, Me.ToolBarButton_Undo, Me.ToolBarButton_Cut, Me.ToolBarButton_Copy, Me.ToolBarButton_Paste, Me.ToolBarButton_Find, Me.ToolBarButton_GridText, Me.ToolBarButton_Execute, Me.ToolBarButton_Cancel, Me.ToolBarButton_Database, Me.ToolBarButton_Tile, Me.ToolBarButton_Cascade, Me.ToolBarButton_Help})
        Me.ToolBar.DropDownArrows = True
        Me.ToolBar.ImageList = Me.ImageList
        Me.ToolBar.Name = "ToolBar"
        Me.ToolBar.ShowToolTips = True
        Me.ToolBar.TabIndex = 1
        Me.ToolBar.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        Me.ToolBarButton_New.ImageIndex = 0
        Me.ToolBarButton_New.ToolTipText = "New Query"
        Me.ToolBarButton_Open.ImageIndex = 1
        Me.ToolBarButton_Open.ToolTipText = "Open Query"
        Me.ToolBarButton_Save.ImageIndex = 2
        Me.ToolBarButton_Save.ToolTipText = "Save Query"
        Me.ToolBarButton_Print.ImageIndex = 3
        Me.ToolBarButton_Print.ToolTipText = "Print"
        Me.ToolBarButton_Undo.ImageIndex = 4
        Me.ToolBarButton_Undo.ToolTipText = "Undo"
        Me.ToolBarButton_Cut.ImageIndex = 5
        Me.ToolBarButton_Cut.ToolTipText = "Cut"
        Me.ToolBarButton_Copy.ImageIndex = 6
        Me.ToolBarButton_Copy.ToolTipText = "Copy"
        Me.ToolBarButton_Paste.ImageIndex = 7
        Me.ToolBarButton_Paste.ToolTipText = "Paste"
        Me.ToolBarButton_Find.ImageIndex = 8
        Me.ToolBarButton_Find.ToolTipText = "Find"
        Me.ToolBarButton_GridText.DropDownMenu = Me.ContextMenu_Results_GridOrText
        Me.ToolBarButton_GridText.ImageIndex = 10
        Me.ToolBarButton_GridText.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton_GridText.ToolTipText = "Results in Grid or Text"
        Me.ToolBarButton_Execute.ImageIndex = 11
        Me.ToolBarButton_Execute.ToolTipText = "Execute Query"
        Me.ToolBarButton_Cancel.ImageIndex = 12
        Me.ToolBarButton_Cancel.ToolTipText = "Cancel Query"
        Me.ToolBarButton_Database.DropDownMenu = Me.ContextMenu_Databases
        Me.ToolBarButton_Database.ImageIndex = 13
        Me.ToolBarButton_Database.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton_Database.Text = "Database"
        Me.ToolBarButton_Database.ToolTipText = "Database"
        Me.ToolBarButton_Tile.ImageIndex = 14
        Me.ToolBarButton_Tile.ToolTipText = "Tile Windows"
        Me.ToolBarButton_Cascade.ImageIndex = 15
        Me.ToolBarButton_Cascade.ToolTipText = "Cascade Windows"
        Me.ToolBarButton_Help.DropDownMenu = Me.ContextMenu_Help
        Me.ToolBarButton_Help.ImageIndex = 16
        Me.ToolBarButton_Help.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton_Help.ToolTipText = "Help"
        '
        'ContextMenu_Results_GridOrText
        '
        Me.ContextMenu_Results_GridOrText.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_ContextMenu_Grid, Me.MenuItem_ContextMenu_Text})
        Me.MenuItem_ContextMenu_Grid.Index = 0
        Me.MenuItem_ContextMenu_Grid.RadioCheck = True
        Me.MenuItem_ContextMenu_Grid.Text = "Results in &Grid"
        Me.MenuItem_ContextMenu_Text.Index = 1
        Me.MenuItem_ContextMenu_Text.RadioCheck = True
        Me.MenuItem_ContextMenu_Text.Text = "Results in &Text"
        '
        'ContextMenu_Databases
        '
        Me.ContextMenu_Databases.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem_Databases})
        Me.MenuItem_Databases.Index = 0
        Me.MenuItem_Databases.Text = "Databases"
        '
        'ContextMenu_Help
        '
        Me.ContextMenu_Help.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Context_MenuItem_Help_EmailSupportRequest, Me.Context_MenuItem_Help_LicenceAgreement, Me.Context_MenuItem_Help_About})
        Me.Context_MenuItem_Help_EmailSupportRequest.Index = 0
        Me.Context_MenuItem_Help_EmailSupportRequest.Text = "&Email Support Request..."
        Me.Context_MenuItem_Help_LicenceAgreement.Index = 1
        Me.Context_MenuItem_Help_LicenceAgreement.Text = "&Licence Agreement..."
        Me.Context_MenuItem_Help_About.Index = 2
        Me.Context_MenuItem_Help_About.Text = "&About..."
        '
        'StatusBar
        '
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel_FileName, Me.StatusBarPanel_Connections})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.TabIndex = 2
        Me.StatusBarPanel_FileName.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel_FileName.ToolTipText = "Active Query"
        Me.StatusBarPanel_Connections.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel_Connections.ToolTipText = "Number of Connections"
        '
        'TimerLicence
        '
        Me.TimerLicence.Interval = 2000
        '
        'frmMDI
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(792, 553)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.ToolBar)
        Me.IsMdiContainer = True
        Me.Menu = Me.MainMenu1
        Me.Name = "frmMDI"
        Me.Text = "GARLEBEX Query"
        CType(Me.StatusBarPanel_FileName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel_Connections, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
