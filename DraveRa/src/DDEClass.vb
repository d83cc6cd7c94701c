''' <summary>
''' Acts as a client of the Windows DDE management library, sending execute, poke, request and
''' advise transactions to another application. Both constructors register a client-only instance
''' and a callback through DdeInitialize. Execute, Poke, Request and StartAdvise check the public
''' service, topic and item fields, build string handles, open a conversation if none is held, run
''' one transaction with a 2000 ms timeout and free the string handles again. StopAdvise only reuses
''' an existing conversation. The conversation handle survives between calls until Dispose closes it
''' and ends the instance. Received text lands in msValue, either from a request reply or from
''' advise data delivered to the callback.
''' </summary>
Public Class DDEClass
    Implements System.IDisposable
    ''' <summary>
    ''' Instance identifier filled in by DdeInitialize and passed to every other DDE call. Zero
    ''' means the instance is not initialized or has already been released.
    ''' </summary>
    Private mlInstID As IntPtr
    ''' <summary>
    ''' Service, topic and item string handles last for a single transaction. They are created at
    ''' its start and zeroed by DDE_FreeStringHandles at its end.
    ''' </summary>
    Private mhService As IntPtr
    Private mhTopic As IntPtr
    ''' <summary>
    ''' Conversation handle, where zero means no conversation. Once set, later transactions reuse it
    ''' even if msService or msTopic changes, until DDE_Disconnect clears it.
    ''' </summary>
    Private mhDDEConv As IntPtr
    Private mhItem As IntPtr
    ''' <summary>
    ''' Set to True after a successful StartAdvise and back to False after a successful StopAdvise.
    ''' </summary>
    Private mbAdvise As Boolean
    ''' <summary>
    ''' Set msService and msTopic before any transaction, and msItem as well for poke, request and
    ''' advise. msValue holds the command or data to send and is overwritten with received text.
    ''' </summary>
    Public msService As String
    Public msTopic As String
    Public msItem As String
    Public msValue As String
    Private Const MAGIC_NUMBER As Integer = 3
    ''' <summary>
    ''' The delegate is held in a field so it stays reachable while native code holds its pointer.
    ''' If the garbage collector reclaimed a delegate the library still calls, the callback would
    ''' fail.
    ''' </summary>
    Private mDDE_Callback As DDE_CallbackDelegate

    Private Const DMLERR_NO_ERROR As Integer = 0                ' No error
    Private Const DMLERR_ADVACKTIMEOUT = &H4000
    Private Const DMLERR_BUSY = &H4001
    Private Const DMLERR_DATAACKTIMEOUT = &H4002
    Private Const DMLERR_DLL_NOT_INITIALIZED = &H4003
    Private Const DMLERR_DLL_USAGE = &H4004
    Private Const DMLERR_EXECACKTIMEOUT = &H4005
    Private Const DMLERR_INVALIDPARAMETER = &H4006
    Private Const DMLERR_LOW_MEMORY = &H4007
    Private Const DMLERR_MEMORY_ERROR = &H4008
    Private Const DMLERR_NOTPROCESSED = &H4009
    Private Const DMLERR_NO_CONV_ESTABLISHED = &H400A
    Private Const DMLERR_POKEACKTIMEOUT = &H400B
    Private Const DMLERR_POSTMSG_FAILED = &H400C
    Private Const DMLERR_REENTRANCY = &H400D
    Private Const DMLERR_SERVER_DIED = &H400E
    Private Const DMLERR_SYS_ERROR = &H400F
    Private Const DMLERR_UNADVACKTIMEOUT = &H4010
    Private Const DMLERR_UNFOUND_QUEUE_ID = &H4011
    Private Const XCLASS_BOOL = &H1000&
    Private Const XCLASS_DATA = &H2000&
    Private Const XCLASS_FLAGS = &H4000&
    Private Const XCLASS_NOTIFICATION = &H8000&
    Private Const XTYPF_NOBLOCK = &H2&
    Private Const XTYP_ADVDATA = &H4010&
    Private Const XTYP_ADVREQ = &H2022&
    Private Const XTYP_ADVSTART = &H1030&
    Private Const XTYP_ADVSTOP = &H8040&
    Private Const XTYP_CONNECT = &H1062&
    Private Const XTYP_CONNECT_CONFIRM = &H8072&
    Private Const XTYP_DISCONNECT = &H80C2&
    Private Const XTYP_ERROR = &H8002&
    Private Const XTYP_EXECUTE = &H4050&
    Private Const XTYP_MASK = &HF0&
    Private Const XTYP_MONITOR = &H80F2&
    Private Const XTYP_POKE = &H4090&
    Private Const XTYP_REGISTER = &H80A2&
    Private Const XTYP_REQUEST = &H20B0&
    Private Const XTYP_SHIFT = 4
    Private Const XTYP_UNREGISTER = &H80D2&
    Private Const XTYP_WILDCONNECT = &H20E2&
    Private Const XTYP_XACT_COMPLETE = &H8080&

    Private Const CP_WINANSI = 1004             ' default codepage for windows & old DDE convs.
    Private Const CP_WINUNICODE = 1200
    Private Const CF_TEXT = 1
    Private Const CBF_SKIP_ALLNOTIFICATIONS As Integer = &H3C0000

    Private Const APPCLASS_MONITOR = &H1
    Private Const APPCMD_CLIENTONLY = &H10&

    Private Const MF_CALLBACKS = &H8000000
    Private Const MF_CONV = &H40000000
    Private Const MF_ERRORS = &H10000000
    Private Const MF_HSZ_INFO = &H1000000
    Private Const MF_LINKS = &H20000000
    Private Const MF_POSTMSGS = &H4000000
    Private Const MF_SENDMSGS = &H2000000

    Private Const TIMEOUT_ASYNC As Integer = 65535
    Private Const QID_SYNC As Integer = 65535

    ' DDE window message constants
    Private Const DDE_FACK                 As Integer = &H8000 ' positive acknowledgement
    Private Const DDE_FBUSY                As Integer = &H4000 ' the system was busy
    Private Const DDE_FNOTPROCESSED        As Integer = &H0    ' negative acknowledgement

    Private Const EC_ENABLEALL = 0


    ''' <summary>
    ''' The ANSI entry points are used for string-handle creation and queries, matching the
    ''' CP_WINANSI code page passed everywhere.
    ''' </summary>
    Private Declare Function DdeInitialize Lib "user32" Alias "DdeInitializeA" (ByRef pidInst As IntPtr, ByVal pfnCallback As DDE_CallbackDelegate, ByVal afCmd As Integer, ByVal ulRes As Integer) As Short
    Private Declare Function DdeUninitialize Lib "user32" (ByVal idInst As IntPtr) As Integer
    Private Declare Function DdeConnect Lib "user32" (ByVal idInst As IntPtr, ByVal hszService As IntPtr, ByVal hszTopic As IntPtr, ByRef pCC As CONVCONTEXT) As IntPtr
    Private Declare Function DdeDisconnect Lib "user32" (ByVal hConv As IntPtr) As Integer
    Private Declare Function DdeCreateStringHandle Lib "user32" Alias "DdeCreateStringHandleA" (ByVal idInst As IntPtr, ByVal psz As String, ByVal iCodePage As Integer) As IntPtr
    Private Declare Function DdeFreeStringHandle Lib "user32" (ByVal idInst As IntPtr, ByVal hsz As IntPtr) As Integer
    Private Declare Function DdeClientTransaction Lib "user32" (ByVal pData As String, ByVal cbData As Integer, ByVal hConv As IntPtr, ByVal hszItem As IntPtr, ByVal wFmt As Integer, ByVal wType As Integer, ByVal dwTimeout As Integer, ByVal pdwResult As Integer) As IntPtr
    Private Declare Function DdeGetData Lib "user32" (ByVal hData As IntPtr, ByVal pDst As String, ByVal cbMax As Integer, ByVal cbOff As Integer) As Integer
    Private Declare Function DdeQueryConvInfo Lib "user32" (ByVal hConv As IntPtr, ByVal idTransaction As IntPtr, ByVal pConvInfo As CONVINFO) As Integer
    Private Declare Function DdeQueryNextServer Lib "user32" (ByVal hConvList As IntPtr, ByVal hConvPrev As IntPtr) As Integer
    Private Declare Function DdeConnectList Lib "user32" (ByVal idInst As IntPtr, ByVal hszService As IntPtr, ByVal hszTopic As IntPtr, ByVal hConvList As IntPtr, ByVal pCC As CONVCONTEXT) As Integer
    Private Declare Function DdeDisconnectList Lib "user32" (ByVal hConvList As IntPtr) As Integer
    Private Declare Function DdeQueryString Lib "user32" Alias "DdeQueryStringA" (ByVal idInst As IntPtr, ByVal hsz As IntPtr, ByVal psz As String, ByVal cchMax As Integer, ByVal iCodePage As Integer) As Integer
    Private Declare Function DdeFreeDataHandle Lib "user32" (ByVal hData As IntPtr) As Integer
    Private Declare Function DdeGetLastError Lib "user32" (ByVal idInst As IntPtr) As Integer
    Private Declare Function DdeEnableCallback Lib "user32" (ByVal idInst As IntPtr, ByVal hConv As IntPtr, ByVal wCmd As Integer) As Integer

    ''' <summary>
    ''' Matches the native DDE callback signature, and the return value is the callback's answer for
    ''' that transaction.
    ''' </summary>
    Public Delegate Function DDE_CallbackDelegate(ByVal uType As Integer, ByVal uFmt As Integer, ByVal hConv As IntPtr, ByVal hszString1 As IntPtr, ByVal hszString2 As IntPtr, ByVal hData As IntPtr, ByVal dwData1 As Integer, ByVal dwData2 As Integer) As Integer

    ''' <summary>
    ''' Follows the native CONVCONTEXT layout. DDE_Connect fills only cb and iCodePage and leaves
    ''' the other fields zero.
    ''' </summary>
    Private Structure CONVCONTEXT
        Public cb As Integer
        Public wFlags As Integer
        Public wCountryID As Integer
        Public iCodePage As Integer
        Public dwLangID As Integer
        Public dwSecurity As Integer
        Public qos As SECURITY_QUALITY_OF_SERVICE
    End Structure

    Private Structure SECURITY_QUALITY_OF_SERVICE
        Public Length As Integer
        Public Impersonationlevel As Short
        Public ContextTrackingMode As Short
        Public EffectiveOnly As Integer
    End Structure

    Private Structure CONVINFO
        Public cb As Integer
        Public hUser As IntPtr
        Public hConvPartner As IntPtr
        Public hszSvcPartner As IntPtr
        Public hszServiceReq As IntPtr
        Public hszTopic As IntPtr
        Public hszItem As IntPtr
        Public wFmt As Integer
        Public wType As Integer
        Public wStatus As Integer
        Public wConvst As Integer
        Public wLastError As Integer
        Public hConvList As IntPtr
        Public ConvCtxt As CONVCONTEXT
        Public hwnd As IntPtr
        Public hwndPartner As IntPtr
    End Structure

    ''' <summary>
    ''' Initializes the instance without a service or topic. The caller must fill msService and
    ''' msTopic before any transaction will pass CheckData.
    ''' </summary>
    Public Sub New()
        DDE_Initialize()
    End Sub

    Public Sub New(ByVal sService As String, ByVal sTopic As String)
        Me.msService = sService
        Me.msTopic = sTopic
        DDE_Initialize()
    End Sub

    ''' <summary>
    ''' Disconnects and uninitializes, then suppresses finalization. A second call does nothing
    ''' further because DDE_Uninitialize skips handles that are already zero.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        DDE_Uninitialize()
        GC.SuppressFinalize(Me)
    End Sub

    Private Function DDE_Initialize() As Boolean
        DDE_Initialize = False
        mlInstID = IntPtr.Zero
        mDDE_Callback = AddressOf DDE_Callback
        ' The flags 0x6000010 are APPCMD_CLIENTONLY (0x10) plus MF_SENDMSGS (0x2000000) plus
        ' MF_POSTMSGS (0x4000000). The function returns True only when DdeInitialize reports no
        ' error.
        If DdeInitialize(mlInstID, mDDE_Callback, &H6000010, 0) <> DMLERR_NO_ERROR Then
            Call Dde_TranslateError()
        Else
            DDE_Initialize = True
        End If
    End Function

    ''' <summary>
    ''' Dispatches on the transaction type in uType. Only the advise-data and register branches do
    ''' any work.
    ''' </summary>
    Private Function DDE_Callback(ByVal uType As Integer, ByVal uFmt As Integer, ByVal hConv As IntPtr, ByVal hszString1 As IntPtr, ByVal hszString2 As IntPtr, ByVal hData As IntPtr, ByVal dwData1 As Integer, ByVal dwData2 As Integer) As Integer
        Dim iLong As Integer
        Dim sBuff As String

        Select Case uType
            ' DMLERR_UNADVACKTIMEOUT has the same value, 0x4010, as XTYP_ADVDATA, so this branch
            ' runs when an advise loop delivers new data for the item.
            Case DMLERR_UNADVACKTIMEOUT         'asynchronus ADVISE data transfer
                ' DdeGetData with no buffer and zero length returns the data size in bytes without
                ' copying anything. The next call then copies the data into a buffer of that size.
                iLong = DdeGetData(hData, Nothing, 0, 0)
                If iLong > 0 Then
                    ' The buffer matches the reported size, so all of the data is copied. For
                    ' example, 10 bytes of data give a 10-character buffer.
                    sBuff = Space(iLong)
                    iLong = DdeGetData(hData, sBuff, Len(sBuff), 0)
                    'Response in msValue
                    msValue = sBuff
                End If
                ' Returning DDE_FACK (0x8000) acknowledges the advise data to the server, and it
                ' is returned even when the data size was zero.
                Return DDE_FACK
            Case XTYP_ADVSTART, XTYP_ADVSTOP
            Case XTYP_CONNECT, XTYP_CONNECT_CONFIRM, XTYP_DISCONNECT
            Case XTYP_ERROR, XTYP_EXECUTE, XTYP_MASK, XTYP_MONITOR, XTYP_POKE
            Case XTYP_REGISTER                'DDE server registration of new service
                ' Uses the same size-then-copy pattern for the service name in hszString2. The
                ' copy gets iLong + 1 as its limit so the terminating null fits, so a 5-character
                ' name is queried with a limit of 6.
                iLong = DdeQueryString(mlInstID, hszString2, Nothing, 0, CP_WINANSI)
                sBuff = Space(iLong)
                DdeQueryString(mlInstID, hszString2, sBuff, iLong + 1, CP_WINANSI)
                sBuff = UCase(sBuff)
            Case XTYP_REQUEST, XTYP_SHIFT, XTYP_UNREGISTER, XTYP_WILDCONNECT, XTYP_XACT_COMPLETE
        End Select

        ' Every other transaction type gets 0 back, whether or not it was handled above.
        Return DMLERR_NO_ERROR

    End Function

    ''' <summary>
    ''' Sends msValue as an execute command. A missing service or topic shows a message box and
    ''' returns False. Otherwise the result is True only if the transaction returns a nonzero
    ''' handle.
    ''' </summary>
    Public Function Execute() As Boolean
        Dim lResult As IntPtr
        Dim bOK As Boolean = False

        If CheckData("Execute") Then
            ' No item is passed here, so only the service and topic handles are created.
            DDE_CreateStringHandles(msService, msTopic)
            ' An open conversation is reused, so the fresh service and topic handles matter only
            ' when a new conversation has to be opened.
            If mhDDEConv.Equals(IntPtr.Zero) Then
                mhDDEConv = DDE_Connect()
            End If
            If Not mhDDEConv.Equals(IntPtr.Zero) Then
                ' The byte count is the string length plus one, so the terminating null is sent
                ' too; for example, "[Open]" (6 characters) sends 7 bytes. There is no item
                ' handle, format 0 is used, and the call waits up to 2000 ms.
                lResult = DdeClientTransaction(msValue, Len(msValue) + 1, mhDDEConv, IntPtr.Zero, 0, XTYP_EXECUTE, 2000, 0)
                If Not lResult.Equals(IntPtr.Zero) Then
                    bOK = True
                Else
                    Call Dde_TranslateError()
                End If
            End If
            ' The handles are freed on every path after CheckData passes, including a failed
            ' connect, so they do not pile up across calls.
            Call DDE_FreeStringHandles()
        Else
            MsgBox("Please enter the required data for the transaction.")
        End If
        Return bOK
    End Function

    ''' <summary>
    ''' Stores the command in msValue before sending, so the command remains there after the call
    ''' returns.
    ''' </summary>
    Public Function Execute(ByVal sCommand As String) As Boolean
        Me.msValue = sCommand
        Return Execute()
    End Function

    ''' <summary>
    ''' Validates by transaction name, and any name not listed returns False. Execute needs a
    ''' non-empty service and topic. Poke, Request and Advise also need msItem to differ from the
    ''' literal "&lt;None&gt;".
    ''' </summary>
    Private Function CheckData(ByVal sCommand As String) As Boolean
        Dim bOK As Boolean = False

        Select Case sCommand
            Case "Execute"
                If (msService <> "") And (msTopic <> "") Then
                    bOK = True
                End If

            Case "Poke", "Request", "Advise"
                If (msService <> "") And (msTopic <> "") And (msItem <> "<None>") Then
                    bOK = True
                End If
        End Select
        Return bOK
    End Function

    'setup strings for conversations/transactions
    Private Sub DDE_CreateStringHandles(ByRef sTheService As String, ByRef sTheTopic As String, Optional ByRef sTheItem As String = "")
        ' New handles overwrite the fields without freeing the old ones, so each create must be
        ' paired with DDE_FreeStringHandles before the next create.
        mhService = DdeCreateStringHandle(mlInstID, sTheService, CP_WINANSI)
        mhTopic = DdeCreateStringHandle(mlInstID, sTheTopic, CP_WINANSI)
        'Item is not always present
        If sTheItem <> "" Then
            ' The parameter decides whether an item handle is built, but the handle is made from
            ' msItem. Every caller passes msItem, so both refer to the same text.
            mhItem = DdeCreateStringHandle(mlInstID, msItem, CP_WINANSI)
        End If
    End Sub

    'begin conversation with DDE-enabled application
    Private Function DDE_Connect() As IntPtr
        Dim udtCC As CONVCONTEXT
        udtCC.iCodePage = CP_WINANSI
        ' Len on the structure gives its byte size, which DdeConnect reads from cb. The function
        ' returns the conversation handle, or zero after fetching the error code.
        udtCC.cb = Len(udtCC)

        Dim vConversation As IntPtr = IntPtr.Zero
        vConversation = DdeConnect(mlInstID, mhService, mhTopic, udtCC)
        If Not vConversation.Equals(IntPtr.Zero) Then
        Else
            Call Dde_TranslateError()
        End If
        Return vConversation
    End Function

    ''' <summary>
    ''' Frees the handles made by DDE_CreateStringHandles. The topic handle is freed only together
    ''' with the service handle, since both are always created together.
    ''' </summary>
    Private Sub DDE_FreeStringHandles()
        'Check if conversation isn't active
        If Not mhService.Equals(IntPtr.Zero) Then
            DdeFreeStringHandle(mlInstID, mhService)
            DdeFreeStringHandle(mlInstID, mhTopic)
        End If
        'DDE_Item is only used in Advise, Poke and Request commands
        If Not mhItem.Equals(IntPtr.Zero) Then
            DdeFreeStringHandle(mlInstID, mhItem)
        End If
        ' Zeroing the fields lets the checks above skip already-freed handles on the next call.
        mhService = IntPtr.Zero
        mhTopic = IntPtr.Zero
        mhItem = IntPtr.Zero
    End Sub

    ''' <summary>
    ''' The conversation is disconnected while the instance is still valid, and only then is the
    ''' instance released. Returns True only when DdeUninitialize succeeds.
    ''' </summary>
    Private Function DDE_Uninitialize() As Boolean
        'Check if conversation is active
        If Not mhDDEConv.Equals(IntPtr.Zero) Then
            DDE_Disconnect()
        End If
        If Not mlInstID.Equals(IntPtr.Zero) Then
            If DdeUninitialize(mlInstID) Then
                DDE_Uninitialize = True
            Else
                Call Dde_TranslateError()
            End If
            ' Cleared even on failure, so a later Dispose never uninitializes the same instance
            ' twice.
            mlInstID = IntPtr.Zero
        End If
    End Function

    Private Sub DDE_Disconnect()
        If Not mhDDEConv.Equals(IntPtr.Zero) Then
            If DdeDisconnect(mhDDEConv) Then
            Else
                Call Dde_TranslateError()
            End If
            ' Cleared even if DdeDisconnect fails, so the next transaction opens a fresh
            ' conversation.
            mhDDEConv = IntPtr.Zero
        End If
    End Sub

    ''' <summary>
    ''' Requests msItem in CF_TEXT format and stores the reply in msValue. Returns True only when a
    ''' data handle comes back.
    ''' </summary>
    Public Function Request() As Boolean
        Dim bOk As Boolean = False
        Dim lResult As IntPtr
        Dim hData As IntPtr

        If CheckData("Request") Then
            DDE_CreateStringHandles(msService, msTopic, msItem)
            If mhDDEConv.Equals(IntPtr.Zero) Then mhDDEConv = DDE_Connect()
            If Not mhDDEConv.Equals(IntPtr.Zero) Then
                ' A request carries no outgoing data, so the buffer is zero with length zero. The
                ' returned handle holds the reply.
                lResult = DdeClientTransaction(0, 0, mhDDEConv, mhItem, CF_TEXT, XTYP_REQUEST, 2000, 0)
                If Not lResult.Equals(IntPtr.Zero) Then
                    'assign returned data
                    Dim lResponse As Long
                    Dim sBuff As String
                    ' Size query first, then the copy; for example, a 12-byte reply produces a
                    ' 12-character buffer filled from the ANSI bytes.
                    lResponse = DdeGetData(lResult, Nothing, 0, 0)
                    sBuff = Space(lResponse)
                    lResponse = DdeGetData(lResult, sBuff, Len(sBuff), 0)
                    msValue = sBuff
                    ' The handle returned by this synchronous request is released once its text
                    ' has been copied into msValue.
                    DdeFreeDataHandle(lResult)
                    bOk = True
                Else
                    Call Dde_TranslateError()
                End If
            End If
            DDE_FreeStringHandles()
        Else
            MsgBox("Please enter the required data for the transaction.")
        End If
        Return bOk
    End Function

    ''' <summary>
    ''' Every failed DDE call reports through this routine, which reads the instance's last error
    ''' code with DdeGetLastError.
    ''' </summary>
    Private Sub Dde_TranslateError()
        Dim lError As Long
        lError = DdeGetLastError(mlInstID)

        Select Case lError
            Case DMLERR_NO_ERROR
            Case DMLERR_ADVACKTIMEOUT
            Case DMLERR_BUSY            '00004001
            Case DMLERR_DATAACKTIMEOUT
            Case DMLERR_DLL_NOT_INITIALIZED
            Case DMLERR_DLL_USAGE
            Case DMLERR_EXECACKTIMEOUT
            Case DMLERR_INVALIDPARAMETER
            Case DMLERR_LOW_MEMORY
            Case DMLERR_MEMORY_ERROR
            Case DMLERR_NOTPROCESSED                     '00004009
            Case DMLERR_NO_CONV_ESTABLISHED
            Case DMLERR_POKEACKTIMEOUT
            Case DMLERR_POSTMSG_FAILED
            Case DMLERR_REENTRANCY
            Case DMLERR_SERVER_DIED
            Case DMLERR_SYS_ERROR
            Case DMLERR_UNADVACKTIMEOUT
            Case DMLERR_UNFOUND_QUEUE_ID
        End Select
    End Sub

    ''' <summary>
    ''' Sends msValue to msItem as CF_TEXT. Returns True only when the transaction returns a nonzero
    ''' handle.
    ''' </summary>
    Public Function Poke() As Boolean
        Dim lResult As IntPtr
        Dim bOk As Boolean = False

        If CheckData("Poke") Then
            DDE_CreateStringHandles(msService, msTopic, msItem)
            If mhDDEConv.Equals(IntPtr.Zero) Then
                mhDDEConv = DDE_Connect()
            End If
            If Not mhDDEConv.Equals(IntPtr.Zero) Then
                ' The length passed here is Len(msValue), with no extra byte for a terminator.
                lResult = DdeClientTransaction(msValue, Len(msValue), mhDDEConv, mhItem, CF_TEXT, XTYP_POKE, 2000, 0)
                If Not lResult.Equals(IntPtr.Zero) Then
                    bOk = True
                Else
                    Call Dde_TranslateError()
                End If
            End If
            Call DDE_FreeStringHandles()
        Else
            MsgBox("Please enter the required data for the transaction.")
        End If
        Return bOk
    End Function

    ''' <summary>
    ''' A missing field shows a message box and returns False. mbAdvise changes only when the advise
    ''' loop actually starts.
    ''' </summary>
    Public Function StartAdvise() As Boolean
        StartAdvise = False

        If CheckData("Advise") Then
            If DDE_StartAdvise Then
                mbAdvise = True
                StartAdvise = True
            End If
        Else
            MsgBox("Please enter the required data for the transaction.")
        End If
    End Function

    ''' <summary>
    ''' Once the loop starts, new item values arrive through DDE_Callback into msValue, not as
    ''' return values.
    ''' </summary>
    Private Function DDE_StartAdvise() As Boolean
        DDE_CreateStringHandles(msService, msTopic, msItem)
        If mhDDEConv.Equals(IntPtr.Zero) Then
            mhDDEConv = DDE_Connect()
        End If

        Dim lResult As IntPtr
        Dim lResponse As Long

        If Not mhDDEConv.Equals(IntPtr.Zero) Then
            ' A nonzero result from XTYP_ADVSTART means the server accepted the advise loop for
            ' the item.
            lResult = DdeClientTransaction(0, 0, mhDDEConv, mhItem, CF_TEXT, XTYP_ADVSTART, 2000, lResponse)
            If Not lResult.Equals(IntPtr.Zero) Then
                DDE_StartAdvise = True
            End If
        End If
        ' The string handles are freed whether or not the loop started. The conversation stays
        ' open so advise data can keep arriving.
        Call DDE_FreeStringHandles()
    End Function

    ''' <summary>
    ''' Mirrors StartAdvise: the same field check, and mbAdvise is cleared only when the stop
    ''' succeeds.
    ''' </summary>
    Public Function StopAdvise() As Boolean
        StopAdvise = False

        If CheckData("Advise") Then
            If DDE_StopAdvise Then
                mbAdvise = False
                StopAdvise = True
            End If
        Else
            MsgBox("Please enter the required data for the transaction.")
        End If
    End Function

    ''' <summary>
    ''' Unlike the other transactions, this never connects, so with no open conversation it returns
    ''' False.
    ''' </summary>
    Private Function DDE_StopAdvise() As Boolean
        DDE_CreateStringHandles(msService, msTopic, msItem)
        Dim lResult As IntPtr
        Dim lResponse As Long

        If Not mhDDEConv.Equals(IntPtr.Zero) Then
            lResult = DdeClientTransaction(0, 0, mhDDEConv, mhItem, CF_TEXT, XTYP_ADVSTOP, 2000, lResponse)
            If Not lResult.Equals(IntPtr.Zero) Then
                DDE_StopAdvise = True
            End If
        End If
        Call DDE_FreeStringHandles()
    End Function
End Class
