Module modSlingShot2
    ''' <summary>
    ''' Reset to 0 on every connect, so it counts updates for the current connection only.
    ''' </summary>
    Public SLS_receivedUpdateCount As Long = 0
    'Constant declarations from SGX_QUOTE.h

    Public Const FID_SGX_Code As Integer = 1 ' 1, old field, kept for backward compatibility
    ''' <summary>
    ''' These SGX ids share numbers with the IDX and FF sets below, such as 1 and 201. An id means
    ''' nothing without the service it is sent with.
    ''' </summary>
    Public Const FID_SGX_Open_Inrst As Integer = 2
    Public Const FID_SGX_PrevClose As Integer = 3
    Public Const FID_SGX_Year As Integer = 4
    Public Const FID_SGX_Month As Integer = 5
    Public Const FID_SGX_Day As Integer = 6
    Public Const FID_SGX_Poems As Integer = 7
    Public Const FID_SGX_ContractType As Integer = 8 ' idx/stk
    Public Const FID_SGX_ContractName As Integer = 9
    Public Const FID_SGX_Dec As Integer = 10
    Public Const FID_SGX_Last As Integer = 11
    Public Const FID_SGX_Open As Integer = 12
    Public Const FID_SGX_High As Integer = 13
    Public Const FID_SGX_Low_NoUse As Integer = 14
    Public Const FID_SGX_SettlePrice As Integer = 15
    Public Const FID_SGX_LastVol As Integer = 16
    Public Const FID_SGX_Turnover As Integer = 17
    ''' <summary>
    ''' The five-level blocks are consecutive, so level n is the level-1 id plus n - 1. For example,
    ''' bid price level 3 is 18 + 2 = 20.
    ''' </summary>
    Public Const FID_SGX_Bid_P_1 As Integer = 18
    Public Const FID_SGX_Bid_P_2 As Integer = 19
    Public Const FID_SGX_Bid_P_3 As Integer = 20
    Public Const FID_SGX_Bid_P_4 As Integer = 21
    Public Const FID_SGX_Bid_P_5 As Integer = 22
    Public Const FID_SGX_Ask_P_1 As Integer = 23
    Public Const FID_SGX_Ask_P_2 As Integer = 24
    Public Const FID_SGX_Ask_P_3 As Integer = 25
    Public Const FID_SGX_Ask_P_4 As Integer = 26
    Public Const FID_SGX_Ask_P_5 As Integer = 27
    Public Const FID_SGX_Bid_Q_1 As Integer = 28
    Public Const FID_SGX_Bid_Q_2 As Integer = 29
    Public Const FID_SGX_Bid_Q_3 As Integer = 30
    Public Const FID_SGX_Bid_Q_4 As Integer = 31
    Public Const FID_SGX_Bid_Q_5 As Integer = 32
    Public Const FID_SGX_Ask_Q_1 As Integer = 33
    Public Const FID_SGX_Ask_Q_2 As Integer = 34
    Public Const FID_SGX_Ask_Q_3 As Integer = 35
    Public Const FID_SGX_Ask_Q_4 As Integer = 36
    Public Const FID_SGX_Ask_Q_5 As Integer = 37
    Public Const FID_SGX_Open_Bal As Integer = 38
    Public Const FID_SGX_Pre_Close_2 As Integer = 39
    Public Const FID_SGX_Change As Integer = 40
    Public Const FID_SGX_Low As Integer = 41
    Public Const FID_SGX_Type As Integer = 42
    Public Const FID_SGX_ChiType As Integer = 43
    Public Const FID_SGX_Pre_Change As Integer = 44

    ' Time fields
    Public Const FID_SGX_Time As Integer = 201


    ' 20 position buy/sell price (BK)
    Public Const FID_20PDBIDPRC0_BEGIN As Integer = 301
    ''' <summary>
    ''' Each 20-position block starts 100 ids after the previous one, so a block holds at most 100
    ''' ids before it runs into the next.
    ''' </summary>
    Public Const FID_20PDBIDQTY0_BEGIN As Integer = 401
    Public Const FID_20PDBIDORD0_BEGIN As Integer = 501
    Public Const FID_20PDASKPRC0_BEGIN As Integer = 601
    Public Const FID_20PDASKQTY0_BEGIN As Integer = 701
    Public Const FID_20PDASKORD0_BEGIN As Integer = 801

    ' 20 position buy/sell price (BK)
    Public Const FID_20PDBID20QTY As Integer = 901
    Public Const FID_20PDASK20QTY As Integer = 902
    Public Const FID_20PDBID20ORD As Integer = 903
    Public Const FID_20PDASK20ORD As Integer = 904
    Public Const FID_20PDBIDTOTQTY As Integer = 911
    Public Const FID_20PDASKTOTQTY As Integer = 912
    Public Const FID_20PDBIDTOTORD As Integer = 913
    Public Const FID_20PDASKTOTORD As Integer = 914


    'Additional Constants from IDX_QUOTE.h

    Public Const FID_IDX_Code As Integer = 1 ' , old field, kept for backward compatibility
    Public Const FID_IDX_PrevClose As Integer = 2 ' , from fid 33
    Public Const FID_IDX_Last As Integer = 3 ' , from fid 34
    Public Const FID_IDX_Bid As Integer = 4 ' , from fid 49
    Public Const FID_IDX_Ask As Integer = 5 ' , from fid 50
    Public Const FID_IDX_Weighted As Integer = 6 ' , from fid 56
    Public Const FID_IDX_Status As Integer = 7 ' , from fid 37, new or changed
    Public Const FID_IDX_Name As Integer = 8 ' , from fid 16

    'Time Fields
    Public Const FID_IDX_Time As Integer = 201

    'Additional Constants from FF_QUOTE.h

    Public Const FID_FF_CompanyName As Integer = 1
    Public Const FID_FF_Code As Integer = 3
    Public Const FID_FF_Market As Integer = 4


    ' FID_FF_Ask_P 63 - 69, Order price for Ask 1 ~7
    ' FID_FF_Bid_P 56 - 62, Order price for Bid 1 ~7
    Public Const FID_FF_Bid_P_1 As Integer = 5
    ''' <summary>
    ''' Levels 1 to 3 are scattered, so they cannot be reached by offset. Levels 4 to 10 are
    ''' consecutive: bid price n = 52 + n, bid qty n = 66 + n, ask price n = 59 + n, ask qty n = 73
    ''' + n. For example, bid price 4 is 56 and 10 is 62.
    ''' </summary>
    Public Const FID_FF_Bid_P_2 As Integer = 33
    Public Const FID_FF_Bid_P_3 As Integer = 34
    Public Const FID_FF_Bid_P_4 As Integer = 56  'new pos
    Public Const FID_FF_Bid_P_5 As Integer = 57  'new pos
    Public Const FID_FF_Bid_P_6 As Integer = 58  'new pos
    Public Const FID_FF_Bid_P_7 As Integer = 59  'new pos
    Public Const FID_FF_Bid_P_8 As Integer = 60  'new pos
    Public Const FID_FF_Bid_P_9 As Integer = 61  'new pos
    Public Const FID_FF_Bid_P_10 As Integer = 62 'new pos
    Public Const FID_FF_Bid_Q_1 As Integer = 15
    Public Const FID_FF_Bid_Q_2 As Integer = 37
    Public Const FID_FF_Bid_Q_3 As Integer = 38
    Public Const FID_FF_Bid_Q_4 As Integer = 70 'new pos
    Public Const FID_FF_Bid_Q_5 As Integer = 71 'new pos
    Public Const FID_FF_Bid_Q_6 As Integer = 72 'new pos
    Public Const FID_FF_Bid_Q_7 As Integer = 73 'new pos
    Public Const FID_FF_Bid_Q_8 As Integer = 74 'new pos
    Public Const FID_FF_Bid_Q_9 As Integer = 75 'new pos
    Public Const FID_FF_Bid_Q_10 As Integer = 76 'new pos
    Public Const FID_FF_Ask_P_1 As Integer = 6
    Public Const FID_FF_Ask_P_2 As Integer = 35
    Public Const FID_FF_Ask_P_3 As Integer = 36
    Public Const FID_FF_Ask_P_4 As Integer = 63 'new pos
    Public Const FID_FF_Ask_P_5 As Integer = 64 'new pos
    Public Const FID_FF_Ask_P_6 As Integer = 65 'new pos
    Public Const FID_FF_Ask_P_7 As Integer = 66 'new pos
    Public Const FID_FF_Ask_P_8 As Integer = 67 'new pos
    Public Const FID_FF_Ask_P_9 As Integer = 68 'new pos
    Public Const FID_FF_Ask_P_10 As Integer = 69 'new pos
    Public Const FID_FF_Ask_Q_1 As Integer = 16
    Public Const FID_FF_Ask_Q_2 As Integer = 39
    Public Const FID_FF_Ask_Q_3 As Integer = 40
    Public Const FID_FF_Ask_Q_4 As Integer = 77 'new pos
    Public Const FID_FF_Ask_Q_5 As Integer = 78 'new pos
    Public Const FID_FF_Ask_Q_6 As Integer = 79 'new pos
    Public Const FID_FF_Ask_Q_7 As Integer = 80 'new pos
    Public Const FID_FF_Ask_Q_8 As Integer = 81 'new pos
    Public Const FID_FF_Ask_Q_9 As Integer = 82 'new pos
    Public Const FID_FF_Ask_Q_10 As Integer = 83 'new pos

    Public Const FID_FF_High As Integer = 7
    Public Const FID_FF_Low As Integer = 8
    Public Const FID_FF_Last As Integer = 9
    Public Const FID_FF_Open As Integer = 13
    Public Const FID_FF_Month As Integer = 30
    Public Const FID_FF_Year As Integer = 31
    Public Const FID_FF_Time As Integer = 47
    Public Const FID_FF_Turnover As Integer = 51  ' turnover
    Public Const FID_FF_Change As Integer = 11    ' change from prev. close

    'Additional Constants from xx_ALERT.h

    Public Const FID_FA_MESSAGE As Integer = 1
    ''' <summary>
    ''' Same number as FID_FA_MESSAGE. The two are told apart only by the service they come from.
    ''' </summary>
    Public Const FID_FFA_MESSAGE As Integer = 1

    Public Delegate Sub FieldListUpdateCallBack(ByVal conID As Integer, ByVal svcName As String, ByVal key As String, ByVal listOfValues As String, ByVal separator As String, ByVal state As Integer)
    Public Delegate Sub StatusCallBack(ByVal conID As Integer, ByVal State As Integer, ByVal stateTxt As String)
    ''' <summary>
    ''' Fid is a Short here, so the native side reports field ids in the 16-bit range only.
    ''' </summary>
    Public Delegate Sub UpdateCallBack(ByVal conID As Integer, ByVal SvcName As String, ByVal Key As String, ByVal Fid As Short, ByVal Value As String, ByVal State As Short, ByVal Offset As Short, ByVal Flags As Integer)

    ''' <summary>
    ''' Declare statements without Auto or Unicode pass strings as ANSI, so characters outside the
    ''' system code page do not survive in service names and keys.
    ''' </summary>
    Public Declare Function ConnectService Lib "SLCClientAPI.dll" (ByVal SvcStr As String, ByVal StrProxy As String) As Integer
    Public Declare Sub DisconnectService Lib "SLCClientAPI.dll" (ByVal SvcId As Integer)
    Public Declare Sub SetStatus Lib "SLCClientAPI.dll" (ByVal SvcId As Integer, ByVal callbackaddress As StatusCallBack)
    Public Declare Function GetState Lib "SLCClientAPI.dll" (ByVal SvcId As Integer) As Integer
    Public Declare Function GetFieldList Lib "SLCClientAPI.dll" (ByVal conID As Integer, ByVal svcStr As String, ByVal key As String, ByVal callBackAddress As FieldListUpdateCallBack) As Boolean
    Public Declare Function MonitorRecord Lib "SLCClientAPI.dll" (ByVal SvcId As Integer, ByVal StrSvc As String, ByVal StrKey As String, ByVal numFid As Integer, ByRef FirstFid As Integer) As Integer
    Public Declare Function UnmonitorRecord Lib "SLCClientAPI.dll" (ByVal SvcId As Integer, ByVal StrSvc As String, ByVal StrKey As String, ByVal numFid As Integer, ByRef FirstFid As Integer) As Integer
    Public Declare Function MonitorField Lib "SLCClientAPI.dll" (ByVal SvcId As Integer, ByVal StrSvc As String, ByVal StrKey As String, ByVal Fid As Integer) As Integer
    ''' <summary>
    ''' The field id is a Short here, unlike the Integer in MonitorField. An id above 32767 can be
    ''' monitored but cannot be passed to this call.
    ''' </summary>
    Public Declare Function UnMonitorField Lib "SLCClientAPI.dll" (ByVal ConId As Integer, ByVal SvcStr As String, ByVal StrKey As String, ByVal fieldId As Short) As Integer
    Public Declare Sub SetFieldUpdateCallbackHandler Lib "SLCClientAPI.dll" (ByVal callbackaddr As UpdateCallBack)
    Public Declare Function PauseUpdate Lib "SLCClientAPI.dll" (ByVal SvcId As Integer, ByVal StrSvc As String, ByVal StrKey As String) As Integer
    Public Declare Function ResumeUpdate Lib "SLCClientAPI.dll" (ByVal SvcId As Integer, ByVal StrSvc As String, ByVal StrKey As String) As Integer

    ''' <summary>
    ''' Connect SlingShot Gui library to the system and returns a reference ID
    ''' </summary>
    ''' <param name="SvcStr"></param>
    ''' <returns>the ConID</returns>
    ''' <remarks></remarks>
    Public Function SLS_ConnectWDS(ByVal SvcStr As String, ByVal StrProxy As String) As Integer
        Dim ConID As Integer
        SLS_receivedUpdateCount = 0
        ConID = ConnectService(SvcStr, StrProxy)
        Return ConID
    End Function
    ''' <summary>
    ''' Disconnect without a return value
    ''' </summary>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Public Sub SLS_DisconnectWDS(ByVal id As Integer)
        DisconnectService(id)
    End Sub
    ''' <summary>
    ''' Monitor a field with field id
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="SvcStr"></param>
    ''' <param name="StrKey"></param>
    ''' <param name="Fid"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SLS_MonitorField(ByVal id As Integer, ByVal StrSvc As String, ByVal StrKey As String, ByVal Fid As Integer) As Integer
        Dim returnCode As Integer = 0
        Try
            ' On an exception the error goes only to the console, and the function returns 0.
            returnCode = MonitorField(id, StrSvc, StrKey, Fid)
        Catch e As Exception
            Console.WriteLine(e)
        End Try
        Return returnCode
    End Function
    ''' <summary>
    ''' Sets the call back address
    ''' Warning, we have to KEEP this in a global variable as the GC will remove the address 
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="address"></param>
    ''' <remarks></remarks>
    Private m_myStatusCallBack As StatusCallBack
    ''' <summary>
    ''' The delegate must outlive every native status call. Each call overwrites the stored one, so
    ''' only the latest delegate is kept alive, and the native side must no longer use an earlier
    ''' one.
    ''' </summary>
    Public Sub SLS_SetStatus(ByVal id As Integer, ByVal address As StatusCallBack)
        m_myStatusCallBack = address
        SetStatus(id, m_myStatusCallBack)
    End Sub
    ''' <summary>
    ''' Sets the SlingShot update for all monitores records
    ''' Returns true on success, FALSE on failure
    ''' </summary>
    ''' <param name="address"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private m_myUpdateCallBack As UpdateCallBack
    Public Function SLS_SetUpdateCallBack(ByVal address As UpdateCallBack) As Boolean
        ' Stored before it is registered, so the delegate is rooted while native code still holds
        ' its pointer. The handler is global, not per connection, and a second call replaces the
        ' first.
        m_myUpdateCallBack = address
        SetFieldUpdateCallbackHandler(m_myUpdateCallBack)
        Return True
    End Function
    ''' <summary>
    ''' Like the status and update handlers, this delegate is held here so the garbage collector
    ''' does not free it while the native library can still call it back.
    ''' </summary>
    Private m_myFieldListUpdateCallBack As FieldListUpdateCallBack
    Public Function SLS_GetListOfFields(ByVal id As Integer, ByVal svcStr As String, ByVal key As String, ByVal address As FieldListUpdateCallBack) As Boolean
        m_myFieldListUpdateCallBack = address
        ' The native result is returned to the caller.
        Return GetFieldList(id, svcStr, key, m_myFieldListUpdateCallBack)
    End Function
    ''' <summary>
    ''' Monitors a record(contract), if no fields are specified it defaults to ALL fields avaliable, 
    ''' a call back function is called each time the record is updated.
    ''' On success Returns e_CODE_OK otherwise one of the ERROR CODES 
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="StrSvc"></param>
    ''' <param name="StrKey"></param>
    ''' <param name="fields"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SLS_MonitorRecord(ByVal id As Integer, ByVal StrSvc As String, ByVal StrKey As String, ByRef fields As Integer()) As Integer
        Try
            ' Passing fields(0) ByRef hands the native side the address of the first element, and
            ' it reads fields.Length consecutive Integers from there. An empty array passes no
            ' fields, which requests all fields.
            If fields.Length = 0 Then
                Dim noFid As Integer = 0
                Return MonitorRecord(id, StrSvc, StrKey, 0, noFid)
            End If
            Return MonitorRecord(id, StrSvc, StrKey, fields.Length, fields(0))
        Catch e As Exception
            writeErrorLog("modSlingShot2", "SLS_MonitorRecord", e, StrSvc, StrKey, True)
        End Try
    End Function
    ''' <summary>
    ''' UnMonitors a record(contract), if no fields are specified it defaults to ALL fields avaliable
    ''' Returns e_CODE_OK otherwise one of the ERROR CODES 
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="StrSvc"></param>
    ''' <param name="StrKey"></param>
    ''' <param name="fields"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SLS_UnMonitorRecord(ByVal id As Integer, ByVal StrSvc As String, ByVal StrKey As String, ByRef fields As Integer()) As Integer
        Try
            ' Same layout rule as SLS_MonitorRecord. An empty array passes no fields, for all fields.
            If fields.Length = 0 Then
                Dim noFid As Integer = 0
                Return UnmonitorRecord(id, StrSvc, StrKey, 0, noFid)
            End If
            Return UnmonitorRecord(id, StrSvc, StrKey, fields.Length, fields(0))
        Catch e As Exception
            writeErrorLog("modSlingShot2", "SLS_UnMonitorRecord", e, StrSvc, StrKey, True)
        End Try
    End Function
    ''' <summary>
    ''' Unmonitor a field with field id, 
    ''' This is useful for various sub-record structue specifying the list of fields
    ''' Returns e_CODE_OK for success, or ERROR CODES on failures
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="SvcStr"></param>
    ''' <param name="StrKey"></param>
    ''' <param name="fieldId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SLS_UnMonitorField(ByVal id As Integer, ByVal SvcStr As String, ByVal StrKey As String, ByVal fieldId As Short) As Integer
        Dim ret As Integer
        ret = UnMonitorField(id, SvcStr, StrKey, fieldId)
        Return ret

    End Function
    ''' <summary>
    ''' Pause updating from the server
    ''' PROBABLY DOESNT WORK
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="SvcStr"></param>
    ''' <param name="StrKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SLS_PauseUpdate(ByVal id As Integer, ByVal SvcStr As String, ByVal StrKey As String) As Integer
        Try
            Console.WriteLine(id & " " & SvcStr & " " & StrKey)
        Catch e As Exception
            writeErrorLog("modSlingShot2", "SLS_PauseUpdate", e, "", "", True)
        End Try
    End Function
    ''' <summary>
    ''' ResumeUpdate pause updating from the server
    ''' PROBABLY DOESNT WORK
    ''' </summary>
    ''' <param name="id"></param>
    ''' <param name="SvcStr"></param>
    ''' <param name="StrKey"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SLS_ResumeUpdate(ByVal id As Integer, ByVal SvcStr As String, ByVal StrKey As String) As Integer
        Try
            ' The native return code is passed back to the caller.
            Return ResumeUpdate(id, SvcStr, StrKey)
        Catch e As Exception
            writeErrorLog("modSlingShot2", "SLS_ResumeUpdate", e, "", "", True)
        End Try
    End Function

End Module
