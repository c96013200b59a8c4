' Loads per-login permissions, screen settings and reference contract lists from the LF and FF web
' services into module-level state shared with modFrmMain and ContractInformation. Each routine
' gets a service instance from getInstance, fetches a delimited string, usually uppercases and
' splits it, and fills flags, Hashtables or Collections keyed by the text. Failures are caught and
' passed to writeErrorLog rather than raised, so a failed step leaves its target at the freshly
' reset or earlier value. Order matters: initDefaultContractFF fills defaultContractsFF, which
' initTradeContractFF reads when FF is disabled, and getFFSpread reads the table built by
' initFFContractSpreadTable.
Option Strict Off
Option Explicit On
Partial Module modMainForm


    ''' <summary>
    ''' Does nothing unless isLoginSuccess is set. Each service call sits in its own Try, so one
    ''' failing call is logged and the remaining permissions are still loaded; the outer Try only
    ''' catches errors outside those blocks, such as getInstance failing.
    ''' </summary>
    Public Sub initializeLogin()
        'Function: Initialize Login, get accounts info and hashtable for account info
        'Date: 20100610

        Dim ctr As Long
        Dim millAccStr As String
        Dim millAccArr() As String
        Dim webConnLF As RM_FATS.RMService
        Dim webConnFF As RM_FF.RMService


        Try
            webConnLF = modConnector_LF.getInstance
            If isLoginSuccess Then
                'get SPECIAL_PRIVILEGE
                Try
                    ' The reply is positional. Field 0 is OCO, 1 is chart, 2 is AO, 3 is LF
                    ' trading, 4 is FF trading and 5 is the bulk cancel count. For example, fields
                    ' T, F, T, T, F, 5 enable OCO, AO and LF trading, disable chart and FF, and
                    ' set bulkCancelNumber to 5.
                    millAccStr = webConnLF.GetPermission(loginAccount)
                    ' Uppercasing lets a lowercase "t" count as enabled in the comparisons below.
                    millAccStr = UCase(millAccStr)
                    millAccArr = Split(millAccStr, modConnector_LF.delimiter)

                    ' Each UBound guard makes a short reply turn the missing flags off instead of
                    ' indexing past the array. If a step throws partway, the flags already set
                    ' keep their new values and the later ones keep their old values.
                    If UBound(millAccArr) > -1 AndAlso millAccArr(0) = "T" Then
                        isSpecialFunctionOCOEnabled = True
                    Else
                        isSpecialFunctionOCOEnabled = False
                    End If
                    If UBound(millAccArr) > 0 AndAlso millAccArr(1) = "T" Then
                        isChartEnabled = True
                    Else
                        isChartEnabled = False
                    End If
                    If UBound(millAccArr) > 1 AndAlso millAccArr(2) = "T" Then
                        isAOAllowed = True
                    Else
                        isAOAllowed = False
                    End If

                    If UBound(millAccArr) > 2 AndAlso millAccArr(3) = "T" Then
                        isLFTradable = True
                    Else
                        isLFTradable = False
                    End If

                    If UBound(millAccArr) > 3 AndAlso millAccArr(4) = "T" Then
                        isFFTradable = True
                        ' The FF price button is only ever shown here; a false flag does not hide
                        ' it.
                        modFrmMain.butRecFFPrice.Visible = True
                    Else
                        isFFTradable = False
                    End If

                    If UBound(millAccArr) > 4 Then
                        ' Integer.Parse throws on a non-numeric field, which jumps to the catch
                        ' and leaves bulkCancelNumber unchanged.
                        bulkCancelNumber = Integer.Parse(millAccArr(5))
                    Else
                        bulkCancelNumber = 0
                    End If

                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "GetPermission", "", True)
                End Try
                isTickEnabled = True
                'get 20 price
                If isLFTradable Then
                    is20PriceDepthEnabled = True
                Else
                    is20PriceDepthEnabled = False
                End If

                'get supervisor
                Try
                    millAccStr = webConnLF.CheckSupervisor(loginAccount)
                    ' Unlike GetPermission, this reply is not uppercased, so only an exact "T"
                    ' grants supervisor. Only supervisors get initApproveLogFile.
                    If millAccStr = "T" Then
                        isSupervisor = True
                        initApproveLogFile()
                    Else
                        isSupervisor = False
                    End If
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "CheckSupervisor", "", True)
                End Try

                'get chart permission
                Try
                    millAccStr = webConnLF.AllowLFAdvChart(loginAccount)
                    millAccArr = Split(millAccStr, modConnector_LF.delimiter)

                    ' When field 0 is T, both chart buttons are moved into Label_Panel, so the
                    ' Location values that follow are relative to that panel rather than to the
                    ' form.
                    If UBound(millAccArr) > -1 AndAlso millAccArr(0) = "T" Then
                        modFrmMain.Label_Panel.Width = 656
                        modFrmMain.Label_Panel.Height = 496
                        'MODIFY CHART LOCATION SIZE AND PANEL SHIFT 20110914
                        modFrmMain.Label_Panel.Visible = True
                        modFrmMain.ButAdvFutChart.Visible = True
                        modFrmMain.ButAdvFutChart.Parent = modFrmMain.Label_Panel
                        modFrmMain.ButBasFutChart.Parent = modFrmMain.Label_Panel
                        modFrmMain.ButBasFutChart.Location = New System.Drawing.Point(248, 164)
                        modFrmMain.ButAdvFutChart.Size = New System.Drawing.Size(188, 48)
                        modFrmMain.ButAdvFutChart.Location = New System.Drawing.Point(232, 100)
                    Else
                        modFrmMain.ButAdvFutChart.Visible = False
                        modFrmMain.ButBasFutChart.Visible = False
                    End If

                    If UBound(millAccArr) > 0 Then
                        ' Field 1 holds a "*"-separated list that becomes the AdvChartWeb array.
                        AdvChartWeb = Split(millAccArr(1), "*")
                    Else
                        AdvChartWeb(0) = ""
                        AdvChartWeb(1) = ""
                    End If
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "AllowLFAdvChart", "", True)
                End Try


                Try
                    millAccStr = webConnLF.AllowServerStop(loginAccount)
                    ' One reply controls all three server stop-limit controls together.
                    If millAccStr = "T" Then
                        modFrmMain.panelStopLimit_ServerBasic.Visible = True
                        modFrmMain.panelStopLimit_Server.Visible = True
                        modFrmMain.gpBox_StopLimitServerClient.Visible = True
                    Else
                        modFrmMain.panelStopLimit_ServerBasic.Visible = False
                        modFrmMain.panelStopLimit_Server.Visible = False
                        modFrmMain.gpBox_StopLimitServerClient.Visible = False
                    End If
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "AllowServerStop", "", True)
                End Try


                'get millAccounts
                Try
                    getAccounts()
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "getAccounts()", "", True)
                End Try

                'get doneList Lines
                Try
                    getDoneOrderDetail(loginAccount)
                    ' The FF done list is fetched only when FF is enabled and the permission parse
                    ' set isFFTradable, which is why this follows the permission step.
                    If FFEnabled AndAlso isFFTradable Then _FFgetDoneOrderDetail()
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "getDoneOrderDetail()", "", True)
                End Try

                'get request list
                Try
                    ' The table and first type are reset before the call, so any failure leaves
                    ' them empty rather than holding the previous login's data.
                    requestHashTable = New Hashtable
                    requestFirstType = ""
                    webConnLF = modConnector_LF.getInstance()
                    millAccStr = UCase(webConnLF.RequestList(loginAccount))
                    ' An empty reply is logged with no exception object, and the table stays
                    ' empty.
                    If Len(millAccStr) = 0 Then
                        writeErrorLog("modMainForm", "initializeLogin", Nothing, "webConn.RequestList() failed", "login: " & loginAccount, True)
                    Else
                        millAccArr = Split(millAccStr, modConnector_LF.delimiter)
                        ctr = UBound(millAccArr)
                        ' Fewer than three fields cannot hold the first type plus a name/flag
                        ' pair, so the table is left empty.
                        If ctr < 2 Then
                            '0. Do nothing
                            '1. Do nothing
                        Else
                            requestFirstType = millAccArr(0)
                            ' Field 0 is the first type, followed by name/flag pairs. With fields
                            ' A, X, T, Y, F, ctr is 4, so i runs 0 to 1, and the loop adds X as
                            ' True and Y as False. A duplicate name makes Add throw, which skips
                            ' every later pair.
                            For i As Integer = 0 To (ctr / 2) - 1
                                If millAccArr(2 * i + 2) = "T" Then
                                    requestHashTable.Add(millAccArr(2 * i + 1), True)
                                Else
                                    requestHashTable.Add(millAccArr(2 * i + 1), False)
                                End If

                            Next
                        End If
                    End If
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "RequestList", "", True)
                End Try

                'get requestListFF
                Try
                    requestListFF = New Hashtable
                    requestFirstTypeFF = ""
                    ' The FF list is only loaded for FF-tradable users on an FF-enabled client;
                    ' otherwise it stays as the empty table created above.
                    If FFEnabled = True AndAlso isFFTradable Then
                        webConnFF = modConnector_FF.getInstance()

                        ' This call uses the FF login and userType rather than loginAccount.
                        millAccStr = webConnFF.FFRequestList(loginAccountFF, userType)
                        If IsNothing(millAccStr) = False AndAlso millAccStr.Length > 0 Then
                            millAccArr = Split(millAccStr, modConnector_FF.delimiter)
                            If UBound(millAccArr) < 1 Then
                                '0. Do nothing
                                '1. Do nothing
                                requestFirstTypeFF = ""
                            Else
                                requestFirstTypeFF = millAccArr(0) 'value of first key
                                ' j walks the name positions 1, 3, 5 and so on. An unpaired
                                ' trailing name makes j + 1 go out of range; the inner Try logs
                                ' that pair (and any duplicate name) and the loop carries on.
                                For j As Integer = 1 To UBound(millAccArr) Step 2
                                    Try
                                        If millAccArr(j + 1) = "T" Then
                                            requestListFF.Add(millAccArr(j), True)
                                        Else
                                            requestListFF.Add(millAccArr(j), False)
                                        End If
                                    Catch ex As Exception
                                        writeErrorLog("modMainForm", "initializeLogin", ex, "RequestListFF", "", False)
                                    End Try
                                Next
                            End If
                        End If
                    End If
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, "RequestListFF", "", True)
                End Try

                'get default Quantity Maximum
                Try
                    ' The reply is assigned directly to defaultQuantityMaximum, so a failure keeps
                    ' the earlier value.
                    defaultQuantityMaximum = webConnLF.GetMaxDContract(loginAccount)
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "GetMaxDContract", "", True)
                End Try

                Try
                    millAccStr = webConnLF.CalculatedIndexPermission(loginAccount)
                    If millAccStr = "T" Then
                        isIndexAllowed = True
                    Else
                        isIndexAllowed = False
                    End If
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "CalculatedIndexPermission", "", True)
                End Try

                Try
                    ' This in/out log entry is written with "I" and the machine name as the last
                    ' step, after all login settings have been attempted.
                    webConnLF.AddUserInOutLog(loginAccount, "I", computerName)
                Catch ex As Exception
                    writeErrorLog("modMainForm", "initializeLogin", ex, _
                     "AddUserInOutLog", "", True)
                End Try

            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "initializeLogin", ex, _
             "OTHER_ERRORS", "", True)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds defaultContracts from the service's delimited list. Each uppercased contract is
    ''' used as both the item and the key.
    ''' </summary>
    Public Sub initDefaultContract()
        'Function: read from webservice and add into defaultContracts
        'Date: 20101028

        Dim ctr As Long
        Dim ctr2 As Long
        Dim strTemp As String
        Dim arrTemp() As String
        Dim webConn As RM_FATS.RMService

        Try
            webConn = modConnector_LF.getInstance

            ' A new Collection is created before the fetch, so a failure leaves an empty or partly
            ' filled list rather than the old one.
            defaultContracts = New Collection()
            strTemp = webConn.GetDefaultContracts()
            strTemp = UCase(strTemp)
            arrTemp = Split(strTemp, modConnector_LF.delimiter)
            ctr2 = UBound(arrTemp)

            ' A duplicate contract makes Collection.Add throw on its key. The outer catch then
            ' ends the loop, keeping only the entries before it.
            For ctr = 0 To ctr2
                'Add instead of direct assign because Excel's function limit
                defaultContracts.Add(arrTemp(ctr), arrTemp(ctr))
            Next
        Catch ex As Exception
            writeErrorLog("ContractInformation", "initDefaultContract", ex, _
             "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as initDefaultContract, but the names are added without keys, so duplicates are
    ''' kept and lookups are by position only.
    ''' </summary>
    Public Sub initStockFutureName()
        'Function: read from webservice and add into StockContractName
        'Date: 20110330
        Dim ctr As Long
        Dim ctr2 As Long
        Dim strTemp As String
        Dim arrTemp() As String
        Dim webConn As RM_FATS.RMService

        Try
            webConn = modConnector_LF.getInstance

            StockContractName = New Collection()
            strTemp = webConn.GetStockFutureName() ' established the new methods for webservice
            strTemp = UCase(strTemp)
            arrTemp = Split(strTemp, modConnector_LF.delimiter)
            ctr2 = UBound(arrTemp)

            For ctr = 0 To ctr2
                'Add instead of direct assign because Excel's function limit
                StockContractName.Add(arrTemp(ctr))
            Next
        Catch ex As Exception
            writeErrorLog("ContractInformation", "initStockFutureName", ex, _
             "", "", True)
        End Try
    End Sub


    ''' <summary>
    ''' Fills the two previous-close values from one delimited reply.
    ''' </summary>
    Public Sub initIndexesPreviousClose()
        Try

            ' The values are reset first, so on failure or an empty reply they read as 0.
            ContractInformation.HHIPreviousClose = 0
            ContractInformation.HSIPreviousClose = 0

            Dim webConn As RM_FATS.RMService = modConnector_LF.getInstance()
            Dim strTemp As String = webConn.GetIndexPreviousClosing()


            If IsNothing(strTemp) = False AndAlso strTemp.Length > 0 Then
                Dim temparr() As String = Split(strTemp, modConnector_LF.delimiter)
                ' Field 0 is HSI and field 1 is HHI. If the reply has only one field, HSI is set,
                ' the second index throws, and HHI stays 0.
                ContractInformation.HSIPreviousClose = CDbl(temparr(0))
                ContractInformation.HHIPreviousClose = CDbl(temparr(1))
            End If
        Catch ex As Exception
            writeErrorLog("ContractInformation", "initIndexesPreviousClose", ex, _
             "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills two parallel collections, the module's tradeContractsFF and
    ''' ContractInformation.tradeContractsFF, with the same keyed entries. It uses the FF service
    ''' when FF is enabled, and otherwise derives them from defaultContractsFF.
    ''' </summary>
    Public Sub initTradeContractFF()
        'Function: Initialize TradeContract FF
        Dim strTemp As String
        Dim strTempArr() As String
        Dim ctr As Int32
        Dim ctr2 As Int32
        Dim WebConnFF As RM_FF.RMService

        Try
            tradeContractsFF = New Collection()
            ContractInformation.tradeContractsFF = New Collection()
            If FFEnabled = True Then


                WebConnFF = modConnector_FF.getInstance()
                strTemp = WebConnFF.FFGetTradableContract()
                strTemp = UCase(strTemp)

                strTempArr = Split(strTemp, modConnector_FF.delimiter)

                For ctr = 0 To UBound(strTempArr) Step 1
                    tradeContractsFF.Add(strTempArr(ctr), strTempArr(ctr))
                    ContractInformation.tradeContractsFF.Add(strTempArr(ctr), strTempArr(ctr))
                Next
            Else
                ' This fallback needs initDefaultContractFF to have run first; if
                ' defaultContractsFF is Nothing, both collections stay empty.
                If IsNothing(defaultContractsFF) = False Then
                    ' Collections are 1-based, hence 1 To Count. Each default entry is reduced
                    ' through getFFContract and stored under that same text as its key.
                    For ctr2 = 1 To defaultContractsFF.Count Step 1
                        tradeContractsFF.Add(ContractInformation.getFFContract(defaultContractsFF(ctr2)), ContractInformation.getFFContract(defaultContractsFF(ctr2)))
                        ContractInformation.tradeContractsFF.Add(ContractInformation.getFFContract(defaultContractsFF(ctr2)), ContractInformation.getFFContract(defaultContractsFF(ctr2)))
                    Next
                End If
            End If

        Catch ex As Exception
            writeErrorLog("ContractInformation", "initTradeContractFF", ex, _
             "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' The reply alternates key and value: field ctr is the key and field ctr + 1 is the multiplier
    ''' text stored under it. An unpaired last key or a duplicate key throws and is silently
    ''' skipped.
    ''' </summary>
    Public Sub initContractMultiplier()
        Dim ctr As Int64
        Dim strTemp As String
        Dim strTempArr() As String
        Dim webConn As RM_FATS.RMService

        Try
            contractMultiplierCollection = New Collection()
            webConn = modConnector_LF.getInstance

            strTemp = webConn.GetContractMultiplier()
            ' This uses String.ToUpper rather than UCase, so a Nothing reply throws here and is
            ' logged by the outer catch.
            strTemp = strTemp.ToUpper

            strTempArr = Split(strTemp, modConnector_LF.delimiter)
            For ctr = 0 To UBound(strTempArr) Step 2
                Try
                    contractMultiplierCollection.Add(strTempArr(ctr + 1), strTempArr(ctr))
                Catch ex As Exception

                End Try
            Next
        Catch ex As Exception
            writeErrorLog("ContractInformation", "initContractMultiplier", ex, _
            "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds defaultContractsFF, then derives the FF market list and the contract-to-market map
    ''' from it. Both derived steps run even when no contracts were loaded, leaving them empty.
    ''' </summary>
    Public Sub initDefaultContractFF()
        Dim ctr As Long
        Dim strTemp As String
        Dim strTempArr() As String
        Dim webConn As RM_FF.RMService


        Try
            defaultContractsFF = New Collection()
            strTemp = ""
            If FFEnabled = True Then
                webConn = modConnector_FF.getInstance
                strTemp = webConn.FFGetDefaultContract
            Else
                ' When FF is disabled, a fixed built-in list is used in place of the service reply
                ' and goes through the same split below.
                strTemp = "[CBOT]CRNK7R~:~[CBOT]CRNN7R~:~[CBOT]GDJ7R~:~[CBOT]GDM7R~:~[CBOT]OATK7R~:~[CBOT]SBMK7R~:~[CBOT]SBOK7R~:~[CBOT]SYBK7R~:~[CBOT]WHTK7R~:~[CBOT]YMM7R~:~[CBOT]ZGJ7R~:~[CBOT]ZGM7R~:~[CBOT]ZIK7R~:~[CBOT]ZIN7R~:~[CME]ADM7R~:~[CME]BPM7R~:~[CME]CCOK7R~:~[CME]CDM7R~:~[CME]CGDJ7R~:~[CME]CGDM7R~:~[CME]CLK7R~:~[CME]CLM7R~:~[CME]CSVK7R~:~[CME]ESM7R~:~[CME]EUM7R~:~[CME]JYM7R~:~[CME]MCK7R~:~[CME]MCM7R~:~[CME]NIYM7R~:~[CME]NZDM7R~:~[CME]RMBJ7R~:~[CME]RMBK7R~:~[CME]RMBM7R~:~[CME]SWM7R~:~[IPE]BCK7R~:~[IPE]BCM7R~:~[LIFFE]CFK7R~:~[LIFFE]COK7R~:~[LIFFE]FZM7R~:~[LIFFE]SGRK7R~:~[OSE]MNKM7R~:~[SIMEX]CNH07R~:~[SIMEX]CNJ07R~:~[SIMEX]NIM07R~:~[SIMEX]TIH07R~:~[SIMEX]TIJ07R~:~[TOCOM]JAL5V7R~:~[TOCOM]JAL5Z7R~:~[TOCOM]JALM7R~:~[TOCOM]JALQ7R~:~[TOCOM]JGLK7R~:~[TOCOM]JGLM7R~:~[TOCOM]JGLN7R~:~[TOCOM]JGLQ7R~:~[TOCOM]JKEK7R~:~[TOCOM]JKEM7R~:~[TOCOM]JKEN7R~:~[TOCOM]JKEQ7R~:~[TOCOM]JPAM7R~:~[TOCOM]JPAQ7R~:~[TOCOM]JPAV7R~:~[TOCOM]JPAZ7R~:~[TOCOM]JPLM7R~:~[TOCOM]JPLQ7R~:~[TOCOM]JPLV7R~:~[TOCOM]JPLZ7R~:~[TOCOM]JRUK7R~:~[TOCOM]JRUM7R~:~[TOCOM]JRUN7R~:~[TOCOM]JRUQ7R"

            End If

            ' A reply of "0" means no default contracts, so the collection stays empty.
            If strTemp <> "0" Then
                strTemp = UCase(strTemp)
                strTempArr = Split(strTemp, modConnector_FF.delimiter)

                For ctr = 0 To UBound(strTempArr) Step 1
                    defaultContractsFF.Add(strTempArr(ctr), strTempArr(ctr))
                Next

            End If

            ' These two must run after defaultContractsFF is filled, because both read it.
            initTradeFFMarket()
            initFFContractToMarketMapping()
        Catch ex As Exception
            writeErrorLog("modMainForm", "initDefaultContractFF", ex, _
            "", "", True)
        End Try
    End Sub

    ''' <summary>
    ''' Collects each distinct market found in defaultContractsFF, keyed by the market text itself.
    ''' </summary>
    Private Sub initTradeFFMarket()
        Dim ctr As Int32

        Try
            tradeFFMarketsColl = New Collection()
            For ctr = 1 To defaultContractsFF.Count Step 1
                ' The containment check prevents the duplicate-key exception that a second
                ' contract from the same market would otherwise raise.
                If isObjectContainedInCollection(tradeFFMarketsColl, ContractInformation.getFFMarket(defaultContractsFF(ctr))) = False Then
                    tradeFFMarketsColl.Add(ContractInformation.getFFMarket(defaultContractsFF(ctr)), ContractInformation.getFFMarket(defaultContractsFF(ctr)))
                End If
            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "initTradeFFMarket", ex, _
                   "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Maps each contract to its market: the key is the getFFContract text and the item is the
    ''' getFFMarket text. Two defaults with the same contract part make Add throw, and the rest of
    ''' the mapping is skipped.
    ''' </summary>
    Private Sub initFFContractToMarketMapping()
        Dim ctr As Int32

        Try
            FFContractToMarketMapping = New Collection()
            For ctr = 1 To defaultContractsFF.Count Step 1
                FFContractToMarketMapping.Add(ContractInformation.getFFMarket(defaultContractsFF(ctr)), ContractInformation.getFFContract(defaultContractsFF(ctr)))
            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "initFFContractToMarketMapping", ex, _
                  "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds FFContractSpreadTable from alternating contract/spread fields, storing the spread as
    ''' a Double keyed by the trimmed contract.
    ''' </summary>
    Public Sub initFFContractSpreadTable()
        'GETSPREAD
        Dim strTempArr() As String
        Dim strTemp As String
        Dim i As Int32
        Dim WebConnFF As RM_FF.RMService
        Try
            FFContractSpreadTable = New Collection()

            WebConnFF = modConnector_FF.getInstance()
            strTemp = WebConnFF.FFGetSpread()
            strTempArr = Split(strTemp, modConnector_FF.delimiter)

            ' Stopping at UBound - 1 ignores an unpaired trailing contract. For fields A, 0.5, B,
            ' 1, i takes 0 and 2, giving A as 0.5 and B as 1.
            For i = 0 To UBound(strTempArr) - 1 Step 2
                Try
                    ' A non-numeric spread or a repeated contract throws, and only that pair is
                    ' skipped.
                    FFContractSpreadTable.Add(CDbl(strTempArr(i + 1)), strTempArr(i).Trim)
                Catch ex As Exception

                End Try

            Next
        Catch ex As Exception
            writeErrorLog("modMainForm", "initFFContractSpread", ex, _
             "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the spread by contract key and returns 0 when the key is missing or the table was
    ''' never built, so callers cannot tell "no entry" from a spread of zero.
    ''' </summary>
    Public Function getFFSpread(ByVal contract As String) As Double
        Try
            getFFSpread = FFContractSpreadTable(contract)
        Catch ex As Exception
            getFFSpread = 0
        End Try
    End Function


End Module
