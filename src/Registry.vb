' Keeps the program's options and last-used state in public fields and moves them to and from
' values under the current user's registry key named by cSubKey. The constructor reads every value
' at once through ReadRegistry, which falls back to a given default when a key or value is missing
' or unreadable. SaveMemoryToRegistry writes them back through WriteRegistry, which creates
' missing subkeys. Both routines use the same subkey paths and value names, so a saved value is
' found again on the next load. Recent files are stored as numbered values under their own subkey,
' which is rebuilt on each save.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Win32
Public Class Registry
    '****************************************************************
    Private Const cSubKey As String = "Software\WWW.BRIRELIN\GARLEBEX Query"
    '****************************************************************
    '****************************************************************
    Public SQLQueryFont As structureFont
    Public SQLresults_RichEdit_Font As structureFont
    Public InitialDirectory As String
    ''' <summary>
    ''' Created at declaration so the list exists before the constructor's load adds entries to it.
    ''' </summary>
    Public RecentFiles As RecentFilesCollection = New RecentFilesCollection
    Public MaximumNumberOfRecentFiles As Integer
    Public ShowToolBar As Boolean
    Public ResultsAsText As Boolean
    Public TextResultsDelimiter As TextResultsDelimiter
    Public DisplayRecordsAffected As Boolean
    Public SQLserver As String
    Public WindowsNTAuthentication As Boolean
    Public UserName As String
    Public RegistrationCode As String
    Public CommandTimeOut As Integer
    Public ScrollRecordsAsReceived As Boolean
    Public TextBufferRecords As Integer
    '****************************************************************
    '****************************************************************
    Private Sub ReadRegistry(ByVal SubKey As String, ByVal ValueName As String, ByVal DefaultValue As Object, ByRef Value As Object)
        ' The application key is prefixed to SubKey and opened read-only. The result returns
        ' through the ByRef Value, which Option Strict Off converts into the caller's typed field.
        Try
            SubKey = cSubKey & SubKey
            Dim tmpRegistryKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SubKey)
            Value = tmpRegistryKey.GetValue(ValueName)
            tmpRegistryKey.Close()
            ' A missing value or an empty string reads back as the default; a stored 0 is kept, so
            ' a Command Time Out of 0 stays 0.
            If Value Is Nothing OrElse Value.Equals("") Then Value = DefaultValue
        Catch
            ' When the subkey is absent, OpenSubKey yields Nothing, so GetValue throws and
            ' execution lands here, giving the default instead of an error.
            Value = DefaultValue
        End Try
    End Sub
    ''' <summary>
    ''' Opens the subkey writable, creating it when absent. A Nothing value writes nothing, so
    ''' whatever was stored earlier under that name stays.
    ''' </summary>
    Private Sub WriteRegistry(ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object)
        SubKey = cSubKey & SubKey
        Dim tmpRegistryKey As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SubKey, True)
        If tmpRegistryKey Is Nothing Then tmpRegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(SubKey)
        If Value IsNot Nothing Then tmpRegistryKey.SetValue(ValueName, Value)
        tmpRegistryKey.Close()
    End Sub
    '****************************************************************
    Private Sub LoadRegistryIntoMemory()
        '********************************
        ReadRegistry("\Options\Fonts", "SQL Query Font", Nothing, SQLQueryFont.ToString)
        ReadRegistry("\Options\Fonts", "SQL Query Font Name", Nothing, SQLQueryFont.Name)
        ReadRegistry("\Options\Fonts", "SQL Query Font Size", Nothing, SQLQueryFont.Size)
        ReadRegistry("\Options\Fonts", "SQL Result RichEdit Font", Nothing, SQLresults_RichEdit_Font.ToString)
        ReadRegistry("\Options\Fonts", "SQL Result RichEdit Name", Nothing, SQLresults_RichEdit_Font.Name)
        ReadRegistry("\Options\Fonts", "SQL Result RichEdit Size", Nothing, SQLresults_RichEdit_Font.Size)
        '********************************
        ReadRegistry("\Last State\IO", "Initial Directory", Nothing, InitialDirectory)
        Dim tmpRecentFilesName As String
        Dim tmpRecentFile As String
        ' The stored maximum, default 8, sets how many numbered entries are tried, whether or not
        ' that many were saved.
        ReadRegistry("\Options\IO", "Maximum Number Of Recent Files", 8, MaximumNumberOfRecentFiles)
        For i As Integer = 0 To MaximumNumberOfRecentFiles - 1
            ' Str puts a leading space before a non-negative number, so with the default maximum
            ' the names run from "RecentFile 0" to "RecentFile 7".
            tmpRecentFilesName = "RecentFile" & Str(i)
            ReadRegistry("\Last State\IO\Recent Files", tmpRecentFilesName, Nothing, tmpRecentFile)
            ' Missing entries come back as Nothing and are skipped, so gaps shorten the list
            ' instead of adding empty items.
            If tmpRecentFile IsNot Nothing Then RecentFiles.Add(tmpRecentFile)
        Next
        '********************************
        ReadRegistry("\Options", "Show Tool Bar", True, ShowToolBar)
        '********************************
        Dim tmpStr As String
        ReadRegistry("\Options\Results", "As Text", True, ResultsAsText)
        ReadRegistry("\Options\Results", "Delimiter", "Tab", tmpStr)
        ' The delimiter is stored as the enum member name that ToString gives on save. Enum.Parse
        ' turns it back, and a stored name that is not a member makes Parse throw out of the
        ' constructor, since nothing here catches it.
        TextResultsDelimiter = CType([Enum].Parse(GetType(TextResultsDelimiter), tmpStr), [TextResultsDelimiter])
        ReadRegistry("\Options\Results", "Display Records Affected", True, DisplayRecordsAffected)
        '********************************
        ReadRegistry("\Last State\SQL Connection", "SQL Server", "", SQLserver)
        ReadRegistry("\Last State\SQL Connection", "User Name", "", UserName)
        ReadRegistry("\Last State\SQL Connection", "Windows NT Authentication", True, WindowsNTAuthentication)
        '********************************
        ReadRegistry("", "Registration Code", "???", RegistrationCode)
        ReadRegistry("\Options\Results", "Command Time Out", 30, CommandTimeOut)
        ReadRegistry("\Options\Results", "Scroll Records As Received", False, ScrollRecordsAsReceived)
        ReadRegistry("\Options\Results", "Text Buffer Records", 100, TextBufferRecords)
    End Sub
    ''' <summary>
    ''' Writes each field under the same subkey and name that LoadRegistryIntoMemory reads it from.
    ''' </summary>
    Public Sub SaveMemoryToRegistry()
        '********************************
        WriteRegistry("\Options\Fonts", "SQL Query Font", SQLQueryFont.ReadableString)
        WriteRegistry("\Options\Fonts", "SQL Query Font Name", SQLQueryFont.Name)
        WriteRegistry("\Options\Fonts", "SQL Query Font Size", SQLQueryFont.Size)
        WriteRegistry("\Options\Fonts", "SQL Result RichEdit Font", SQLresults_RichEdit_Font.ReadableString)
        WriteRegistry("\Options\Fonts", "SQL Result RichEdit Name", SQLresults_RichEdit_Font.Name)
        WriteRegistry("\Options\Fonts", "SQL Result RichEdit Size", SQLresults_RichEdit_Font.Size)
        '********************************
        WriteRegistry("\Last State\IO", "Initial Directory", InitialDirectory)
        Dim tmpRecentFilesName As String
        Dim tmpRecentFile As String
        WriteRegistry("\Options\IO", "Maximum Number Of Recent Files", MaximumNumberOfRecentFiles)
        Try
            ' Deleting the subkey first drops entries left from an earlier, longer list. The empty
            ' Catch swallows the error raised when the subkey does not exist yet.
            Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\WWW.BRIRELIN\GARLEBEX Query\Last State\IO\Recent Files")
        Catch
        End Try
        ' Uses the same naming as the load loop, so entry i comes back at position i.
        For i As Integer = 0 To RecentFiles.Count - 1
            tmpRecentFilesName = "RecentFile" & Str(i)
            tmpRecentFile = RecentFiles(i)
            WriteRegistry("\Last State\IO\Recent Files", tmpRecentFilesName, tmpRecentFile)
        Next
        '********************************
        WriteRegistry("\Options", "Show Tool Bar", ShowToolBar)
        '********************************
        WriteRegistry("\Options\Results", "As Text", ResultsAsText)
        WriteRegistry("\Options\Results", "Delimiter", TextResultsDelimiter.ToString)
        WriteRegistry("\Options\Results", "Display Records Affected", DisplayRecordsAffected)
        '********************************
        WriteRegistry("\Last State\SQL Connection", "SQL Server", SQLserver)
        WriteRegistry("\Last State\SQL Connection", "User Name", UserName)
        WriteRegistry("\Last State\SQL Connection", "Windows NT Authentication", WindowsNTAuthentication)
        '********************************
        WriteRegistry("", "Registration Code", RegistrationCode)
        WriteRegistry("\Options\Results", "Command Time Out", CommandTimeOut)
        WriteRegistry("\Options\Results", "Scroll Records As Received", ScrollRecordsAsReceived)
        WriteRegistry("\Options\Results", "Text Buffer Records", TextBufferRecords)
        '********************************
    End Sub
    ''' <summary>
    ''' Once constructed, every field holds its stored or default value; changes persist only when
    ''' SaveMemoryToRegistry is called.
    ''' </summary>
    Sub New()
        LoadRegistryIntoMemory()
    End Sub
    '****************************************************************
End Class
