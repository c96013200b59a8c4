' Keeps program-wide settings and per-login saved state in public module fields, and loads and
' saves them as plain text files under the application startup folder. Only the language setting
' lives directly in that folder (globalSettings.txt); everything else goes in a subfolder named by
' loginAccount, so loginAccount must be set before any per-user load or save. Each loader resets
' its fields or collections and then fills them from its file, using hard-coded defaults where a
' file is absent or cannot be read. Each saver creates the folder if needed and rewrites its whole
' file in the layout its loader reads. The alert, OCO, auto OCO and stop limit order files start
' with today's date and are only reloaded on that same day.
Option Strict Off
Option Explicit On
Module modSettings
    'general settings for language
    Public languageChosen As Integer = 0 '0 chinese, 1 english
    
    'FATS
    Public userDefinedContracts() As Collection
    'MP
    Public userDefinedFFContracts() As Collection
    ''' <summary>
    ''' Used only to join and split the lines of functionKeys.txt. Saver and loader must use the
    ''' same value, so changing it makes existing functionKeys.txt files unreadable. The other files
    ''' in this module are split on a literal comma instead.
    ''' </summary>
    Private delimiter As String = ","

    'supervisor comments.
    Public supervisorDefineNote As Collection

    'stored orders
    Public storedOrdersCollection As Collection

    'stored alert orders
    Public alertOrdersCollection As Collection

    'stop limit orders
    Public stopLimitOrdersCollection As Collection
    'stop limit orders check uniquesness
    Public stopLimitOrdersCheckUniqueCollection As Collection
    ''' <summary>
    ''' Created empty by initStopLimitOCORefNoMapping with an initial capacity of 10. It is not
    ''' written to or read from any file here, so its entries last only for the session.
    ''' </summary>
    Public stopLimitOCORefNoMapping As Hashtable 'in stop buy order, mapping with OCO buy/sell order number
    ''' <summary>
    ''' loadStopLimitOrders resets this to an empty collection, but nothing in this module adds to
    ''' it.
    ''' </summary>
    Public stopLimitServerOrdersCollection As Collection

    ''' <summary>
    ''' Holds OCO objects read from autoOCO.txt, keyed by each object's generateKey. It is filled
    ''' only when the file's date header matches today.
    ''' </summary>
    Public autoOCOCollection As Collection
    'OCO
    Public OCOCollection As Collection
    ''' <summary>
    ''' Created by initOCOOrderNoMapping and never persisted, so each call to that method discards
    ''' any existing entries.
    ''' </summary>
    Public OCOOrderNoMapping As Hashtable

    'price types
    Public Const BUY As Integer = 0
    ''' <summary>
    ''' These price-type codes are the integers held in the SpFn...PriceType fields and written to
    ''' functionKeys.txt. BUY (0) is the value restored when that file is absent or cannot be read.
    ''' </summary>
    Public Const ASK As Integer = 1
    Public Const LIMIT As Integer = 2

    'F1 - F6 function keys
    Public useF1 As Boolean
    ''' <summary>
    ''' These buy-side values make up the second line of functionKeys.txt, in this order: price
    ''' type, order adj, limit adj, stop adj, stop limit adj, auto OCO price type, auto OCO price.
    ''' </summary>
    Public SpFnBuyOrderAdj As Double
    Public SpFnBuyOrderPriceType As Integer
    Public SpFnBuyLimitAdj As Double
    Public SpFnBuyStopAdj As Double
    Public SpFnBuyStopLimitAdj As Double
    Public SpFnAutoOCOBuyPrice As Double
    Public SpFnAutoOCOBuyPriceType As Integer

    ''' <summary>
    ''' useF1, useF2, useF5 and useF6 together form the first line of functionKeys.txt, in that
    ''' order.
    ''' </summary>
    Public useF2 As Boolean
    Public useF5 As Boolean
    ''' <summary>
    ''' These sell-side values form the third line of functionKeys.txt, in the same field order as
    ''' the buy line.
    ''' </summary>
    Public SpFnSellOrderAdj As Double
    Public SpFnSellOrderPriceType As Integer
    Public SpFnSellLimitAdj As Double
    Public SpFnSellStopAdj As Double
    Public SpFnSellStopLimitAdj As Double

    ''' <summary>
    ''' The auto OCO sell fields are the optional sixth and seventh fields of the sell line. When a
    ''' file has only five fields, they keep their previous values.
    ''' </summary>
    Public SpFnAutoOCOSellPrice As Double
    Public SpFnAutoOCOSellPriceType As Integer
    'default contract
    Public useF6 As Boolean
    ''' <summary>
    ''' The fourth line of functionKeys.txt holds contract, quantity and account in that order. The
    ''' defaults are "", 0 and "".
    ''' </summary>
    Public SpFnDefaultContract As String
    Public SpFnDefaultQuantity As Integer
    Public SpFnDefaultAC As String
    
    ''' <summary>
    ''' Saved in settings.txt under MOUSE_CLICK_OUTSTANDING_PRICE and MOUSE_CLICK_DONE_PRICE. A file
    ''' without these keys leaves the current values unchanged.
    ''' </summary>
    Public mouseClickDisplayOutstandingPrice As Boolean = False
    Public mouseClickDisplayDonePrice As Boolean = False
    
    'general settings
    Public orderDefaultQuantity As Integer = 1
    ''' <summary>
    ''' Together with the fields below, these values are saved to and loaded from settings.txt by
    ''' saveUserSettings and loadUserSettings, and they are reset to these initial values when that
    ''' file is missing.
    ''' </summary>
    Public orderIsMarkUp As Boolean = False
    Public orderMarkup As Double = 0
    ''' <summary>
    ''' Stored inverted in settings.txt as SKIP_DUPLICATION; orderRequireConfirmation is likewise
    ''' stored inverted as SKIP_CONFIRMATION.
    ''' </summary>
    Public orderRequireCheckDuplicate As Boolean = True
    Public orderRequireConfirmation As Boolean = True
    Public orderRequireSound As Boolean = True
    Public orderRequireDoneNotification As Boolean = True
    Public orderRequireCheckDeviation As Boolean = True
    Public orderRequireCheckDeviation_Stock As Boolean = True

    ''' <summary>
    ''' The deviation ranges default to 100 for general orders and 5 for stock orders. Both defaults
    ''' are reapplied when settings.txt is missing or fails to load.
    ''' </summary>
    Public orderDeviationWarning As Double = 100
    ''' <summary>
    ''' When the ORDER_DEVIATION_RANGE_Stock key cannot be converted, loadUserSettings sets this
    ''' back to 5.
    ''' </summary>
    Public orderDeviationWarning_Stock As Double = 5

    Public showTendencyBars As Boolean = False
    Public enabledMouseWheel As Boolean = False
    ''' <summary>
    ''' Not written to or read from settings.txt. loadUserSettings only ever sets it to False, in
    ''' its default branches.
    ''' </summary>
    Public enabledRealTimeChart As Boolean = False
    ''' <summary>
    ''' Like the fields next to it, a settings.txt lacking this key leaves the value unchanged,
    ''' because its read is wrapped in its own Try.
    ''' </summary>
    Public recordTicks As Boolean = False
    Public adjustMHIPL As Boolean = False
    Public realTimePositions As Boolean = False

    'chart settings
    Public chartCandleStyle As Short
    ''' <summary>
    ''' Loaded from chart.txt by loadChartSettings and given defaults there when the file is missing
    ''' or unreadable: style 0, indicator 0, RSI period 14, moving averages shown.
    ''' </summary>
    Public chartIndicatorNo As Short
    Public chartRSIPeriod As Integer
    Public chartMAShow As Boolean
    ''' <summary>
    ''' loadChartSettings writes indices 0 to 2 in place, so this array must keep at least three
    ''' elements.
    ''' </summary>
    Public chartMAPeriod() As Integer = {5, 10, 20}



    ''' <summary>
    ''' Reads the LANGUAGE key of globalSettings.txt from the startup folder itself, which is shared
    ''' by all logins, through ConfigFile. If the file is absent, languageChosen keeps its current
    ''' value. If loading or converting throws, it is set to 0 and the error is logged.
    ''' </summary>
    Public Sub loadGlobalSettings()
        Try
            Dim globalSettingFilePath As String = Application.StartupPath & "\" & "globalSettings.txt"
            If System.IO.File.Exists(globalSettingFilePath) Then
                Dim configF As New ConfigFile(globalSettingFilePath)
                configF.loadFile()

                languageChosen = CInt(configF.getValue("LANGUAGE"))
            End If
        Catch ex As Exception
            languageChosen = 0
            writeErrorLog("modSettings", "loadGlobalSettings", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites globalSettings.txt with a single LANGUAGE=n line, which is the only key
    ''' loadGlobalSettings reads. For example, English is written as LANGUAGE=1.
    ''' </summary>
    Public Sub saveGlobalSettings()
        Try
            Dim settingFile As String = Application.StartupPath & "\" & "globalSettings.txt"
            ' A StreamWriter opened on a path alone replaces any existing file, so the previous
            ' contents are discarded rather than appended to.
            Dim sw As New System.IO.StreamWriter(settingFile)
            sw.WriteLine("LANGUAGE=" & CStr(languageChosen))

            sw.Flush()
            sw.Close()
            sw = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveGlobalSettings", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds six contract lists, each from its own definedContractsN.txt in the login folder.
    ''' Each trimmed, non-empty line is one contract code, used as both the item and the key. A
    ''' missing file leaves its list empty. saveUserDefinedContracts relies on this array existing.
    ''' </summary>
    Public Sub loadUserDefinedContracts()
        Try
            ' ReDim with upper bound 5 gives six elements, indices 0 to 5, and discards any lists
            ' loaded before.
            ReDim userDefinedContracts(5)
            Dim filename As String
            Dim f As System.IO.StreamReader
            Dim contractCode As String
            For i As Integer = 0 To userDefinedContracts.Length - 1
                userDefinedContracts(i) = New Collection

                'Use as suffix
                '0 for 1
                filename = Application.StartupPath & "\" & loginAccount & "\" & "definedContracts" & CStr(i + 1) & ".txt"
                ' The file number is the index plus one, so list 0 comes from
                ' definedContracts1.txt and list 5 from definedContracts6.txt.
                If System.IO.File.Exists(filename) Then
                    f = New System.IO.StreamReader(filename)
                    contractCode = f.ReadLine
                    While IsNothing(contractCode) = False
                        contractCode = Trim(contractCode)
                        If contractCode.Length > 0 Then
                            Try
                                ' Adding a key that already exists throws ArgumentException.
                                ' Catching it here keeps the first occurrence and lets the
                                ' remaining lines load.
                                userDefinedContracts(i).Add(contractCode, contractCode)
                            Catch ex As ArgumentException
                            End Try
                        End If
                        contractCode = f.ReadLine
                    End While
                    f.Close()
                    f = Nothing
                End If

            Next
        Catch ex As Exception
            writeErrorLog("modSettings", "loadUserDefinedContracts", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the list at collectionID to definedContracts(collectionID+1).txt, one code per
    ''' line in collection order. collectionID must be 0 to 5, and loadUserDefinedContracts must
    ''' have run first so the array exists.
    ''' </summary>
    Public Sub saveUserDefinedContracts(ByVal collectionID As Integer)
        Try
            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim filename As String
            'Use as suffix
            filename = directory & "\" & "definedContracts" & CStr(collectionID + 1) & ".txt"

            Dim f As New System.IO.StreamWriter(filename)
            ' VB Collection indexes are 1-based, so the loop runs from 1 to Count.
            For i As Integer = 1 To userDefinedContracts(collectionID).Count
                f.WriteLine(userDefinedContracts(collectionID).Item(i))
            Next
            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveUserDefinedContracts", ex, collectionID, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout and numbering as loadUserDefinedContracts, but for six lists read from
    ''' definedFFContracts1.txt to definedFFContracts6.txt.
    ''' </summary>
    Public Sub loadUserDefinedFFContracts()
        Try
            ReDim userDefinedFFContracts(5)
            Dim filename As String
            Dim f As System.IO.StreamReader
            Dim contractCode As String
            For i As Integer = 0 To userDefinedFFContracts.Length - 1
                userDefinedFFContracts(i) = New Collection

                'Use as suffix
                '0 for 1
                filename = Application.StartupPath & "\" & loginAccount & "\" & "definedFFContracts" & CStr(i + 1) & ".txt"
                ' As with the plain contract files, the number in the file name is the list index
                ' plus one.
                If System.IO.File.Exists(filename) Then
                    f = New System.IO.StreamReader(filename)
                    contractCode = f.ReadLine
                    While IsNothing(contractCode) = False
                        contractCode = Trim(contractCode)
                        If contractCode.Length > 0 Then
                            userDefinedFFContracts(i).Add(contractCode, contractCode)
                        End If
                        contractCode = f.ReadLine
                    End While
                    f.Close()
                    f = Nothing
                End If
            Next
        Catch ex As Exception
            writeErrorLog("modSettings", "loadUserDefinedFFContracts", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the list at collectionID to definedFFContracts(collectionID+1).txt. The same range
    ''' rule (0 to 5) and the same load-first requirement apply as for saveUserDefinedContracts.
    ''' </summary>
    Public Sub saveUserDefinedFFContracts(ByVal collectionID As Integer)
        Try
            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim filename As String
            'Use as suffix
            filename = directory & "\" & "definedFFContracts" & CStr(collectionID + 1) & ".txt"

            Dim f As New System.IO.StreamWriter(filename)
            For i As Integer = 1 To userDefinedFFContracts(collectionID).Count
                f.WriteLine(userDefinedFFContracts(collectionID).Item(i))
            Next
            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveUserDefinedFFContracts", ex, collectionID, "", False)
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds AccountInformation's shared userSetCollection (account objects keyed by account
    ''' code) and userNickNameCollection (account codes keyed by nickname) from setAccounts.txt. At
    ''' most 100 lines are read. Both the two-field and the three-field line layouts are accepted.
    ''' </summary>
    Public Sub loadUserSetAccounts()
        Try
            AccountInformation.userSetCollection = New Collection
            AccountInformation.userNickNameCollection = New Collection

            'use directory login code to store the individual settings
            Dim accountFile As String

            accountFile = Application.StartupPath & "\" & loginAccount & "\" & "setAccounts.txt"
            If System.IO.File.Exists(accountFile) Then
                Dim sr As New System.IO.StreamReader(accountFile)
                Dim line As String = sr.ReadLine
                Dim splitLine() As String
                Dim AC As AccountInformation
                Dim i As Integer = 1, j As Integer = 1
                ' i counts the lines read, so reading stops after the 100th line even if the file
                ' continues. The non-short-circuit And is harmless here because both sides are
                ' plain tests.
                While IsNothing(line) = False And i <= 100
                    splitLine = Split(line, ",")
                    ' A two-field line has the older code,telephone layout. Its nickname becomes a
                    ' running number counted only over such lines, so the first two-field line
                    ' gets "1" and the second gets "2", even when three-field lines come between
                    ' them.
                    If splitLine.Length = 2 Then
                        'old version before: code,telephone
                        AC = New AccountInformation
                        AC.accountCode = splitLine(0)
                        AC.telephone = splitLine(1)
                        AC.nickName = CStr(j)
                        j = j + 1
                    ElseIf splitLine.Length >= 3 Then
                        ' Three or more fields are read as nickname, account code, telephone. Any
                        ' fields after the third are ignored.
                        AC = New AccountInformation
                        AC.nickName = splitLine(0)
                        AC.accountCode = splitLine(1)
                        AC.telephone = splitLine(2)
                    Else
                        ' Lines with fewer than two fields, such as a blank line, which splits
                        ' into a single element, are skipped but still count toward the 100-line
                        ' limit.
                        AC = Nothing
                    End If

                    ' A repeated nickname makes Add throw, and the error is ignored, so the first
                    ' account with that nickname keeps the mapping.
                    If IsNothing(AC) = False AndAlso AC.nickName.Length > 0 Then
                        Try
                            AccountInformation.userNickNameCollection.Add(AC.accountCode, AC.nickName)
                        Catch ex As Exception
                        End Try
                    End If

                    If IsNothing(AC) = False Then
                        Try
                            ' Keyed by account code, so a repeated code keeps the first account
                            ' read. That account's nickname may still have been added above.
                            AccountInformation.userSetCollection.Add(AC, AC.accountCode)
                        Catch ex As Exception
                        End Try
                    End If

                    line = sr.ReadLine
                    i = i + 1
                End While
                sr.Close()
                sr = Nothing
            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "loadUserSetAccounts", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each account in collection order. An account with no nickname is written as
    ''' code,telephone, and any other as nickname,code,telephone. Because loading gives two-field
    ''' lines numeric nicknames, for example "1", a load followed by a save turns them into
    ''' three-field lines such as 1,code,telephone.
    ''' </summary>
    Public Sub saveUserSetAccounts()
        Try
            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim accountFile As String
            'Use as suffix
            accountFile = directory & "\" & "setAccounts.txt"

            Dim sw As New System.IO.StreamWriter(accountFile)
            For i As Integer = 1 To AccountInformation.userSetCollection.Count
                ' Item returns Object, so nickName and the other members are resolved at run time,
                ' which Option Strict Off permits.
                If IsNothing(AccountInformation.userSetCollection.Item(i).nickName) OrElse AccountInformation.userSetCollection.Item(i).nickName.length = 0 Then
                    'old version, before this version, nick name is the original account code if the nick name is not given
                    sw.WriteLine(AccountInformation.userSetCollection.Item(i).accountCode & "," & AccountInformation.userSetCollection.Item(i).telephone)
                Else
                    sw.WriteLine(AccountInformation.userSetCollection.Item(i).nickName & "," & AccountInformation.userSetCollection.Item(i).accountCode & "," & AccountInformation.userSetCollection.Item(i).telephone)
                End If

            Next
            sw.Flush()
            sw.Close()
            sw = Nothing

        Catch ex As Exception
            writeErrorLog("modMainForm", "saveUserSetAccounts", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes four comma-joined lines in the fixed field order that loadFunctionKeysSetting reads
    ''' back by position. Booleans are concatenated as True or False, which CBool converts back when
    ''' loading.
    ''' </summary>
    Public Sub saveFunctionKeysSetting()
        Try
            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim filename As String
            'Use as suffix
            filename = directory & "\" & "functionKeys.txt"

            Dim f As New System.IO.StreamWriter(filename)
            f.WriteLine(useF1 & delimiter & useF2 & delimiter & useF5 & delimiter & useF6)
            f.WriteLine(SpFnBuyOrderPriceType & delimiter & SpFnBuyOrderAdj & delimiter & SpFnBuyLimitAdj & delimiter & SpFnBuyStopAdj & delimiter & SpFnBuyStopLimitAdj & delimiter & SpFnAutoOCOBuyPriceType & delimiter & SpFnAutoOCOBuyPrice)
            f.WriteLine(SpFnSellOrderPriceType & delimiter & SpFnSellOrderAdj & delimiter & SpFnSellLimitAdj & delimiter & SpFnSellStopAdj & delimiter & SpFnSellStopLimitAdj & delimiter & SpFnAutoOCOSellPriceType & delimiter & SpFnAutoOCOSellPrice)
            f.WriteLine(SpFnDefaultContract & delimiter & SpFnDefaultQuantity & delimiter & SpFnDefaultAC)
            f.Flush()
            f.Close()
            f = Nothing
        Catch ex As Exception
            writeErrorLog("modSettings", "saveFunctionKeysSetting", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the four lines of functionKeys.txt, each in its own Try. A bad line keeps the fields
    ''' assigned before the failing conversion, leaves the rest unchanged, and logs the error with a
    ''' section label such as "buy prices". A missing file, or a failure outside the per-line
    ''' blocks, resets every function-key field to its default.
    ''' </summary>
    Public Sub loadFunctionKeysSetting()
        Try
            'use directory login code to store the individual settings
            Dim filename As String
            filename = Application.StartupPath & "\" & loginAccount & "\" & "functionKeys.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As New System.IO.StreamReader(filename)
                Dim line As String
                Dim splitLine() As String
                Try
                    line = f.ReadLine
                    If IsNothing(line) = False Then
                        ' If the file's first line has fewer than four fields, indexing splitLine
                        ' throws, and only this section is abandoned.
                        splitLine = Split(line, delimiter)

                        useF1 = CBool(splitLine(0))
                        useF2 = CBool(splitLine(1))
                        useF5 = CBool(splitLine(2))
                        useF6 = CBool(splitLine(3))

                    End If
                Catch ex As Exception
                    writeErrorLog("modSettings", "loadFunctionKeysSetting", ex, "function keys", "", False)
                End Try
                Try
                    line = f.ReadLine
                    ' Split runs before the IsNothing check, but no field is assigned when the
                    ' file ended early, so a short file leaves these values as they were.
                    splitLine = Split(line, delimiter)
                    If IsNothing(line) = False Then
                        SpFnBuyOrderPriceType = CInt(splitLine(0))
                        SpFnBuyOrderAdj = CDbl(splitLine(1))
                        SpFnBuyLimitAdj = CDbl(splitLine(2))
                        SpFnBuyStopAdj = CDbl(splitLine(3))
                        SpFnBuyStopLimitAdj = CDbl(splitLine(4))

                        ' Older files have only five fields on this line. For example,
                        ' "0,1.5,2,3,4" sets the first five buy fields and keeps the current auto
                        ' OCO buy price type and price.
                        If splitLine.Length > 5 Then
                            SpFnAutoOCOBuyPriceType = CInt(splitLine(5))
                            SpFnAutoOCOBuyPrice = CDbl(splitLine(6))
                        End If
                    End If
                Catch ex As Exception
                    writeErrorLog("modSettings", "loadFunctionKeysSetting", ex, "buy prices", "", False)
                End Try

                Try
                    line = f.ReadLine
                    splitLine = Split(line, delimiter)
                    If IsNothing(line) = False Then
                        SpFnSellOrderPriceType = CInt(splitLine(0))
                        SpFnSellOrderAdj = CDbl(splitLine(1))
                        SpFnSellLimitAdj = CDbl(splitLine(2))
                        SpFnSellStopAdj = CDbl(splitLine(3))
                        SpFnSellStopLimitAdj = CDbl(splitLine(4))

                        ' The sell line follows the same five-or-seven field rule as the buy line.
                        If splitLine.Length > 5 Then
                            SpFnAutoOCOSellPriceType = CInt(splitLine(5))
                            SpFnAutoOCOSellPrice = CDbl(splitLine(6))
                        End If
                    End If
                Catch ex As Exception
                    writeErrorLog("modSettings", "loadFunctionKeysSetting", ex, "sell prices", "", False)

                End Try

                Try
                    line = f.ReadLine
                    splitLine = Split(line, delimiter)
                    If IsNothing(line) = False Then
                        SpFnDefaultContract = splitLine(0)
                        SpFnDefaultQuantity = CInt(splitLine(1))
                        SpFnDefaultAC = splitLine(2)
                    End If
                Catch ex As Exception
                    writeErrorLog("modSettings", "loadFunctionKeysSetting", ex, "common settings", "", False)

                End Try

                f.Close()
                f = Nothing

            Else
                ' When there is no file, everything resets: flags off, adjustments 0, price types
                ' BUY, and an empty default contract and account with quantity 0.
                useF1 = False
                useF2 = False
                useF5 = False
                useF6 = False

                SpFnBuyOrderAdj = 0
                SpFnBuyOrderPriceType = BUY
                SpFnBuyLimitAdj = 0
                SpFnBuyStopAdj = 0
                SpFnBuyStopLimitAdj = 0
                SpFnAutoOCOBuyPrice = 0
                SpFnAutoOCOBuyPriceType = BUY 'default
                SpFnSellOrderAdj = 0
                SpFnSellOrderPriceType = BUY 'default
                SpFnSellLimitAdj = 0
                SpFnSellStopAdj = 0
                SpFnSellStopLimitAdj = 0
                SpFnAutoOCOSellPrice = 0
                SpFnAutoOCOSellPriceType = BUY

                SpFnDefaultContract = ""
                SpFnDefaultQuantity = 0
                SpFnDefaultAC = ""
            End If
        Catch ex As Exception
            ' The same defaults as the missing-file branch are applied, so an unexpected failure
            ' does not leave a mix of old and new values.
            writeErrorLog("modSettings", "loadFunctionKeysSetting", ex, "", "", False)
            useF1 = False
            useF2 = False
            useF5 = False
            useF6 = False

            SpFnBuyOrderAdj = 0
            SpFnBuyOrderPriceType = BUY
            SpFnBuyLimitAdj = 0
            SpFnBuyStopAdj = 0
            SpFnBuyStopLimitAdj = 0
            SpFnAutoOCOBuyPrice = 0
            SpFnAutoOCOBuyPriceType = BUY
            SpFnSellOrderAdj = 0
            SpFnSellOrderPriceType = BUY
            SpFnSellLimitAdj = 0
            SpFnSellStopAdj = 0
            SpFnSellStopLimitAdj = 0
            SpFnAutoOCOSellPrice = 0
            SpFnAutoOCOSellPriceType = BUY

            SpFnDefaultContract = ""
            SpFnDefaultQuantity = 0
            SpFnDefaultAC = ""
        End Try

    End Sub


    ''' <summary>
    ''' Builds supervisorDefineNote from supervisorNote.txt. Each line is key,note: the key is the
    ''' first field upper-cased and trimmed, the value is the second field trimmed, and any further
    ''' fields are ignored. For example, "abc, hello" stores "hello" under "ABC". Errors here are
    ''' swallowed without logging.
    ''' </summary>
    Public Sub loadSupervisorNote()
        Try
            supervisorDefineNote = New Collection
            'use directory login code to store the individual settings
            Dim filename As String

            filename = Application.StartupPath & "\" & loginAccount & "\" & "supervisorNote.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As New System.IO.StreamReader(filename)
                Dim line As String
                line = f.ReadLine
                While IsNothing(line) = False
                    Dim splitLine() As String
                    ' Because the split is on every comma, a note containing commas keeps only the
                    ' text before its first comma.
                    splitLine = Split(line, ",")
                    If splitLine.Length >= 2 Then
                        Try
                            ' A repeated key throws on Add, and the error is ignored, so the first
                            ' note for a key is kept.
                            supervisorDefineNote.Add(splitLine(1).Trim, splitLine(0).ToUpper.Trim)

                        Catch ex As Exception

                        End Try
                    End If

                    line = f.ReadLine
                End While
                f.Close()
                f = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Reads settings.txt through ConfigFile. The core keys are converted without their own Try, so
    ''' if any of them fails the outer handler resets every setting to its default, including ones
    ''' already read. Optional keys each have their own Try, so older files lacking them still load
    ''' and those fields keep their values.
    ''' </summary>
    Public Sub loadUserSettings()

        Try
            'use directory login code to store the individual settings
            Dim filename As String

            filename = Application.StartupPath & "\" & loginAccount & "\" & "settings.txt"
            If System.IO.File.Exists(filename) Then
                Dim configF As New ConfigFile(filename)
                configF.loadFile()

                ' This is the first of the required keys, which run down to SHOW_TENDENCY_BARS. If
                ' any one of them is missing or cannot be converted, all settings revert to
                ' defaults.
                orderDefaultQuantity = CInt(configF.getValue("DEFAULT_QUANTITY"))
                orderIsMarkUp = CBool(configF.getValue("MARKUP"))
                orderMarkup = CDbl(configF.getValue("MARKUP_VALUE"))
                orderRequireDoneNotification = CBool(configF.getValue("ORDER_DONE_POPUP"))
                orderRequireSound = CBool(configF.getValue("ORDER_DONE_SOUND"))

                orderRequireCheckDeviation = CBool(configF.getValue("ORDER_DEVIATION_WARNING"))
                orderDeviationWarning = CDbl(configF.getValue("ORDER_DEVIATION_RANGE"))

                ' The stock keys are optional. A failed stock warning flag keeps its current
                ' value, while a failed stock range is set back to 5 just below.
                Try
                    'stock
                    orderRequireCheckDeviation_Stock = CBool(configF.getValue("ORDER_DEVIATION_WARNING_Stock"))
                Catch ex As Exception

                End Try
                Try
                    'stock
                    orderDeviationWarning_Stock = CDbl(configF.getValue("ORDER_DEVIATION_RANGE_Stock"))
                Catch ex As Exception
                    orderDeviationWarning_Stock = 5
                End Try

                ' The file stores the skip form, so it is negated here. SKIP_DUPLICATION=False
                ' gives orderRequireCheckDuplicate = True.
                orderRequireCheckDuplicate = Not CBool(configF.getValue("SKIP_DUPLICATION"))
                orderRequireConfirmation = Not CBool(configF.getValue("SKIP_CONFIRMATION"))

                showTendencyBars = CBool(configF.getValue("SHOW_TENDENCY_BARS"))

                ' ENABLED_MOUSE_WHEEL and the keys after it are optional in the same way.
                Try
                    enabledMouseWheel = CBool(configF.getValue("ENABLED_MOUSE_WHEEL"))
                Catch ex As Exception

                End Try

                Try
                    recordTicks = CBool(configF.getValue("RECORD_TICKS"))
                Catch ex As Exception

                End Try
                Try
                    mouseClickDisplayOutstandingPrice = CBool(configF.getValue("MOUSE_CLICK_OUTSTANDING_PRICE"))
                Catch ex As Exception

                End Try
                Try
                    mouseClickDisplayDonePrice = CBool(configF.getValue("MOUSE_CLICK_DONE_PRICE"))
                Catch ex As Exception

                End Try
                Try
                    adjustMHIPL = CBool(configF.getValue("ADJUST_MHI_PL"))
                Catch ex As Exception

                End Try
                Try
                    realTimePositions = CBool(configF.getValue("REALTIME_POSITIONS"))
                Catch ex As Exception

                End Try
            Else
                ' These defaults match the field initializers at the top of the module.
                orderDefaultQuantity = 1
                orderMarkup = 0
                orderIsMarkUp = False
                orderRequireDoneNotification = True
                orderRequireSound = True
                orderRequireCheckDeviation = True
                orderDeviationWarning = 100
                orderDeviationWarning_Stock = 5
                orderRequireCheckDuplicate = True
                orderRequireConfirmation = True
                showTendencyBars = False
                enabledMouseWheel = False
                recordTicks = False
                mouseClickDisplayOutstandingPrice = False
                mouseClickDisplayDonePrice = False
                enabledRealTimeChart = False
                realTimePositions = False
                adjustMHIPL = False
            End If
        Catch ex As Exception
            ' If the file fails to load, the defaults are reapplied, including the stock warning
            ' flag, and the error is logged.
            orderDefaultQuantity = 1
            orderMarkup = 0
            orderIsMarkUp = False
            orderRequireDoneNotification = True
            orderRequireSound = True
            orderRequireCheckDeviation = True
            orderDeviationWarning = 100
            orderRequireCheckDeviation_Stock = True
            orderDeviationWarning_Stock = 5
            orderRequireCheckDuplicate = True
            orderRequireConfirmation = True
            showTendencyBars = False
            enabledMouseWheel = False
            recordTicks = False
            mouseClickDisplayOutstandingPrice = False
            mouseClickDisplayDonePrice = False
            enabledRealTimeChart = False
            realTimePositions = False
            adjustMHIPL = False
            writeErrorLog("modSettings", "loadUserSettings", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes every key that loadUserSettings reads. Booleans are written as True or False through
    ''' CStr, which CBool reads back. enabledRealTimeChart is not saved.
    ''' </summary>
    Public Sub saveUserSettings()
        Try

            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim filename As String

            filename = directory & "\" & "settings.txt"

            Dim sw As New System.IO.StreamWriter(filename)
            sw.WriteLine("DEFAULT_QUANTITY=" & CStr(orderDefaultQuantity))
            sw.WriteLine("MARKUP=" & CStr(orderIsMarkUp))
            sw.WriteLine("MARKUP_VALUE=" & CStr(orderMarkup))
            sw.WriteLine("ORDER_DONE_POPUP=" & CStr(orderRequireDoneNotification))
            sw.WriteLine("ORDER_DONE_SOUND=" & CStr(orderRequireSound))
            sw.WriteLine("ORDER_DEVIATION_WARNING=" & CStr(orderRequireCheckDeviation))
            sw.WriteLine("ORDER_DEVIATION_RANGE=" & CStr(orderDeviationWarning))

            sw.WriteLine("ORDER_DEVIATION_WARNING_Stock=" & CStr(orderRequireCheckDeviation_Stock))
            sw.WriteLine("ORDER_DEVIATION_RANGE_Stock=" & CStr(orderDeviationWarning_Stock))

            ' Written negated to match the SKIP_ key names, which loadUserSettings negates back.
            sw.WriteLine("SKIP_DUPLICATION=" & CStr(Not orderRequireCheckDuplicate))
            sw.WriteLine("SKIP_CONFIRMATION=" & CStr(Not orderRequireConfirmation))

            sw.WriteLine("SHOW_TENDENCY_BARS=" & CStr(showTendencyBars))
            sw.WriteLine("ENABLED_MOUSE_WHEEL=" & CStr(enabledMouseWheel))
            sw.WriteLine("RECORD_TICKS=" & CStr(recordTicks))
            sw.WriteLine("MOUSE_CLICK_OUTSTANDING_PRICE=" & CStr(mouseClickDisplayOutstandingPrice))
            sw.WriteLine("MOUSE_CLICK_DONE_PRICE=" & CStr(mouseClickDisplayDonePrice))
            sw.WriteLine("ADJUST_MHI_PL=" & CStr(adjustMHIPL))
            sw.WriteLine("REALTIME_POSITIONS=" & CStr(realTimePositions))

            sw.Flush()
            sw.Close()
            sw = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveUserSettings", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds storedOrdersCollection from storedOrders.txt, one StoredOrder per non-blank line,
    ''' parsed by StoredOrder.parse and keyed by its generateKey. Unlike the alert and OCO files,
    ''' this file has no date header, so stored orders carry over between days.
    ''' </summary>
    Public Sub loadStoredOrders()
        Try
            storedOrdersCollection = New Collection
            'use directory login code to store the individual settings
            Dim filename As String

            filename = Application.StartupPath & "\" & loginAccount & "\" & "storedOrders.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As System.IO.StreamReader
                Dim line As String
                Dim order As New StoredOrder
                f = New System.IO.StreamReader(filename)
                line = f.ReadLine
                While IsNothing(line) = False
                    'line = Exchange_Contract_BS_Status_SetOrderPriceType_SetOrderPrice_OrderQty_orderMarkup_IndexL_IndexU_StoredOrderPriceType
                    If line.Trim <> "" Then
                        ' A fresh object is made for each line so that every collection entry is a
                        ' separate order.
                        order = New StoredOrder
                        order.parse(line)
                        Try
                            ' An order whose generateKey is already present throws
                            ' ArgumentException. It is skipped, and the first order with that key
                            ' is kept.
                            storedOrdersCollection.Add(order, order.generateKey)
                        Catch e As ArgumentException
                        End Try
                    End If
                    order = Nothing
                    line = f.ReadLine
                End While
                f.Close()
                f = Nothing
            End If
        Catch ex As Exception
            writeErrorLog("modSettings", "loadStoredOrders", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each stored order's ToString on its own line. ToString must produce the layout that
    ''' StoredOrder.parse reads, or the orders will not load back correctly.
    ''' </summary>
    Public Sub saveStoredOrders()
        Try

            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim file As String = directory & "\" & "storedOrders.txt"

            Dim f As New System.IO.StreamWriter(file)
            Dim order As StoredOrder
            For i As Integer = 1 To storedOrdersCollection.Count
                ' Indexing the collection by position returns Object, which is assigned to the
                ' typed variable at run time under Option Strict Off.
                order = storedOrdersCollection(i)
                'line = Exchange_Contract_BS_Status_SetOrderPriceType_SetOrderPrice_OrderQty_orderMarkup_IndexL_IndexU_StoredOrderPriceType
                f.WriteLine(order.ToString)
            Next

            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveStoredOrders", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The first line of alertOrders.txt is the save date. The remaining lines are parsed into
    ''' AlertOrder objects only when that date is today, so alerts saved on an earlier day are
    ''' dropped. If the header is missing or not in dd-MM-yyyy form, the error is ignored and the
    ''' collection stays empty.
    ''' </summary>
    Public Sub loadAlertOrders()
        Try
            alertOrdersCollection = New Collection
            'use directory login code to store the individual settings
            Dim filename As String
            Dim af As AlertOrder
            filename = Application.StartupPath & "\" & loginAccount & "\" & "alertOrders.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As System.IO.StreamReader
                f = New System.IO.StreamReader(filename)
                Dim line As String
                line = f.ReadLine
                Try
                    'load current date
                    'line=dd-MM-yyyy
                    Dim loadDates As Date = Date.ParseExact(line, "dd-MM-yyyy", Nothing)
                    ' DateDiff with "d" counts calendar-day boundaries, so a header from yesterday
                    ' gives 1 and is skipped, while any time earlier today gives 0.
                    If DateDiff("d", loadDates, Today) = 0 Then
                        line = f.ReadLine
                        While IsNothing(line) = False
                            If line.Trim <> "" Then
                                af = New AlertOrder
                                af.parse(line)
                                Try
                                    ' Each alert is keyed by generateKey, and a repeated key keeps
                                    ' the first alert read.
                                    alertOrdersCollection.Add(af, af.generateKey)
                                Catch ex As ArgumentException

                                End Try
                            End If
                            af = Nothing
                            line = f.ReadLine
                        End While
                    End If
                Catch ex As Exception
                End Try
                f.Close()
                f = Nothing
            End If
        Catch ex As Exception
            writeErrorLog("modSettings", "loadAlertOrders", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes today's date in dd-MM-yyyy as the header, then one AlertOrder.ToString per line, so
    ''' loadAlertOrders restores the alerts only if it runs on the same calendar day.
    ''' </summary>
    Public Sub saveAlertOrders()
        Try

            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim file As String = directory & "\" & "alertOrders.txt"

            Dim f As New System.IO.StreamWriter(file)
            ' This format string must stay the same as the ParseExact pattern in the loaders, or
            ' the header will not parse.
            f.WriteLine(Format(Today, "dd-MM-yyyy"))
            Dim af As AlertOrder
            For i As Integer = 1 To alertOrdersCollection.Count
                af = alertOrdersCollection(i)
                'line = Exchange_Contract_BS_Status_SetOrderPriceType_SetOrderPrice_OrderQty_orderMarkup_IndexL_IndexU_StoredOrderPriceType
                f.WriteLine(af.ToString)
            Next

            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveAlertOrders", ex, "", "", False)
        End Try
    End Sub
    ''' <summary>
    ''' Reads chart.txt through ConfigFile. A missing file sets the defaults: style 0, indicator 0,
    ''' RSI period 14, moving averages shown, periods 5, 10 and 20. Any conversion failure resets
    ''' all of these and logs the error.
    ''' </summary>
    Public Sub loadChartSettings()
        Try
            'use directory login code to store the individual settings
            Dim filename As String

            filename = Application.StartupPath & "\" & loginAccount & "\" & "chart.txt"
            If System.IO.File.Exists(filename) Then
                Dim configF As New ConfigFile(filename)
                configF.loadFile()

                ' CInt and then CShort both throw on values outside their range, which sends
                ' control to the defaults branch.
                chartCandleStyle = CShort(CInt(configF.getValue("CANDLE_STYLE")))
                chartIndicatorNo = CShort(CInt(configF.getValue("INDICATOR_TYPE")))
                ' Going through CDbl allows a decimal string. CInt then rounds half to even, so
                ' "14.5" gives 14 and "15.5" gives 16.
                chartRSIPeriod = CInt(CDbl(configF.getValue("RSI_PERIOD")))
                chartMAShow = CBool(configF.getValue("USE_MA"))
                chartMAPeriod(0) = CInt(configF.getValue("MA_PERIOD_1"))
                chartMAPeriod(1) = CInt(configF.getValue("MA_PERIOD_2"))
                chartMAPeriod(2) = CInt(configF.getValue("MA_PERIOD_3"))
            Else
                ' These defaults match the array initializer for chartMAPeriod.
                chartCandleStyle = 0
                chartIndicatorNo = 0
                chartRSIPeriod = 14
                chartMAShow = True
                chartMAPeriod(0) = 5
                chartMAPeriod(1) = 10
                chartMAPeriod(2) = 20
            End If
        Catch ex As Exception
            chartCandleStyle = 0
            chartIndicatorNo = 0
            chartRSIPeriod = 14
            chartMAShow = True
            chartMAPeriod(0) = 5
            chartMAPeriod(1) = 10
            chartMAPeriod(2) = 20
            writeErrorLog("modSettings", "loadChartSettings", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the seven keys that loadChartSettings reads, with the moving-average periods taken
    ''' from chartMAPeriod indices 0 to 2.
    ''' </summary>
    Public Sub saveChartSettings()
        Try

            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim filename As String

            filename = directory & "\" & "chart.txt"

            Dim sw As New System.IO.StreamWriter(filename)
            sw.WriteLine("CANDLE_STYLE=" & CStr(chartCandleStyle))
            sw.WriteLine("INDICATOR_TYPE=" & CStr(chartIndicatorNo))
            sw.WriteLine("RSI_PERIOD=" & CStr(chartRSIPeriod))
            sw.WriteLine("USE_MA=" & CStr(chartMAShow))
            sw.WriteLine("MA_PERIOD_1=" & CStr(chartMAPeriod(0)))
            sw.WriteLine("MA_PERIOD_2=" & CStr(chartMAPeriod(1)))
            sw.WriteLine("MA_PERIOD_3=" & CStr(chartMAPeriod(2)))
            sw.Flush()
            sw.Close()
            sw = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveChartSettings", ex, "", "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same date-header scheme as loadAlertOrders, reading OCO objects from autoOCO.txt
    ''' into autoOCOCollection keyed by generateKey. An earlier date or a bad header leaves the
    ''' collection empty.
    ''' </summary>
    Public Sub loadAutoOCO()
        Try
            autoOCOCollection = New Collection
            'use directory login code to store the individual settings
            Dim filename As String
            Dim af As OCO
            filename = Application.StartupPath & "\" & loginAccount & "\" & "autoOCO.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As System.IO.StreamReader
                f = New System.IO.StreamReader(filename)
                Dim line As String
                line = f.ReadLine
                Try
                    'load current date
                    'line=dd-MM-yyyy
                    Dim loadDates As Date = Date.ParseExact(line, "dd-MM-yyyy", Nothing)
                    ' Only a header dated today lets the entries load.
                    If DateDiff("d", loadDates, Today) = 0 Then
                        line = f.ReadLine
                        While IsNothing(line) = False
                            If line.Trim <> "" Then
                                af = New OCO
                                af.parse(line)
                                Try
                                    autoOCOCollection.Add(af, af.generateKey)
                                Catch ex As ArgumentException

                                End Try
                            End If
                            af = Nothing
                            line = f.ReadLine
                        End While
                    End If
                Catch ex As Exception
                End Try
                f.Close()
                f = Nothing
            End If
        Catch ex As Exception
            writeErrorLog("modSettings", "loadAutoOCO", ex, "", "", False)
        End Try
    End Sub


    ''' <summary>
    ''' Writes today's date and then each OCO's ToString, so the entries survive a restart only
    ''' within the same day.
    ''' </summary>
    Public Sub saveAutoOCO()
        Try

            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim file As String = directory & "\" & "autoOCO.txt"

            Dim f As New System.IO.StreamWriter(file)
            f.WriteLine(Format(Today, "dd-MM-yyyy"))
            Dim af As OCO
            For i As Integer = 1 To autoOCOCollection.Count
                af = autoOCOCollection(i)
                'line = Exchange_Contract_BS_Status_SetOrderPriceType_SetOrderPrice_OrderQty_orderMarkup_IndexL_IndexU_StoredOrderPriceType
                f.WriteLine(af.ToString)
            Next

            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveAutoOCO", ex, "", "", False)
        End Try
    End Sub


    'OCO
    Public Sub initOCOOrderNoMapping()
        Try
            ' Replaces any existing table, dropping its entries. The 10 is only an initial
            ' capacity, not a limit.
            OCOOrderNoMapping = New Hashtable(10)
        Catch ex As Exception
            writeErrorLog("modSettings", "initOCOOrderNOMapping", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Same scheme as loadAutoOCO, but it reads OCO.txt into OCOCollection. OCOOrderNoMapping is
    ''' separate and is not restored from this file.
    ''' </summary>
    Public Sub loadOCO()
        Try
            OCOCollection = New Collection
            'use directory login code to store the individual settings
            Dim filename As String
            Dim af As OCO
            filename = Application.StartupPath & "\" & loginAccount & "\" & "OCO.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As System.IO.StreamReader
                f = New System.IO.StreamReader(filename)
                Dim line As String
                line = f.ReadLine
                Try
                    'load current date
                    'line=dd-MM-yyyy
                    Dim loadDates As Date = Date.ParseExact(line, "dd-MM-yyyy", Nothing)
                    ' A header from an earlier day gives a non-zero difference, so yesterday's OCO
                    ' entries are dropped.
                    If DateDiff("d", loadDates, Today) = 0 Then
                        line = f.ReadLine
                        While IsNothing(line) = False
                            If line.Trim <> "" Then
                                af = New OCO
                                af.parse(line)
                                Try
                                    OCOCollection.Add(af, af.generateKey)
                                Catch ex As ArgumentException

                                End Try
                            End If
                            af = Nothing
                            line = f.ReadLine
                        End While
                    End If
                Catch ex As Exception
                End Try
                f.Close()
                f = Nothing
            End If
        Catch ex As Exception
            writeErrorLog("modSettings", "loadOCO", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes today's date and then each OCO's ToString into OCO.txt, which loadOCO reads back the
    ''' same day.
    ''' </summary>
    Public Sub saveOCO()
        Try

            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim file As String = directory & "\" & "OCO.txt"

            Dim f As New System.IO.StreamWriter(file)
            f.WriteLine(Format(Today, "dd-MM-yyyy"))
            Dim af As OCO
            For i As Integer = 1 To OCOCollection.Count
                af = OCOCollection(i)
                'line = Exchange_Contract_BS_Status_SetOrderPriceType_SetOrderPrice_OrderQty_orderMarkup_IndexL_IndexU_StoredOrderPriceType
                f.WriteLine(af.ToString)
            Next

            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveOCO", ex, "", "", False)
        End Try
    End Sub
    Public Sub initStopLimitOCORefNoMapping()
        Try
            ' Replaces any existing table, so previously recorded references are lost. The 10 is
            ' only an initial capacity.
            stopLimitOCORefNoMapping = New Hashtable(10)
        Catch ex As Exception
            writeErrorLog("modSettings", "initStopLimitOCORefNoMapping", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the three stop limit collections, then, if stopLimitOrders.txt is dated today, parses
    ''' each non-blank line into a StopLimitOrder. Each order is added to stopLimitOrdersCollection
    ''' keyed by generateKey and, separately, to stopLimitOrdersCheckUniqueCollection keyed by
    ''' psuedoHash.
    ''' </summary>
    Public Sub loadStopLimitOrders()
        Try
            stopLimitOrdersCollection = New Collection
            stopLimitOrdersCheckUniqueCollection = New Collection
            ' This collection is only emptied here; no entries are loaded into it from the file.
            stopLimitServerOrdersCollection = New Collection

            'use directory login code to store the individual settings
            Dim filename As String
            Dim af As StopLimitOrder
            filename = Application.StartupPath & "\" & loginAccount & "\" & "stopLimitOrders.txt"
            If System.IO.File.Exists(filename) Then
                Dim f As System.IO.StreamReader
                f = New System.IO.StreamReader(filename)
                Dim line As String
                line = f.ReadLine
                Try
                    'load current date
                    'line=dd-MM-yyyy
                    Dim loadDates As Date = Date.ParseExact(line, "dd-MM-yyyy", Nothing)
                    If DateDiff("d", loadDates, Today) = 0 Then
                        line = f.ReadLine
                        While IsNothing(line) = False
                            If line.Trim <> "" Then
                                af = New StopLimitOrder
                                af.parse(line)
                                Try
                                    ' A repeated generateKey is skipped here, but the order still
                                    ' goes on to the uniqueness collection below.
                                    stopLimitOrdersCollection.Add(af, af.generateKey)
                                Catch ex As ArgumentException

                                End Try
                                Try
                                    ' A repeated psuedoHash keeps the first order, so the two
                                    ' collections can differ in size after loading.
                                    stopLimitOrdersCheckUniqueCollection.Add(af, af.psuedoHash)
                                Catch ex As Exception

                                End Try
                            End If
                            af = Nothing
                            line = f.ReadLine
                        End While
                    End If
                Catch ex As Exception
                End Try
                f.Close()
                f = Nothing
            End If
        Catch ex As Exception
            writeErrorLog("modSettings", "loadStopLimitOrders", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Saves only stopLimitOrdersCollection, under today's date. The uniqueness collection is not
    ''' written, because loadStopLimitOrders rebuilds it from the same lines.
    ''' </summary>
    Public Sub saveStopLimitOrders()
        Try

            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If

            Dim file As String = directory & "\" & "stopLimitOrders.txt"

            Dim f As New System.IO.StreamWriter(file)
            f.WriteLine(Format(Today, "dd-MM-yyyy"))
            Dim af As StopLimitOrder
            ' Orders are written in collection order, so they load back in the same order.
            For i As Integer = 1 To stopLimitOrdersCollection.Count
                af = stopLimitOrdersCollection(i)
                'line = Exchange_Contract_BS_Status_SetOrderPriceType_SetOrderPrice_OrderQty_orderMarkup_IndexL_IndexU_StoredOrderPriceType
                f.WriteLine(af.ToString)
            Next

            f.Flush()
            f.Close()
            f = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "saveStopLimitOrders", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes FormLocationSize.txt as key=value lines. FormMain holds x,y,width,height. Each open
    ''' depth popup, numbered from 1, also holds its contract and a T or F on-top flag. If fewer
    ''' than five popups exist, the rest up to PopUp5 are padded with zero placeholders. For
    ''' example, with two popups open, PopUp3 to PopUp5 are written as zeros.
    ''' </summary>
    Public Sub SaveFormLocationSize()
        Try
            'use directory login code to store the individual settings
            Dim directory As String

            directory = Application.StartupPath & "\" & loginAccount
            If System.IO.Directory.Exists(directory) = False Then
                System.IO.Directory.CreateDirectory(directory)
            End If
            Dim filename As String
            filename = directory & "\" & "FormLocationSize.txt"

            Dim sw As New System.IO.StreamWriter(filename)
            ' The trailing comma makes the value split into five parts, which satisfies the
            ' loader's check for at least five fields.
            sw.WriteLine("FormMain=" & CStr(modMainForm.modFrmMain.Location.X) & "," & CStr(modMainForm.modFrmMain.Location.Y) & "," & CStr(modMainForm.modFrmMain.Width) & "," & CStr(modMainForm.modFrmMain.Height) & ",")

            Dim key As String
            Dim contract As String
            Dim crrFrm As frm10DepthPopUp
            Dim bSuperOnTop As String
            Dim PU10D As PopUp10Depth
            ' PopUp10Depth.PopUpSeries is indexed from 1 up to the counter kept in modMainForm, so
            ' the counter must match the number of entries in PopUpSeries.
            For i As Integer = 1 To modMainForm.PopUp10Depth_Counter
                PU10D = PopUp10Depth.PopUpSeries(i)

                key = "PopUp" & CStr(i)
                ' For contracts of trade type 10, the code returned by getFFContract is saved
                ' instead of the popup's own contract.
                If ContractInformation.getContractTradeType(PU10D.contract) = 10 Then
                    contract = ContractInformation.getFFContract(PU10D.contract)
                Else
                    contract = PU10D.contract
                End If
                bSuperOnTop = "F"
                If PU10D.frm.CBox_OnTop.Checked = True Then
                    bSuperOnTop = "T"
                Else
                    bSuperOnTop = "F"
                End If
                crrFrm = PU10D.frm
                ' Six fields are written: x, y, width, height, contract, on-top flag. This is the
                ' six-field layout the loader expects.
                sw.WriteLine(key & "=" & CStr(crrFrm.Location.X) & "," & CStr(crrFrm.Location.Y) & "," & CStr(crrFrm.Width) & "," & CStr(crrFrm.Height) & "," & contract & "," & bSuperOnTop)
            Next

            ' Padding up to five keeps PopUp1 to PopUp5 present, which are the keys the loader
            ' reads.
            If modMainForm.PopUp10Depth_Counter < 5 Then
                For i As Integer = modMainForm.PopUp10Depth_Counter + 1 To 5
                    key = "PopUp" & CStr(i)
                    sw.WriteLine(key & "=0,0,0,0,F,")
                Next
            End If

            sw.Flush()
            sw.Close()
            sw = Nothing

        Catch ex As Exception
            writeErrorLog("modSettings", "SaveFormLocationSize", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Loads FormLocationSize.txt into the shared configFileWeb, then passes the values for
    ''' FormMain and PopUp1 to PopUp5 to FormLocation.AddNew, with the key name as the last
    ''' argument. Any PopUp keys past 5 are not read. If the file is absent, nothing is created.
    ''' </summary>
    Public Sub loadFormLocationSize()
        Dim formLocationSizeFile As String = Application.StartupPath & "\" & loginAccount & "\" & "FormLocationSize.txt"
        If System.IO.File.Exists(formLocationSizeFile) Then
            Try
                ' This reuses configFileWeb, replacing whatever that shared field held before.
                configFileWeb = New ConfigFile(formLocationSizeFile)
                configFileWeb.loadFile()


                Dim FrmLoc_FrmMain As String = configFileWeb.getValue("FormMain")
                Dim separated_FrmLoc_FrmMain() As String = Split(FrmLoc_FrmMain, ",")
                ' Only the first four numbers are used. A FormMain value with fewer than five
                ' parts gets zeros instead.
                If separated_FrmLoc_FrmMain.Length >= 5 Then
                    Dim FrmM As New FormLocation
                    FrmM.AddNew(CInt(separated_FrmLoc_FrmMain(0)), CInt(separated_FrmLoc_FrmMain(1)), CInt(separated_FrmLoc_FrmMain(2)), CInt(separated_FrmLoc_FrmMain(3)), "", "F", "FormMain")

                Else
                    Dim FrmM As New FormLocation
                    FrmM.AddNew(0, 0, 0, 0, "", "F", "FormMain")
                End If

                ' Each popup value is split on commas. Six parts give position, size, contract and
                ' on-top flag. Five parts give the same without a flag, which defaults to "F". Any
                ' other count gets zero position and size.
                For i As Integer = 1 To 5
                    Dim frm As String = "PopUp" & CStr(i)
                    Dim FrmLoc As String = configFileWeb.getValue(frm)
                    Dim separated() As String = Split(FrmLoc, ",")
                    If separated.Length = 5 Then
                        Dim PU10dF As New FormLocation
                        PU10dF.AddNew(CInt(separated(0)), CInt(separated(1)), CInt(separated(2)), CInt(separated(3)), Trim(separated(4)), "F", frm)
                    ElseIf separated.Length = 6 Then
                        Dim PU10dF As New FormLocation
                        ' The contract and the on-top flag are both trimmed before being passed
                        ' on.
                        PU10dF.AddNew(CInt(separated(0)), CInt(separated(1)), CInt(separated(2)), CInt(separated(3)), Trim(separated(4)), Trim(separated(5)), frm)
                    Else
                        Dim PU10dF As New FormLocation
                        ' With more than six parts, the contract in field 4 is still kept. With
                        ' four or fewer, the contract is empty.
                        PU10dF.AddNew(0, 0, 0, 0, If(separated.Length > 4, Trim(separated(4)), ""), "F", frm)

                    End If
                Next
            Catch ex As Exception
                writeErrorLog("modSetting", "loadFormLocationSize", ex, "", "", False)

            End Try
        End If
    End Sub

End Module
