Option Compare Text
Option Strict On
Option Explicit On 

Public Class frmWNetEnumResource
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Declare Function GetLastError Lib "kernel32" () As Integer
    Private Declare Function FormatMessage Lib "kernel32" _
   Alias "FormatMessageA" (ByVal dwFlags As Integer, _
   ByRef lpSource As Object, ByVal dwMessageId As Integer, _
   ByVal dwLanguageId As Integer, ByVal lpBuffer As String, _
   ByVal nSize As Integer, ByRef Arguments As Integer) As Integer

    Private Const FORMAT_MESSAGE_ALLOCATE_BUFFER As Short = &H100S
    Private Const FORMAT_MESSAGE_FROM_SYSTEM As Short = &H1000S
    Private Const LANG_NEUTRAL As Short = 0
    Private Const SUBLANG_DEFAULT As Short = &H1
    Private Const GMEM_FIXED As Short = &H0
    Private Const GMEM_ZEROINIT As Short = &H40
    ''' <summary>
    ''' Fixed, zero-filled memory, so the value GlobalAlloc returns can be passed directly as the
    ''' buffer address.
    ''' </summary>
    Private Const GPTR As Short = (GMEM_FIXED Or GMEM_ZEROINIT)
    Private Declare Function CopyString2Pointer Lib "kernel32" _
         Alias "lstrcpyA" (ByVal NewString As Integer, _
         ByVal OldString As String) As Integer
    Private Declare Sub CopyMemory Lib "kernel32" _
         Alias "RtlMoveMemory" ( _
             ByRef hpvDest As NETRESOURCE, _
             ByVal hpvSource As Integer, _
             ByVal cbCopy As Integer)
    Private Declare Function GlobalAlloc Lib "kernel32" ( _
            ByVal wFlags As Integer, ByVal dwBytes As Integer) As Integer
    Private Declare Function GlobalFree Lib "kernel32" ( _
            ByVal hMem As Integer) As Integer

    Private Declare Function WNetGetLastError Lib "mpr.dll" Alias "WNetGetLastErrorA" ( _
            ByRef lpError As Integer, _
            ByVal lpErrorBuf As String, _
            ByVal nErrorBufSize As Integer, _
            ByVal lpNameBuf As String, _
            ByVal nNameBufSize As Integer) As Integer
    ''' <summary>
    ''' Checked only when each level or batch starts. Once it is True, no new level or batch is
    ''' enumerated, but the entries already fetched for the current batch are still listed.
    ''' </summary>
    Public fStop As Boolean

    'Define the NETRESOURCE type for the OpenEnum calls
    Private Structure NETRESOURCE

        ''' <summary>
        ''' Field order and widths must match the native structure, because entries are copied out
        ''' of the buffer by byte count. The pointer fields are held as plain Integers and read
        ''' through PointerToString.
        ''' </summary>
        Public dwScope As Integer
        Public dwType As Integer
        Public dwDisplayType As Integer
        Public dwUsage As Integer
        Public lpLocalName As Integer
        Public lpRemoteName As Integer
        Public lpComment As Integer
        Public lpProvider As Integer

    End Structure

    Private Const RESOURCE_CONNECTED As Short = &H1S
    Private Const RESOURCE_GLOBALNET As Short = &H2S
    Private Const RESOURCE_REMEMBERED As Short = &H3S
    Private Const RESOURCETYPE_ANY As Short = &H0S
    Private Const RESOURCETYPE_DISK As Short = &H1S
    Private Const RESOURCETYPE_PRINT As Short = &H2S
    Private Const RESOURCETYPE_UNKNOWN As Short = -1
    Private Const RESOURCEUSAGE_CONNECTABLE As Short = &H1S
    Private Const RESOURCEUSAGE_CONTAINER As Short = &H2S
    Private Const RESOURCEUSAGE_RESERVED As Integer = &H80000000
    Private Const RESOURCEDISPLAYTYPE_GENERIC As Short = &H0S
    Private Const RESOURCEDISPLAYTYPE_DOMAIN As Short = &H1S
    Private Const RESOURCEDISPLAYTYPE_SERVER As Short = &H2S
    Private Const RESOURCEDISPLAYTYPE_SHARE As Short = &H3S
    Private Const RESOURCEDISPLAYTYPE_FILE As Short = &H4S
    Private Const RESOURCEDISPLAYTYPE_GROUP As Short = &H5S
    Private Const RESOURCEDISPLAYTYPE_NETWORK As Short = &H6S
    Private Const RESOURCEDISPLAYTYPE_ROOT As Short = &H7S
    Private Const RESOURCEDISPLAYTYPE_ADMINSHARE As Short = &H8S
    Private Const RESOURCEDISPLAYTYPE_DIRECTORY As Short = &H9S

    Private Const LEVEL_NETWORK As Short = &H1S
    Private Const LEVEL_DOMAIN As Short = &H2S
    Private Const LEVEL_SERVER As Short = &H3S
    Private Const LEVEL_SHARE As Short = &H4S
    Private Const LEVEL_DIRECTORY As Short = &H5S
    Private Const LEVEL_FILE As Short = &H6S

    Private Declare Function WNetOpenEnum Lib "mpr.dll" Alias "WNetOpenEnumA" ( _
         ByVal dwScope As Integer, _
         ByVal dwType As Integer, _
         ByVal dwUsage As Integer, _
         ByRef lpNetResource As NETRESOURCE, _
         ByRef lphEnum As Integer) As Integer

    Private Declare Function WNetEnumResource Lib "mpr.dll" _
    Alias "WNetEnumResourceA" ( _
        ByVal hEnum As Integer, _
        ByRef lpcCount As Integer, _
        ByVal lpBuffer As Integer, _
       ByRef lpBufferSize As Integer) As Integer

    Private Declare Function WNetCloseEnum Lib "mpr.dll" ( _
        ByVal hEnum As Integer) As Integer

    Private Declare Function CopyPointer2String Lib "kernel32" _
   Alias "lstrcpyA" (ByVal NewString As String, _
   ByVal OldString As Integer) As Integer

    Private Sub StartEnum()
        Dim lngRetVal As Integer
        Dim nrInitial As NETRESOURCE
        Dim lngEnumHandle As Integer

        lngEnumHandle = GetNetworkHandle(nrInitial, True)

        If lngEnumHandle = 0 Then
            MsgBox("No network.")
        Else
            RecurseNetworkLevels(lngEnumHandle)
            lngRetVal = WNetCloseEnum(lngEnumHandle)
        End If

    End Sub
    ''' <summary>
    ''' Lists one batch of the level's entries, then calls itself with NextBatch for the rest of the
    ''' level, until WNetEnumResource answers ERROR_NO_MORE_ITEMS (259), which then is not listed.
    ''' </summary>
    Private Sub RecurseNetworkLevels(ByVal lngEnumHandle As Integer, Optional ByVal NextBatch As Boolean = False)

        Dim Count As Integer
        Dim loop1 As Integer
        Dim nrOpen As NETRESOURCE
        Dim lngResult As Integer
        Dim lngRetVal As Integer
        Dim lngBufsize As Integer
        Dim pBuf As Integer
        Dim pTmp As Integer
        Dim nrArray() As NETRESOURCE
        Dim hLevel As Integer = lngEnumHandle

        'Get some resources here (networks, domains, machines, or shares)

        lngBufsize = 1023 * Len(nrOpen)
        ' -1 asks for as many entries as fit. On success the call replaces it with the number
        ' actually returned.
        Count = -1

        'Allocate the buffer
        'Count is set to internal -1, which means 
        'as many as there are This will be set
        'to the number returned when the call
        'to WNetEnumResource is successful

        If fStop Then
            Exit Sub
        End If

        Do
            pBuf = GlobalAlloc(GPTR, lngBufsize)
            lngResult = WNetEnumResource(lngEnumHandle, Count, pBuf, lngBufsize)
            ' A result of 234 frees the buffer and doubles its size before retrying, so the loop
            ' ends only on a different result. The size must be doubled after the free, because
            ' the next pass allocates with the new size.
            If 234 = lngResult Then
                If 0 <> pBuf Then GlobalFree(pBuf)
                lngBufsize = lngBufsize * 2
            End If
        Loop While 234 = lngResult

        'now, we will convert it to a usable array...
        If 0 = lngResult Then
            'one simple way
            pTmp = pBuf
            ' Count - 1 as the upper bound gives exactly Count elements. Count = 0 gives an empty
            ' array.
            ReDim nrArray(Count - 1)

            ' Entry k starts at pBuf + 32 * k. The pointer must advance by exactly the structure
            ' size.
            For loop1 = 1 To Count

                'copy the thing out of the buffer
                CopyMemory(nrOpen, pTmp, Len(nrOpen))
                'Once that has been copied, load it into
                '4the array
                nrArray(loop1 - 1) = nrOpen

                'And increment the pointer
                pTmp = pTmp + Len(nrOpen)

            Next
        Else
            Dim lngLenError As Integer

            Dim strError As String
            strError = Space(255)
            ' The message is written into a 255-space buffer and then trimmed, with "AA: " marking
            ' a failure of the enumeration call itself.
            lngLenError = FormatMessage(FORMAT_MESSAGE_FROM_SYSTEM, 0, _
                lngResult, 0, strError, 255, 0)
            If Not (NextBatch AndAlso 259 = lngResult) Then ListBox_SQLservers.Items.Add("AA: " + strError.Trim)

            If 0 <> pBuf Then
                GlobalFree(pBuf)
            End If
            Return
        End If
        'Count will be set by WNetEnumResource
        If Count > 0 Then

            For loop1 = 0 To Count - 1

                ' Do the appropriate thing with the array

                'Note that this naive function paints 
                'everything, including the servers
                'you will want to filter that.
                'If you have the dwType set to
                'RESOURCETYPE_DISK, you get only
                '"Disk" type resources
                'Otherwise, you are getting everything
                'so your routine will have to check

                ProcessEntry(nrArray(loop1))

                'Step 3, get all of the providers of this
                'level of the tree.
                '
                If RESOURCEUSAGE_CONTAINER = (nrArray(loop1).dwUsage And _
                                RESOURCEUSAGE_CONTAINER) Then
                    ' This reuses the parameter for the child handle. The caller holds its own
                    ' copy, so its close call is not affected, and hLevel keeps this level's for its
                    ' next batch.
                    lngEnumHandle = GetNetworkHandle(nrArray(loop1), False)
                    If 0 <> lngEnumHandle Then
                        RecurseNetworkLevels(lngEnumHandle)
                        ' Each child handle is closed after its whole subtree has been walked.
                        lngRetVal = WNetCloseEnum(lngEnumHandle)
                    End If
                End If
            Next loop1

            ' The string pointers in each entry point into this same buffer, so it can be freed
            ' only after every entry has been printed and used to open its child enumeration.
            If 0 <> pBuf Then
                GlobalFree(pBuf)
            End If
            RecurseNetworkLevels(hLevel, True)
        End If
    End Sub



    Private Sub ProcessEntry(ByRef nr As NETRESOURCE)

        Dim str As String
        str = strType(nr.dwDisplayType) & _
                " - " & _
                PointerToString(nr.lpRemoteName) & _
                " - " & _
                PointerToString(nr.lpComment)
        ListBox_SQLservers.Items.Add("BB: " + str)

    End Sub

    ''' <summary>
    ''' The 255 zero characters receive the copied text, and the trailing zeros are then trimmed
    ''' off.
    ''' </summary>
    Private Function PointerToString(ByRef p As Integer) As String

        Dim strBuf As String

        strBuf = New String(ChrW(0), 255)


        CopyPointer2String(strBuf, p)
        Return strBuf.TrimEnd(ChrW(0))
    End Function

    ''' <summary>
    ''' Group, Root and any unlisted display type all show as "Generic".
    ''' </summary>
    Private Function strType(ByRef lngType As Integer) As String
        Select Case lngType
            Case RESOURCEDISPLAYTYPE_GENERIC
                Return "Generic"
            Case RESOURCEDISPLAYTYPE_DOMAIN
                Return "Domain"
            Case RESOURCEDISPLAYTYPE_SERVER
                Return "Server"
            Case RESOURCEDISPLAYTYPE_SHARE
                Return "Share"
            Case RESOURCEDISPLAYTYPE_FILE
                Return "File"
            Case RESOURCEDISPLAYTYPE_GROUP
                Return "Generic"
            Case RESOURCEDISPLAYTYPE_NETWORK
                Return "Network"
            Case RESOURCEDISPLAYTYPE_ROOT
                Return "Generic"
            Case RESOURCEDISPLAYTYPE_ADMINSHARE
                Return "AdminShare"
            Case RESOURCEDISPLAYTYPE_DIRECTORY
                Return "Directory"
            Case Else
                Return "Generic"
        End Select
    End Function

    'The WNetOpenEnum function starts an enumeration of network resources or existing connections.
    ' it returns the handle that is needed for most functions of this API
    ' only on success of this call, otherwise zero is returned
    Private Function GetNetworkHandle(ByRef nrInit As NETRESOURCE, _
                                        Optional ByRef fInit As Boolean = False) As Integer

        Dim lngResult As Integer
        Dim strLastErr As New String(Chr(32), 255)
        Dim strLastErr2 As New String(Chr(32), 255)
        Dim strErrRep As String
        Dim lngMyHandle As Integer
        Dim lngLenError As Integer
        'can be fInit or not.
        'if fInit then start from the top of the network
        If fInit Then
            ' Passing Nothing starts at the top of the network. Only disk resources are asked for,
            ' and usage 0 means no usage filter.
            lngResult = WNetOpenEnum(RESOURCE_GLOBALNET, _
                    RESOURCETYPE_DISK, 0, Nothing, lngMyHandle)
        Else
            lngResult = WNetOpenEnum(RESOURCE_GLOBALNET, _
                    RESOURCETYPE_DISK, 0, nrInit, lngMyHandle)
        End If
        '
        If 0 <> lngResult Then
            ' "CC: " lines carry the remote name that failed to open and the raw result code.
            ListBox_SQLservers.Items.Add("CC: " & PointerToString(nrInit.lpRemoteName) & _
            " - " & CStr(lngResult))

            ' show error
            Select Case lngResult
                Case 1208
                    strLastErr = New String(Chr(32), 255)
                    strLastErr2 = New String(Chr(32), 255)

                    'Extended error handling is required. Call WNetGetLastError to get the error code and extended error message.
                    ListBox_SQLservers.Items.Add("DD: An extended error has occurred.  ERROR_EXTENDED_ERROR")

                    ' This replaces lngResult with the provider's own error code and fills
                    ' strLastErr with its message text and strLastErr2 with the provider name.
                    WNetGetLastError(lngResult, strLastErr, 255, strLastErr2, 255)
                    ListBox_SQLservers.Items.Add("EE: " & strLastErr.Trim)
                    'extended err handling
                    If strLastErr2.Trim.Length > 0 Then
                    End If
                Case Else
                    strErrRep = New String(Chr(32), 255)
                    strErrRep = Space(255)
                    lngLenError = FormatMessage(FORMAT_MESSAGE_FROM_SYSTEM, 0, _
                        lngResult, 0, strErrRep, 255, 0)
                    ' This drops the last three characters of the trimmed message, and leaves a
                    ' shorter text, such as none at all, empty.
                    ListBox_SQLservers.Items.Add("FF: " + _
                    Strings.Left(Trim(strErrRep), Math.Max(0, Len(Trim(strErrRep)) - 3)))
            End Select

            ' Any failure returns 0, and callers take 0 to mean there is no handle to recurse into
            ' or close.
            Return 0
        End If
        Return lngMyHandle
    End Function

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_ListServers.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The list is cleared before each walk, so it only ever shows results from the latest
            ' run.
            ListBox_SQLservers.Items.Clear()
            Me.StartEnum()
        Finally
            ' Restored in Finally so that an exception during the walk does not leave the wait
            ' cursor showing.
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button_ItemSelected.Click
        ' SelectedIndex is -1 when nothing is selected.
        If ListBox_SQLservers.SelectedIndex <> -1 Then
            MsgBox(ListBox_SQLservers.SelectedItem)
        End If
    End Sub

End Class
