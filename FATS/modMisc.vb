Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Net

Module modMisc
    'common input type constants

    Public Const TEXTBOX_NUMERIC_ONLY As Integer = 1
    Public Const TEXTBOX_NUMERIC_WITH_DECIMAL_ONLY As Integer = 2
    Public Const TEXTBOX_ALPHANUMERIC_ONLY As Integer = 11

    'common input range constants
    Public Const POSITIVE_ONLY As Integer = 21
    Public Const POSITIVE_AND_ZERO_ONLY As Integer = 22
    Public Const ALLRANGE As Integer = 23

    'Constant used by updateTextBoxByScrollBar
    Public Const NOCHANGE As Integer = 29

    ''check if there is a server at the specify address
    Function isServerUp(ByVal address As String) As Boolean

        ' Always returns True. The address is never contacted, so the Catch branch cannot be
        ' reached.
        Try

            'we should have tried to ping the server here, but that
            'the user might block such access to their servers
            isServerUp = True

        Catch ex As Exception
            isServerUp = False
        End Try

    End Function


    ''check if there is a HTTP server at the specify address
    Function isHTTPServerUp(ByVal address As String) As Boolean

        Try

            ''Create a webrequest
            ''
            Dim bolCanFetch As Boolean

            bolCanFetch = False
            Dim retryTimes As Integer = 0

            ' Makes at most two attempts, each with a 10000 ms (10 s) timeout, so a dead host can
            ' block the caller for about 20 s.
            While Not bolCanFetch And retryTimes < 2

                Try
                    ' A malformed address, or a non-HTTP scheme that fails the CType, throws here
                    ' and is treated like a failed attempt, so it is retried once.
                    Dim objWebRequest As System.Net.HttpWebRequest = CType(WebRequest.Create(address), HttpWebRequest)
                    objWebRequest.Timeout = 10000

                    ''Attempt to get a response from the server
                    Dim objWebResponse As HttpWebResponse = CType(objWebRequest.GetResponse(), HttpWebResponse)
                    ' Closing the response releases its connection; an unclosed response keeps
                    ' holding one of the limited connections to that host.
                    objWebResponse.Close()
                    objWebResponse = Nothing
                    objWebRequest = Nothing
                    bolCanFetch = True
                Catch ex As WebException
                    If ex.Response IsNot Nothing Then ex.Response.Close()
                    bolCanFetch = False
                Catch ex As Exception
                    bolCanFetch = False
                End Try

                retryTimes = retryTimes + 1
            End While

            isHTTPServerUp = bolCanFetch

        Catch ex As Exception
            isHTTPServerUp = False
        End Try

    End Function


    'check whether the specified object is in the particular collection
    Function isObjectContainedInCollection(ByVal col As Collection, ByVal obj As String) As Boolean

        Try
            ' A Nothing collection counts as not containing the object.
            If IsNothing(col) Then
                isObjectContainedInCollection = False
                Exit Function
            End If

            ' Looks the string up as a key, not as a stored value. A missing key throws, and the
            ' Catch branches below turn that into False.
            Dim tmp As Object = col.Item(obj)
            'if no error occurs, it means that the object exists in the collection
            'then, return true
            isObjectContainedInCollection = True
        Catch ex As System.ArgumentException
            'if error occurs, it means the object does not exist in the collection
            'then, return false
            isObjectContainedInCollection = False
        Catch ex As System.IndexOutOfRangeException
            isObjectContainedInCollection = False
        Catch ex As Exception
            ' For any other exception the error is logged and the function returns its default,
            ' False.
            writeErrorLog("modMisc", "isObjectContainedInCollection", ex, "", "", False)
        End Try

    End Function

    ' Allow only number and +(-) key for combo box quantity
    Sub advancedUpdateComboBox(ByRef combo As ComboBox, ByRef e As KeyPressEventArgs, ByVal acceptedInput As Integer)

        If acceptedInput = TEXTBOX_NUMERIC_ONLY Then
            'numeric key, backspace, and + - keys are allowed
            If Not Char.IsDigit(e.KeyChar) And Not isBackspace(e.KeyChar) And Not isPlusOrMinus(e.KeyChar) And Not e.KeyChar = ChrW(Keys.Tab) Then
                ' In this mode + and - are only passed through as characters; the combo box
                ' version does no stepping.
                e.Handled = True
            End If

        ElseIf acceptedInput = TEXTBOX_NUMERIC_WITH_DECIMAL_ONLY Then
            'must handle by differently because decimal point is expected also.

            'If non-numeric character is entered then
            If Not Char.IsDigit(e.KeyChar) Then
                'if it is not a backspace and it is not + -  and tab and it is not decimal point
                If Not isBackspace(e.KeyChar) Then
                    If Not isPlusOrMinus(e.KeyChar) Then
                        If Not e.KeyChar = ChrW(Keys.Tab) Then
                            If Not e.KeyChar = "."c Then
                                e.Handled = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            'if non-numeric character is entered and is not + -sign
            If Not IsNumeric(combo.Text) AndAlso combo.Text.Length <> 0 Then
                'if this character is not a back space character (backspace is checked because user wants to delete some characters)
                If Not isBackspace(e.KeyChar) Then
                    e.Handled = True
                End If
            End If


        ElseIf acceptedInput = TEXTBOX_ALPHANUMERIC_ONLY Then
            If Not Char.IsLetterOrDigit(e.KeyChar) And Not isBackspace(e.KeyChar) And Not e.KeyChar = ChrW(Keys.Tab) Then
                e.Handled = True
            ElseIf Char.IsLower(e.KeyChar) Then
                'convert alphabet into upper case
                e.Handled = True
                ' Lower-case letters are consumed and their upper-case form replaces the selection
                ' at the caret.
                combo.SelectedText = Char.ToUpper(e.KeyChar)
            End If
        End If

    End Sub

    'suitable for integer values as well as decimals.
    'change is the increment/decrement when arrow keys are down
    Sub advancedUpdateTextBoxwWithPlusMinus(ByRef txtbox As TextBox, ByRef e As KeyPressEventArgs, ByVal acceptedInput As Integer, ByVal range As Integer, ByVal deltaChange As Double)

        If acceptedInput = TEXTBOX_NUMERIC_ONLY Then
            'numeric key, backspace, and + - keys are allowed

            'If the character is not a digit or backspace or + - or tab then
            If Not Char.IsDigit(e.KeyChar) And Not isBackspace(e.KeyChar) And Not isPlusOrMinus(e.KeyChar) And Not e.KeyChar = ChrW(Keys.Tab) Then
                e.Handled = True
            Else
                'if the textbox contains integer numeric value then
                If IsNumeric(txtbox.Text) Then
                    'if plus key is pressed
                    If Asc(e.KeyChar) = 43 Then 'plus key
                        'add change to the value in the textbox 
                        txtbox.Text = CStr(CDbl(txtbox.Text) + deltaChange)
                        ' Setting Handled stops the "+" itself from being inserted after the value
                        ' is stepped.
                        e.Handled = True

                        'if minus key is pressed
                    ElseIf Asc(e.KeyChar) = 45 Then 'minus key
                        'check whether there is exceed the range
                        If range = POSITIVE_AND_ZERO_ONLY Then
                            If CDbl(txtbox.Text) >= deltaChange Then
                                txtbox.Text = CStr(CLng(txtbox.Text) - deltaChange)
                            End If
                        ElseIf range = POSITIVE_ONLY Then
                            ' With a step of 1, "3" becomes "2" but "1" stays, so the value never
                            ' reaches zero.
                            If CLng(txtbox.Text) > deltaChange Then
                                txtbox.Text = CStr(CDbl(txtbox.Text) - deltaChange)
                            End If
                        ElseIf range = ALLRANGE Then
                            txtbox.Text = CStr(CDbl(txtbox.Text) - deltaChange)
                        End If
                        ' The minus key is always consumed, even when the range blocks the change,
                        ' so a "-" character never enters a box holding a number.
                        e.Handled = True
                    End If
                Else
                    'if it is not a number, then the + - keys are ignored

                    'if it is either a + or a - key then
                    If Asc(e.KeyChar) = 43 Or Asc(e.KeyChar) = 45 Then
                        ' When the text is not a number, + and - are consumed so that no sign
                        ' character can be typed.
                        e.Handled = True
                    End If
                End If
            End If

        ElseIf acceptedInput = TEXTBOX_NUMERIC_WITH_DECIMAL_ONLY Then
            'must handle by differently because decimal point is expected also.

            'If non-numeric character is entered then
            If Not Char.IsDigit(e.KeyChar) Then

                'if it is not a backspace and it is not + - and tab and it is not decimal point
                If Not isBackspace(e.KeyChar) Then
                    If Not isPlusOrMinus(e.KeyChar) Then
                        If Not e.KeyChar = ChrW(Keys.Tab) Then
                            If Not e.KeyChar = "."c Then
                                e.Handled = True
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            End If

            'if non-numeric character is entered and is not + -sign
            If Not IsNumeric(txtbox.Text) Then
                'if this character is not a back space character (backspace is checked because user wants to delete some characters)
                If Not isBackspace(e.KeyChar) Then
                    If Not txtbox.Text.Length = 0 Then
                        ' The text is non-empty and not a number, so any key except backspace
                        ' removes the current selection and is itself discarded. Empty text falls
                        ' through, so a first character can be typed.
                        GoTo entered
                    ElseIf isPlusOrMinus(e.KeyChar) Then
                        e.Handled = True
                        Exit Sub
                    End If
                End If
            End If

            If Asc(e.KeyChar) = 43 Then 'plus key
                'add change to the value in the textbox 
                txtbox.Text = CStr(CDbl(txtbox.Text) + deltaChange)
                e.Handled = True
                Exit Sub

                'if minus key is pressed
            ElseIf Asc(e.KeyChar) = 45 Then 'minus key
                'check whether there is exceed the range

                If range = POSITIVE_AND_ZERO_ONLY Then
                    ' Stops at zero: with a step of 0.5, "0.5" becomes "0" but "0.3" stays.
                    If CDbl(txtbox.Text) >= deltaChange Then
                        txtbox.Text = CStr(CDbl(txtbox.Text) - deltaChange)
                    End If
                ElseIf range = POSITIVE_ONLY Then
                    ' Strictly above zero: with a step of 0.5, "0.5" stays and "0.6" becomes
                    ' "0.1".
                    If CDbl(txtbox.Text) > deltaChange Then
                        txtbox.Text = CStr(CDbl(txtbox.Text) - deltaChange)
                    End If
                ElseIf range = ALLRANGE Then
                    txtbox.Text = CStr(CDbl(txtbox.Text) - deltaChange)
                End If
                e.Handled = True
                Exit Sub
            End If
            ' Digits, ".", backspace and tab reach this point unhandled and are inserted by the
            ' control as usual.
            Exit Sub
entered:
            txtbox.SelectedText = ""
            e.Handled = True
            Exit Sub

        ElseIf acceptedInput = TEXTBOX_ALPHANUMERIC_ONLY Then
            ' The text box version also accepts "/" but not tab, unlike the combo box version.
            If Not Char.IsLetterOrDigit(e.KeyChar) And Not isBackspace(e.KeyChar) And Not e.KeyChar = "/" Then
                e.Handled = True
            ElseIf (Char.IsLower(e.KeyChar) Or e.KeyChar = "/") Then
                'convert alphabet into upper case
                e.Handled = True
                ' "/" is routed through SelectedText as well; ToUpper leaves it unchanged.
                txtbox.SelectedText = Char.ToUpper(e.KeyChar)
            End If
        End If

    End Sub

    'update textbox whose value is changed by scrollbar
    Sub updateTextBoxByScrollBar(ByRef txtBox As TextBox, ByRef vscrollbar As VScrollBar, ByVal e As ScrollEventArgs, ByVal range As Integer, ByVal deltaChange As Double)

        ' On a vertical scroll bar the Decrement events come from the upper arrow and the
        ' Increment events from the lower one, so here a Decrement raises the number and an
        ' Increment lowers it. The scroll bar's own Value is not read.
        If e.Type = ScrollEventType.SmallDecrement Or e.Type = ScrollEventType.LargeDecrement Then
            If IsNumeric(txtBox.Text) Then
                If range <> NOCHANGE Then
                    txtBox.Text = CStr(CDbl(txtBox.Text) + deltaChange)
                End If
            End If
        ElseIf e.Type = ScrollEventType.SmallIncrement Or e.Type = ScrollEventType.LargeIncrement Then
            If IsNumeric(txtBox.Text) Then
                If range = POSITIVE_AND_ZERO_ONLY Then
                    If CDbl(txtBox.Text) >= deltaChange Then
                        txtBox.Text = CStr(CDbl(txtBox.Text) - deltaChange)
                    End If
                ElseIf range = POSITIVE_ONLY Then
                    If CDbl(txtBox.Text) > deltaChange Then
                        txtBox.Text = CStr(CDbl(txtBox.Text) - deltaChange)
                    End If
                ElseIf range = ALLRANGE Then
                    txtBox.Text = CStr(CDbl(txtBox.Text) - deltaChange)

                ElseIf range = NOCHANGE Then
                    'Do not change the value when scrolling

                End If
            End If
        End If

    End Sub

    'suitable for integer values as well as decimals.
    'change is the increment/decrement when the mouse wheel is turned
    Sub updateTextBoxByWheel(ByRef txtBox As TextBox, ByVal e As MouseEventArgs, ByVal range As Integer, ByVal change As Double)

        If e.Delta > 0 Then
            If IsNumeric(txtBox.Text) Then
                If range <> NOCHANGE Then
                    ' The format is taken from the new value itself, e.g. 1.25 + 0.25 = 1.5 is
                    ' shown as "1.5". Increasing has no upper bound.
                    txtBox.Text = Format(CDbl(txtBox.Text) + change, getAppropriateNumberFormat(CStr(CDbl(txtBox.Text) + change)))
                End If
            End If
        ElseIf e.Delta < 0 Then
            If IsNumeric(txtBox.Text) Then
                ' The floor is checked on the result: POSITIVE_AND_ZERO_ONLY accepts 0 and
                ' POSITIVE_ONLY needs more than 0. Otherwise the text is left as it is.
                Dim modifiedValue As Double = CDbl(txtBox.Text) - change
                If range = POSITIVE_AND_ZERO_ONLY Then
                    If modifiedValue >= 0 Then
                        txtBox.Text = Format(modifiedValue, getAppropriateNumberFormat(CStr(modifiedValue)))
                    End If
                ElseIf range = POSITIVE_ONLY Then
                    If modifiedValue > 0 Then
                        txtBox.Text = Format(modifiedValue, getAppropriateNumberFormat(CStr(modifiedValue)))
                    End If
                ElseIf range = ALLRANGE Then
                    txtBox.Text = Format(modifiedValue, getAppropriateNumberFormat(CStr(modifiedValue)))

                ElseIf range = NOCHANGE Then
                    'Do not change the value when scrolling

                End If
            End If
        End If

    End Sub

    'this function will look at the string to determine what format is the most appropriate for
    'displaying number with specific decimal places option.
    Function getAppropriateNumberFormat(ByVal numberString As String) As String

        ' Only "." is recognised as a decimal point. The format keeps as many decimals as the
        ' string has: "12.345" gives "#0.000" and "7" gives "#0". A leading "." at index 0 gives
        ' "#0".
        If numberString.IndexOf(".") > 0 Then
            Dim str As String = "#0."
            For ctr As Integer = 0 To numberString.Substring(numberString.IndexOf(".") + 1).Length - 1
                str += "0"
            Next ctr
            getAppropriateNumberFormat = str

        Else
            getAppropriateNumberFormat = "#0"
        End If

    End Function

    'function to process user input in the format of 1 or 1-3,5,7-9
    'each number included in the set is returned in the Collection object
    'if number is specified, i.e. 1, the collection object would contain the value 1
    'if range is specified, i.e. 1-3, the collection object would contain the values (1,2,3)
    Function parsedInput(ByRef input As String) As Collection

        'open a collection to store the result
        Dim col As Collection = New Collection
        ' ht records the numbers already added, so duplicates are dropped and col keeps first-seen
        ' order. For example "1-3,2,5" gives 1, 2, 3, 5.
        Dim ht As Hashtable = New Hashtable

        Dim arrayParse() As Object
        ' Parts that are not integers are skipped silently, so empty or entirely invalid input
        ' returns an empty collection.
        arrayParse = Split(input, ",")

        'for each number, if this number is not included in the result then
        '   include this number

        Dim ctr As Integer
        Dim arrayParse2() As String
        Dim startNumber As Integer
        Dim endNumber As Integer
        Dim currentNumber As Integer
        For ctr = 0 To arrayParse.Length - 1
            ' A part with exactly one "-" is a range. "-3" splits into "" and "3", so it fails to
            ' parse and is skipped. "1-2-3" gives three pieces, falls to the single-number branch
            ' and is also skipped.
            arrayParse2 = Split(Trim(arrayParse(ctr)), "-")

            'if there are two numbers availabe then this is a range
            If arrayParse2.Length = 2 Then
                Try
                    startNumber = Integer.Parse(Trim(arrayParse2(0)))
                    endNumber = Integer.Parse(Trim(arrayParse2(1)))
                    ' When the start is greater than the end, as in "5-3", the loop adds nothing.
                    For currentNumber = startNumber To endNumber
                        If Not ht.Contains(currentNumber) Then
                            ht.Add(currentNumber, currentNumber)
                            col.Add(currentNumber, Nothing, Nothing, Nothing)
                        End If
                    Next currentNumber
                Catch ex As System.OverflowException

                Catch ex As System.FormatException

                End Try

            Else
                'there is only one number as the input, so add this number
                'if this number is a valid integer number
                Try
                    startNumber = Integer.Parse(Trim(arrayParse(ctr)))
                    If Not ht.Contains(startNumber) Then
                        ht.Add(startNumber, startNumber)
                        col.Add(startNumber, Nothing, Nothing, Nothing)
                    End If


                Catch ex As System.OverflowException

                Catch ex As System.FormatException

                End Try

            End If

        Next ctr

        'return the collection of the numbers in the set
        parsedInput = col

    End Function


    ''' <summary>
    ''' Trade types 1 and 3 share colours, and type 10 has its own. For buysell 0 or 1 with any
    ''' other trade type nothing is assigned, so Color.Empty is returned.
    ''' </summary>
    Function determineContractColor(ByVal contract As String, ByVal buysell As Integer) As System.Drawing.Color
        Try
            If buysell = 0 Then
                If ContractInformation.getContractTradeType(contract) = 1 Then
                    determineContractColor = constColorContractSell
                ElseIf ContractInformation.getContractTradeType(contract) = 3 Then   'if it is a stock contract then
                    determineContractColor = constColorContractSell
                ElseIf ContractInformation.getContractTradeType(contract) = 10 Then   'if it is a foreign futures then
                    determineContractColor = constColorContractSellFF 'use this color for FF
                End If

            ElseIf buysell = 1 Then
                If ContractInformation.getContractTradeType(contract) = 1 Then
                    determineContractColor = constColorContractBuy
                ElseIf ContractInformation.getContractTradeType(contract) = 3 Then   'if it is a stock contract then
                    determineContractColor = constColorContractBuy
                ElseIf ContractInformation.getContractTradeType(contract) = 10 Then   'if it is a foreign futures then
                    determineContractColor = constColorContractBuyFF 'use this color for FF
                End If

            ElseIf buysell = -1 Then
                'in this case it is not buy and sell order
                'but a delete operation
                'set the contract color accordingly

                'the fail color would be used to identify that this is a deletion attempt
                determineContractColor = constColorContractFail
            Else
                'in this case, the contract cannot be found because
                'the expiry date lapsed
                determineContractColor = constColorContractFail
            End If
        Catch ex As Exception
            ' A failed lookup also gives the fail colour.
            determineContractColor = constColorContractFail
        End Try

    End Function

    Function generateFullContractDetailsFromContractCode(ByVal contract As String) As String

        Dim optionTypeString As String        'string for whether it is a call or put option
        Dim optionType As Integer      'constant indicating option type
        Dim optionMonthString As String   'string for displaying the option month
        Dim optionYear As String       'string for displaying the option year
        Dim contractMonth As String     'string for displaying the contract month
        Dim contractMonth2 As String    'string for displaying the second contract month
        Dim contractType As ContractInformation
        Dim contractFFType As ContractInformationFF
        Dim ffMarket As String
        Dim market As String
        Dim contractMonthIndex As Integer

        'determine the contract type by getting its contract information
        'if the contract is a spread then
        Dim slashPosition As Integer
        ' A "/" in the code marks a spread, which is handled before any trade type lookup.
        If InStr(contract, "/", CompareMethod.Text) > 0 Then

            slashPosition = InStr(contract, "/", CompareMethod.Text)
            'map the futures month into an index
            contractMonthIndex = ContractInformation.getFuturesMonthIndexFromCode(CStr(Mid(contract, Len(slashPosition), 1)))

            'obtain the spread months from the index calculated
            contractMonth = langString(POSITIVE_ONLY + contractMonthIndex)

            'map the futures month into an index
            contractMonthIndex = ContractInformation.getFuturesMonthIndexFromCode(CStr(Mid(contract, Len(contract) - 1, 1)))

            'obtain the spread months from the index calculated
            contractMonth2 = langString(POSITIVE_ONLY + contractMonthIndex)

            optionTypeString = langString(33)


            ' Result shape: code, " - ", first month "/" second month, then the type text.
            generateFullContractDetailsFromContractCode = contract & " - " & contractMonth & "/" & contractMonth2 & " " & optionTypeString


        ElseIf ContractInformation.getContractTradeType(contract) = 1 Then
            'if the contract type is HSI
            If contract = "HSI_INDEX" Then
                generateFullContractDetailsFromContractCode = langString(180)
            ElseIf contract = "HHI_INDEX" Then
                generateFullContractDetailsFromContractCode = langString(181)
            Else
                'Futures Contract


                generateFullContractDetailsFromContractCode = langString(181)

                ' The last character is the year code and the second-to-last is the month code.
                optionYear = CStr(ContractInformation.getYearFromCode(CStr(Microsoft.VisualBasic.Right(contract, 1))))

                'Futures contracts
                optionType = ContractInformation.getContractType(contract)
                If optionType = 0 Then
                    contractMonthIndex = ContractInformation.getFuturesMonthIndexFromCode(CStr(Mid(contract, Len(contract) - 1, 1)))

                    optionTypeString = langString(33)

                Else
                    contractMonthIndex = ContractInformation.getOptionMonthIndexFromCode(CStr(Mid(contract, Len(contract) - 1, 1)))

                    'Option Contract
                    If optionType = 1 Then
                        optionTypeString = langString(19)
                    ElseIf optionType = 2 Then
                        optionTypeString = langString(20)
                        ' Type 2 month indexes are shifted down by 12 so they land in the same
                        ' langString range as the other months.
                        contractMonthIndex = contractMonthIndex - 12
                    End If
                End If
                ' POSITIVE_ONLY (21) serves as the base index of the month names in langString.
                optionMonthString = langString(POSITIVE_ONLY + contractMonthIndex)
                generateFullContractDetailsFromContractCode = contract & " - " & optionMonthString & " " & optionYear & " " & optionTypeString
            End If

        ElseIf ContractInformation.getContractTradeType(contract) = 10 Then
            ''this would be a foreign futures contract
            ffMarket = ContractInformation.getFFContract(contract)
            contractFFType = modMainForm.getFFContractInfo(ffMarket)

            Try
                market = CStr(modMainForm.FFContractToMarketMapping.Item(ffMarket))
            Catch ex As System.Exception
                ' A market missing from the mapping defaults to "CME".
                market = "CME"
            End Try

            ' When no foreign futures info is found, the active contract record is used instead.
            If Not IsNothing(contractFFType) Then

                ' The year is the last character. The month code is third from the end for SIMEX
                ' and second from the end otherwise.
                optionYear = ffMarket.Substring(ffMarket.Length - 1)

                If market = "SIMEX" Then
                    optionMonthString = ffMarket.Substring(ffMarket.Length - 3, 1)
                Else
                    optionMonthString = ffMarket.Substring(ffMarket.Length - 2, 1)
                End If

                contractMonthIndex = ContractInformation.getFuturesMonthIndexFromCode(optionMonthString)

                optionYear = CStr(ContractInformation.getYearFromCode(optionYear))

                'generate the name for the foreign futures contract
                If languageChosen = 0 Then
                    ' 20 + index + 1 reaches the same month names as langString(POSITIVE_ONLY +
                    ' index) above.
                    generateFullContractDetailsFromContractCode = contractFFType.contractNameEng & " - " & langString(20 + contractMonthIndex + 1) & " " & optionYear
                Else
                    generateFullContractDetailsFromContractCode = contractFFType.contractNameChi & " - " & langString(20 + contractMonthIndex + 1) & " " & optionYear
                End If

            Else
                'if this is active contract with no full name, then display the contract name

                contractType = ContractInformation.getActiveContract(contract)

                If Not IsNothing(contractType) Then
                    ' Only an active trade type 10 contract with a non-empty full name is
                    ' expanded; every other case returns the raw code.
                    If contractType.contractType = 10 Then
                        If contractType.contractFullName <> "" Then
                            generateFullContractDetailsFromContractCode = contractType.contractFullName & " - " & langString(20 + contractType.contractMonth) & " " & contractType.contractYear
                        Else
                            generateFullContractDetailsFromContractCode = contract
                        End If
                    Else
                        generateFullContractDetailsFromContractCode = contract
                    End If
                Else
                    generateFullContractDetailsFromContractCode = contract
                End If
            End If

        ElseIf ContractInformation.getContractTradeType(contract) = 3 Then 'This is a stock contract

            Dim pass As Boolean = False
            Dim counterContract As Integer
            ' StockContractName is read as groups of four: offset 1 holds the three-character
            ' code, and offsets 4, 2 and 3 hold the names for languageChosen 0, 1 and 2.
            For counterContract = 0 To CInt((modMainForm.StockContractName.Count / 4) - 1) Step 1
                If Left(contract, 3).Equals(modMainForm.StockContractName.Item(counterContract * 4 + 1)) Then

                    optionYear = CStr(ContractInformation.getYearFromCode(CStr(Microsoft.VisualBasic.Right(contract, 1))))
                    contractMonthIndex = ContractInformation.getFuturesMonthIndexFromCode(CStr(Mid(contract, Len(contract) - 1, 1)))
                    optionMonthString = langString(POSITIVE_ONLY + contractMonthIndex)

                    'generate the name for the stock contract
                    If languageChosen = 0 Then
                        generateFullContractDetailsFromContractCode = contract & " - " & modMainForm.StockContractName.Item(counterContract * 4 + 4) & " " _
                                                                      & optionMonthString & " " & optionYear
                    ElseIf languageChosen = 1 Then
                        generateFullContractDetailsFromContractCode = contract & " - " & modMainForm.StockContractName.Item(counterContract * 4 + 2) & " " _
                                                                      & optionMonthString & " " & optionYear
                    ElseIf languageChosen = 2 Then
                        generateFullContractDetailsFromContractCode = contract & " - " & modMainForm.StockContractName.Item(counterContract * 4 + 3) & " " _
                                                                      & optionMonthString & " " & optionYear
                    End If
                    ' The loop does not stop at a match, so a later matching group overwrites an
                    ' earlier one.
                    pass = True
                End If
            Next
            ' No matching group means the raw code is returned.
            If pass = False Then
                generateFullContractDetailsFromContractCode = contract
            End If

        ElseIf ContractInformation.getContractTradeType(contract) = 2 Then

            ' Any other trade type 2 code leaves the result unassigned, so Nothing is returned.
            If contract = "CAL_HSI" Then
                generateFullContractDetailsFromContractCode = (langString(843))

            ElseIf contract = "CAL_HHI" Then
                generateFullContractDetailsFromContractCode = (langString(844))
            End If
        Else

            'if this contract is active contract with no full name,
            'then display the contract name

            contractType = ContractInformation.getActiveContract(contract)

            If Not IsNothing(contractType) Then
                If contractType.contractType = 10 Then
                    If contractType.contractFullName <> "" Then
                        generateFullContractDetailsFromContractCode = contractType.contractFullName & " - " & langString(20 + contractType.contractMonth) & " " & contractType.contractYear
                    Else
                        generateFullContractDetailsFromContractCode = contract
                    End If
                Else
                    generateFullContractDetailsFromContractCode = contract
                End If
            Else
                generateFullContractDetailsFromContractCode = contract
            End If

        End If

    End Function

End Module
