' Lists the SQL Server machines visible on the network in a form's list box by calling the Windows
' NetServerEnum API. A button click clears the list and calls EnumSQLServers. That method asks the
' API for level-100 records filtered by the SQL Server type bit, copies each record out of the
' returned unmanaged buffer, reads its name through PointerToString, then frees the buffer. Names
' are both added to the list box and returned as an array, and failures are raised as VB errors
' with a code-specific message.
Option Compare Text
Option Explicit On 

Imports System.Runtime.InteropServices

Public Class frmNetServerEnum

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Passed as the ServerType filter, so the API only returns machines that advertise this type
    ''' bit.
    ''' </summary>
    Private Const SV_TYPE_SQLSERVER As Integer = &H4
    Private Const NERR_Success = 0

    Private m_ServerName As String
    Private m_NumberOfServers As Integer

    Private Declare Unicode Function NetServerEnum Lib "Netapi32.dll" Alias "NetServerEnum" _
    (ByVal ServerName As String, ByVal level As Integer, ByRef lBufPtr As IntPtr, _
     ByVal prefMaxLen As Integer, ByRef entriesRead As Integer, ByRef totalEntries As Integer, _
     ByVal ServerType As Integer, ByVal Domain As String, ByVal resume_handle As IntPtr) As Integer

    ''' <summary>
    ''' Matches the level-100 record NetServerEnum writes. sv100_name points into the API's buffer,
    ''' so names must be read before NetApiBufferFree releases it.
    ''' </summary>
    Private Structure SERVER_INFO_100
        Dim sv100_platform_id As Integer
        Dim sv100_name As IntPtr
    End Structure

    Private Declare Sub RtlMoveMemory Lib "kernel32" _
            (ByRef hpvDest As SERVER_INFO_100, _
             ByVal hpvSource As IntPtr, _
             ByVal cbCopy As Integer)

    Private Structure NETRESOURCE
        Dim dwScope As Integer
        Dim dwType As Integer
        Dim dwDisplayType As Integer
        Dim dwUsage As Integer
        Dim lpLocalName As Integer
        Dim lpRemoteName As Integer
        Dim lpComment As Integer
        Dim lpProvider As Integer
    End Structure

    Private Declare Sub RtlMoveMemory Lib "kernel32" _
        (ByRef hpvDest As NETRESOURCE, _
         ByVal hpvSource As Integer, _
         ByVal cbCopy As Integer)

    ''' <summary>
    ''' An alias of lstrcpyA, whose Declare fixes that the first argument is the pointer and the
    ''' second the string.
    ''' </summary>
    Private Declare Function CopyString2Pointer Lib "kernel32" _
            Alias "lstrcpyA" _
               (ByVal NewString As Integer, _
                ByVal OldString As String) As Integer

    Private Declare Sub CopyMemory Lib "kernel32" _
       Alias "RtlMoveMemory" _
          (ByRef hpvDest As NETRESOURCE, _
           ByVal hpvSource As Integer, _
           ByVal cbCopy As Integer)
    Private Declare Function NetApiBufferFree Lib "Netapi32.dll" (ByVal lpBuffer As IntPtr) As Integer

    ''' <summary>
    ''' Clearing first keeps repeated clicks from piling up entries. The Finally restores the cursor
    ''' even when EnumSQLServers raises an error.
    ''' </summary>
    Private Sub Button_ListServers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_ListServers.Click
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            Me.ListBox_SQLservers.Items.Clear()
            EnumSQLServers()
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Function EnumSQLServers()
        m_ServerName = ""
        m_ServerName = vbNullChar 'Local Machine
        Dim lBufPtr As IntPtr
        Dim TotalEntries As Long
        Dim ppBuff As IntPtr
        Dim ServerInfoStruct As SERVER_INFO_100
        Dim I As Integer
        Dim lPrefLen As Long = -1 'MAX_PREFERRED_LENGTH: the API allocates room for every entry
        Dim EntriesRetreived As Long
        Dim aryAllServers() As Object

        Dim strServerName As String = Nothing 'Local Machine
        Dim intServerType As Long = SV_TYPE_SQLSERVER
        Dim lSQLDomain As String = Nothing 'Primary Domain
        Dim lngResult As Long

        ' Level 100 selects SERVER_INFO_100 records. On success lBufPtr receives one API-allocated
        ' block holding EntriesRetreived records.
        lngResult = NetServerEnum(strServerName, 100, lBufPtr, _
                          lPrefLen, EntriesRetreived, TotalEntries, _
                          intServerType, lSQLDomain, IntPtr.Zero)

        If lngResult = NERR_Success Then
            m_NumberOfServers = TotalEntries
            ppBuff = lBufPtr
            ' Records sit back to back, so the third one starts at lBufPtr + 2 *
            ' Marshal.SizeOf(ServerInfoStruct).
            For I = 0 To EntriesRetreived - 1
                ' Grows the array by one slot per record while keeping the names already stored.
                ReDim Preserve aryAllServers(I)
                RtlMoveMemory(ServerInfoStruct, ppBuff, Marshal.SizeOf(ServerInfoStruct))
                'Retrieve the SQL Server's name from the namespace.
                aryAllServers(I) = PointerToString(ServerInfoStruct.sv100_name)
                ListBox_SQLservers.Items.Add(PointerToString(ServerInfoStruct.sv100_name))
                ' Marshal.SizeOf counts padding, so the stride is 16 bytes in a 64-bit process
                ' (4-byte id, 4 padding, 8-byte pointer) and 8 bytes in a 32-bit one.
                ppBuff = ppBuff + Marshal.SizeOf(ServerInfoStruct)
            Next
            ' Freed only after the loop, because every name pointer read above lies inside this
            ' buffer.
            If lBufPtr <> IntPtr.Zero Then NetApiBufferFree(lBufPtr)
            If TotalEntries = 0 Then
                ReDim Preserve aryAllServers(I)
                aryAllServers(0) = "No SQL Servers Found"
                ListBox_SQLservers.Items.Add("No SQL Servers Found")
            End If
            EnumSQLServers = aryAllServers
        Else
            ' A failing call may still have set the buffer pointer, so it is released here before
            ' raising.
            If lBufPtr <> IntPtr.Zero Then NetApiBufferFree(lBufPtr)
            ' Codes 6118 and 53 get their own error numbers and messages. Any other code is
            ' reported with its value in the message text.
            Select Case lngResult
                Case 6118
                    Err.Raise(vbObjectError + 514, "EnumSQLServers", "Domain Not Found")
                Case 53
                    Err.Raise(vbObjectError + 515, "EnumSQLServers", "Domain Not Available At This Time")
                Case Else
                    Err.Raise(vbObjectError + 513, "EnumSQLServers", "Enumeration Failed Return Code = " & lngResult)
            End Select
        End If
    End Function
    ''' <summary>
    ''' The names in the buffer are Unicode strings.
    ''' </summary>
    Private Function PointerToString(ByVal p As IntPtr) As String
        ' Reads UTF-16 characters from p up to the terminating null character.
        Return Marshal.PtrToStringUni(p)
    End Function
End Class
