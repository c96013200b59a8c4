Imports System.Net.Sockets
Imports System.Xml.XPath
Imports System.Net

Partial Module modMainForm

    ''' <summary>
    ''' Returns the raw heartbeat reply from the FF service, where "T" means alive, and sets
    ''' webServiceStatusFF as a side effect. On an exception it returns "" and sets the status to
    ''' "EX-ERROR". A failure is logged only when the state changes from healthy to failing, so
    ''' polling repeatedly while the service is down writes a single log entry.
    ''' </summary>
    Public Function keepAliveFF() As String
        ' Static, so the value persists across calls. True means a failure has already been logged
        ' and no "T" reply has cleared it since.
        Static prevStatus As Boolean = False
        keepAliveFF = ""
        Try
            Dim rmb As RM_FF.RMService = modConnector_FF.getInstance()
            keepAliveFF = rmb.FFGetHeartBeat()
            ' webServiceStatusFF comes from keepAlive(), not from the FF heartbeat that was just
            ' read.
            webServiceStatusFF = keepAlive()
            ' A healthy reply re-arms logging, so the next failure is logged again.
            If keepAliveFF = "T" Then
                prevStatus = False
            End If
            If keepAliveFF <> "T" Then
                If Not prevStatus Then
                    prevStatus = True
                    ' Example: the replies "T", "X", "X", "T", "X" produce log entries on the
                    ' second and fifth calls only.
                    writeErrorLog("modMainForm", "keepAlive", Nothing, "getHeartBeat", keepAlive(), True)
                End If
            End If
        Catch ex As Exception
            If Not prevStatus Then
                prevStatus = True
                writeErrorLog("modMainForm", "keepAlive", ex, "getHeartBeat-Exception", "", True)
            End If
            webServiceStatusFF = "EX-ERROR"

        End Try
    End Function

    ''' <summary>
    ''' Runs the startup sequence. It picks a guidance address by racing one connector thread per
    ''' candidate, then reads the guidance page for service addresses, program mode and disabled
    ''' accounts. Local overrides are applied next, and finally the FF server and the roll-order
    ''' setting are checked. Every later step reads GuidanceConnector.successGuidanceAddress, which
    ''' the first block sets.
    ''' </summary>
    Public Sub initGuidanceParameter()

        Try
            ' When the local config supplies a non-empty GUIDANCE_ADD, it replaces the whole
            ' candidate list with that one address and a zero delay penalty, so only one connector
            ' thread runs.
            If System.IO.File.Exists("gifnoc.bew") Then
                Dim guidanceConfig As New ConfigFile("gifnoc.bew")
                guidanceConfig.loadFile()
                Dim guidance As String = guidanceConfig.getValue("GUIDANCE_ADD")
                If Not IsNothing(guidance) AndAlso guidance.Length > 0 Then
                    guidanceAddressArray = New String() {guidance}
                    guidanceAddressDelayPenaltyArray = New Integer() {0}
                End If
            End If

            ' One wait handle and one thread are created per candidate.
            ' guidanceAddressDelayPenaltyArray is indexed with the same x, so it needs at least as
            ' many entries as the address array.
            Dim wh(guidanceAddressArray.Length - 1) As System.Threading.AutoResetEvent
            Dim th(guidanceAddressArray.Length - 1) As System.Threading.Thread
            ' The shared static result is reset before any thread starts, because the connectors
            ' write into it.
            GuidanceConnector.addressIsSet = False
            GuidanceConnector.successGuidanceAddress = ""

            ' Every connector is built before any thread is started.
            For x = 0 To guidanceAddressArray.Length - 1
                wh(x) = New System.Threading.AutoResetEvent(False)
                Dim GConnector As New GuidanceConnector
                GConnector.wh = wh(x)
                GConnector.address = guidanceAddressArray(x)
                GConnector.delay = guidanceAddressDelayPenaltyArray(x)
                ' Each thread runs connect with its own handle, address and delay. The wait below
                ' reacts to whichever handle is signalled first.
                th(x) = New System.Threading.Thread(AddressOf GConnector.connect)
            Next

            For x = 0 To guidanceAddressArray.Length - 1
                th(x).Start()
            Next

            ' Waits up to 20 seconds for the first handle to be signalled. It returns that
            ' handle's index, or WaitTimeout if none is signalled in time.
            Dim chosenValue As Integer = System.Threading.WaitHandle.WaitAny(wh, 20000, True)
            ' After the wait returns, the threads get half a second more before addressIsSet is
            ' read.
            System.Threading.Thread.Sleep(500)

            ' On a timeout the first address in the list is used.
            If chosenValue = System.Threading.WaitHandle.WaitTimeout Then
                GuidanceConnector.addressIsSet = True
                GuidanceConnector.successGuidanceAddress = guidanceAddressArray(0)
                modLogFile.writeErrorLog("modMainForm", "initMainAddress", Nothing, "Timeout in getting better guidance route", "", True)
            Else
                ' A handle was signalled but no connector recorded a success, so the first address
                ' is used here too. Every path through this block, including the Catch, ends with
                ' an address set.
                If Not GuidanceConnector.addressIsSet Then
                    GuidanceConnector.addressIsSet = True
                    GuidanceConnector.successGuidanceAddress = guidanceAddressArray(0)
                    modLogFile.writeErrorLog("modMainForm", "initMainAddress", Nothing, "Fail in getting better guidance route", "", True)
                End If
            End If

        Catch ex As Exception
            GuidanceConnector.addressIsSet = True
            GuidanceConnector.successGuidanceAddress = guidanceAddressArray(0)
        End Try

        Dim intranetChecker As Boolean = False
        ' intranetChecker becomes True only when intra.net holds an "intranet" value of "T" after
        ' trimming. A missing file or a load error leaves it False.
        If System.IO.File.Exists("intra.net") Then
            Try
                configFileWeb = New ConfigFile("intra.net")
                configFileWeb.loadFile()
                Dim obj As Object = configFileWeb.getValue("intranet")
                If Trim(obj) = "T" Then
                    intranetChecker = True
                Else
                    intranetChecker = False
                End If
            Catch ex As Exception
                writeErrorLog("modMainForm", "init", ex, "error in loading ""intra.net""", "", False)
            End Try
        End If

        Dim obj2 As String

        Dim count As Integer = 0
        Dim m_ssClient As System.Net.WebClient = Nothing
        Dim fileStream As System.IO.Stream = Nothing
        Dim reader As System.IO.StreamReader = Nothing
        Try
            m_ssClient = New System.Net.WebClient
            fileStream = m_ssClient.OpenRead(GuidanceConnector.successGuidanceAddress)
            reader = New System.IO.StreamReader(fileStream)
            obj2 = reader.ReadLine
            ' Both addresses are cleared before reading, so a page with fewer than four lines
            ' leaves the missing addresses empty.
            WebService_LF_Address = ""
            WebService_FF_Address = ""
            Do Until IsNothing(obj2)
                If count = 0 Then
                    WebService_LF_Address = obj2
                End If
                If count = 1 Then
                    ' In intranet mode the page's mode line is ignored and "H" is forced.
                    If intranetChecker Then
                        programMode = "H"
                    Else
                        programMode = obj2
                    End If
                End If
                If count = 2 Then

                    Dim disabledLoginAccountList() As String = Split(obj2, "~:~")
                    disabledAccountCollection = New Collection
                    For x = 0 To disabledLoginAccountList.Length - 1
                        Try
                            If disabledLoginAccountList(x).Trim.Length > 0 And programMode = "I" Then
                                disabledAccountCollection.Add(disabledLoginAccountList(x).Trim(), disabledLoginAccountList(x).Trim())
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If
                If count = 3 Then
                    WebService_FF_Address = obj2
                End If
                count = count + 1
                obj2 = reader.ReadLine()
            Loop
            ' Closing here and setting each variable to Nothing makes the Finally block skip them
            ' on the normal path.
            reader.Close()
            reader = Nothing
            fileStream.Close()
            fileStream = Nothing
            m_ssClient.Dispose()
            m_ssClient = Nothing

        Catch ex As WebException
            ' A WebException is only logged. The addresses, mode and collection keep whatever
            ' values they had when the failure happened.
            writeErrorLog("modMainForm", "initMainAddress", ex, "Tradewell guidance page is not ready", "", True)
        Catch ex As Exception
            ' Any other exception falls back to a fixed LF address, mode "I" and an empty
            ' disabled-account collection. The FF address is left as it was.
            WebService_LF_Address = "https://trading-gateway.example/ATrader/RM.asmx"
            programMode = "I"
            disabledAccountCollection = New Collection

            writeErrorLog("modMainForm", "initGuidanceParameter", ex, "", "", False)
        Finally
            If Not IsNothing(reader) Then reader.Close()
            If Not IsNothing(fileStream) Then fileStream.Close()
            If Not IsNothing(m_ssClient) Then m_ssClient.Dispose()
        End Try

        ' SOAP_ADD and SOAP_ADD_FF in the local config override the addresses from the guidance
        ' page. They apply only when non-empty and starting with "http"; any other value leaves
        ' the page values in place.
        If System.IO.File.Exists("gifnoc.bew") Then
            Try
                configFileWeb = New ConfigFile("gifnoc.bew")
                configFileWeb.loadFile()

                obj2 = configFileWeb.getValue("SOAP_ADD")
                If Not IsNothing(obj2) Then
                    If obj2.Length > 0 Then
                        If obj2.StartsWith("http") Then
                            writeNormalLog("modMainForm", "init", "use WebService_LF_Address from file: " & obj2, "", "")
                            WebService_LF_Address = obj2
                        End If
                    End If
                End If
                obj2 = configFileWeb.getValue("SOAP_ADD_FF")
                If Not IsNothing(obj2) Then
                    If obj2.Length > 0 Then
                        If obj2.StartsWith("http") Then
                            writeNormalLog("modMainForm", "init", "use WebService_FF_Address from file: " & obj2, "", "")
                            WebService_FF_Address = obj2
                        End If
                    End If
                End If
            Catch ex As Exception
                writeErrorLog("modMainForm", "init", ex, "error in loading ""gifnoc.bew""", "", False)
            End Try
        End If
        ' FF is turned off when no FF address was obtained or the server does not answer.
        ' FFEnabled is never set to True here, so otherwise it keeps its earlier value.
        If WebService_FF_Address = "" OrElse Not modMisc.isHTTPServerUp(WebService_FF_Address) Then
            FFEnabled = False
        End If
        ' RollOrder_text takes the trimmed file value, or "F" when that value is blank. If the
        ' file is absent, RollOrder_text is left unchanged.
        If System.IO.File.Exists("Roll.Order") Then
            Try
                configFileWeb = New ConfigFile("Roll.Order")
                configFileWeb.loadFile()
                obj2 = configFileWeb.getValue("RollOrder")
                If Trim(obj2) <> "" Then
                    ContractInformation.RollOrder_text = Trim(obj2)
                Else
                    ContractInformation.RollOrder_text = "F"
                End If
            Catch ex As Exception
                writeErrorLog("modMainForm", "init", ex, "error in loading ""Roll.Order""", "", False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks the LF service for the latest launcher version and, if it is newer than the local
    ''' launcher file, downloads it and swaps it in. launcherUpdated reports the result. The service
    ''' reply has the form version~:~download URL~:~size in bytes.
    ''' </summary>
    Public Sub updateLauncher()
        Try
            Dim FATSLauncher As RM_FATS.RMService = modConnector_LF.getInstance()
            Dim versionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\" & FATS_Launcher)

            Dim svr As String = FATSLauncher.GetLauncherInfo()
            If Not IsNothing(svr) AndAlso svr.Trim.Length > 0 Then
                Dim parm() As String = Split(svr, "~:~")
                Dim versionNumber As String = parm(0)
                ' The version is expected to have four dot-separated numeric parts.
                Dim versionNumberArray() As String = Split(versionNumber, ".")
                Dim downloadURI As String = parm(1)
                ' filename is the last path segment of the URL. The download is saved in the
                ' current directory under that name with ".update" added.
                Dim filename As String = System.IO.Path.GetFileName(downloadURI.Substring(downloadURI.LastIndexOf("/") + 1))
                Dim filesize As Integer = CInt(parm(2))

                Dim updateOK As Boolean = False
                If CInt(versionNumberArray(0)) > versionInfo.FileMajorPart Then
                    updateOK = True
                ElseIf CInt(versionNumberArray(0)) = versionInfo.FileMajorPart Then
                    If CInt(versionNumberArray(1)) > versionInfo.FileMinorPart Then
                        updateOK = True
                    ElseIf CInt(versionNumberArray(1)) = versionInfo.FileMinorPart Then
                        If CInt(versionNumberArray(2)) > versionInfo.FileBuildPart Then
                            updateOK = True
                        ElseIf CInt(versionNumberArray(2)) = versionInfo.FileBuildPart Then
                            If CInt(versionNumberArray(3)) > versionInfo.FilePrivatePart Then
                                updateOK = True
                            End If
                        End If
                    End If
                End If

                If updateOK Then
                    Dim fs As System.IO.FileStream
                    Dim blFileOpen As Boolean = False
                    Dim count As Integer = 0
                    ' Tries to open the launcher exclusively up to 200 times, 100 ms apart, which
                    ' is about 20 seconds in total. It sleeps once more even after a successful
                    ' open. The download goes ahead whether or not the file was ever opened.
                    Do Until blFileOpen = True OrElse count >= 200
                        Try
                            fs = System.IO.File.Open(FATS_Launcher, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                            blFileOpen = True
                        Catch ex As Exception
                            blFileOpen = False
                        End Try
                        Threading.Thread.Sleep(100)
                        count = count + 1
                    Loop

                    ' The exclusive handle is closed immediately; the loop only probes whether the
                    ' file is free.
                    If Not IsNothing(fs) Then
                        fs.Close()
                        fs = Nothing
                    End If

                    Dim success As Boolean = True
                    Dim outFile As System.IO.BinaryWriter = Nothing
                    Dim inFile As System.IO.BinaryReader = Nothing
                    Dim myHttpWebResponse As HttpWebResponse = Nothing
                    Try
                        Dim myContentLength As Integer
                        ' The buffer holds 1026 bytes, but each read takes at most 1024.
                        Dim InternetPage As Byte() = New Byte(1025) {}
                        Dim intSize As Integer
                        Dim count2 As Integer = 0
                        Dim startPos As Integer = 0

                        Dim myHttpWebRequest As HttpWebRequest
                        myHttpWebRequest = DirectCast(WebRequest.Create(parm(1)), HttpWebRequest)
                        myHttpWebResponse = DirectCast(myHttpWebRequest.GetResponse(), HttpWebResponse)
                        myContentLength = CInt(myHttpWebResponse.ContentLength)
                        ' A Content-Length of 0 is treated as "no file on the server". When the
                        ' header is absent the property is -1, so the download proceeds and the
                        ' size check below relies on filesize.
                        If myContentLength = 0 Then
                            MessageBox.Show("Error in connecting! No file exists in server!")
                            success = False
                        Else
                            intSize = 1024
                            count2 = 0
                            outFile = New System.IO.BinaryWriter(New System.IO.FileStream(filename & ".update", IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None))
                            inFile = New System.IO.BinaryReader(myHttpWebResponse.GetResponseStream())

                            ' The response stream is copied in chunks until Read returns 0, and
                            ' each chunk is flushed as it is written. count2 accumulates the total
                            ' number of bytes read.
                            startPos = inFile.Read(InternetPage, 0, intSize)
                            count2 = count2 + startPos
                            Do While startPos > 0
                                outFile.Write(InternetPage, 0, startPos)
                                outFile.Flush()
                                startPos = inFile.Read(InternetPage, 0, intSize)
                                count2 = count2 + startPos
                            Loop
                            outFile.Flush()
                            outFile.Close()
                            outFile = Nothing
                            inFile.Close()
                            inFile = Nothing
                            myHttpWebResponse.Close()
                            myHttpWebResponse = Nothing
                            If success Then
                                If System.IO.File.Exists(filename & ".update") Then
                                    Dim ff As New System.IO.FileInfo(filename & ".update")
                                    ' The target is replaced only when the downloaded length
                                    ' equals either the Content-Length or the size reported by the
                                    ' service. The old file is deleted first because File.Move
                                    ' fails when the destination already exists. On a mismatch the
                                    ' ".update" file stays on disk and success becomes False.
                                    If ff.Length = myContentLength OrElse ff.Length = filesize Then
                                        If System.IO.File.Exists(filename) Then
                                            System.IO.File.Delete(filename)
                                        End If
                                        System.IO.File.Move(filename & ".update", filename)
                                    Else
                                        writeErrorLog("modMainForm", "updateLauncher", Nothing, "file " & filename & " file size different", "", False)
                                        success = False
                                    End If
                                End If
                            Else
                                If System.IO.File.Exists(filename & ".update") Then
                                    System.IO.File.Delete(filename & ".update")
                                End If
                            End If
                        End If
                        ' When the version check finds no update, this is never reached and
                        ' launcherUpdated keeps its earlier value.
                        launcherUpdated = success
                    Catch exWeb As WebException
                        writeErrorLog("modMainForm", "updateLauncher", exWeb, "", "", False)
                        launcherUpdated = False
                    Finally
                        If Not IsNothing(outFile) Then outFile.Close()
                        If Not IsNothing(inFile) Then inFile.Close()
                        If Not IsNothing(myHttpWebResponse) Then myHttpWebResponse.Close()
                    End Try
                End If
            Else
                ' An empty or missing reply from the service counts as no update.
                launcherUpdated = False
            End If

        Catch ex As Exception
            ' Exceptions that are not web errors land here: a malformed reply, a missing local
            ' file or a file-system error. They are logged and the update is reported as failed.
            writeErrorLog("modMainForm", "updateLauncher", ex, "", "", False)
            launcherUpdated = False
        End Try
    End Sub

    ''' <summary>
    ''' Sets up per-contract storage: an empty tick collection and a Tick holding only the contract
    ''' name, both keyed by contract. The shared hashtables are created on first use.
    ''' </summary>
    Public Sub createNewTickCollection(ByVal contract As String)
        Try
            If IsNothing(lastTickCollections) Then
                lastTickCollections = New Hashtable
            End If
            If IsNothing(ticksCollections) Then
                ticksCollections = New Hashtable
            End If
            Try
                Dim collection As New Collection
                ' Hashtable.Add throws on an existing key, and the inner Catch swallows it.
                ' Calling this twice for the same contract therefore keeps the existing
                ' collection. If this Add throws, the Tick entry below is not attempted either.
                ticksCollections.Add(contract, collection)
                Dim lastTick As New Tick
                lastTick.contract = contract
                lastTickCollections.Add(contract, lastTick)
            Catch ex As Exception

            End Try
        Catch ex As Exception
            writeErrorLog("modMainForm", "createNewTickCollection", ex, contract, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sends a message to the server error log under loginAccount with category "S". The timestamp
    ''' uses a 12-hour clock with an AM/PM marker.
    ''' </summary>
    Public Sub writeServerLog(ByRef description As String)
        Try
            ' Truncates the message to 255 characters. Because the parameter is ByRef, the
            ' caller's own string is shortened too.
            If description.Length > 255 Then
                description = description.Substring(0, 255)
            End If
            Dim FATSLauncher As RM_FATS.RMService = modConnector_LF.getInstance()
            FATSLauncher.WriteErrorLog(loginAccount, description, Format(Now, "yyyy/MMM/d hh:mm:ss tt"), "S")
        Catch ex As Exception
            writeErrorLog("modMainForm", "writeServerLog", ex, description, "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Logout steps run only after a successful login. Each service call has its own Try, so a
    ''' failure while recording the sign-out still lets LogOut run. The connector is finalized last,
    ''' after the service calls that use it.
    ''' </summary>
    Public Sub finalize()

        Dim FATSLauncher As RM_FATS.RMService = modConnector_LF.getInstance()

        If isLoginSuccess Then
            Try
                FATSLauncher.AddUserInOutLog(loginAccount, "O", computerName)
            Catch ex As Exception
                writeErrorLog("modMainForm", "finalize", ex, "AddUserInOutLog", "", True)
            End Try
            Try
                FATSLauncher.LogOut(loginAccount)
            Catch ex As Exception
                writeErrorLog("modMainForm", "finalize", ex, "LogOut", "", True)
            End Try
        End If
        modConnector_LF.finalize()
    End Sub

    ''' <summary>
    ''' Fetches the accounts with done orders for UserID and rebuilds
    ''' AccountInformation.ClientDoneInfo from them. The reply is a flat delimiter-separated list of
    ''' triples: code, name and mobile. The whole reply is upper-cased first, so names come out
    ''' upper-case too.
    ''' </summary>
    Public Function getDoneOrderDetail(ByRef UserID As String)
        Dim doneOrderStr As String
        Try
            Dim FATSLauncher As RM_FATS.RMService = modConnector_LF.getInstance()
            doneOrderStr = FATSLauncher.GetDoneOrderInfo(UserID)
            doneOrderStr = UCase(doneOrderStr)

            If IsNothing(AccountInformation.ClientDoneInfo) Then
                AccountInformation.ClientDoneInfo = New Collection
            Else
                ' Removing item 1 Count times empties the 1-based Collection. Count is evaluated
                ' once, when the loop starts.
                For index = 1 To AccountInformation.ClientDoneInfo.Count
                    AccountInformation.ClientDoneInfo.Remove(1)
                Next
            End If

            If doneOrderStr.Length > 0 Then
                Dim accountArr() As String = Split(doneOrderStr, modConnector_LF.delimiter)

                ' Each pass consumes three fields. For example, six fields produce two accounts,
                ' starting at x = 0 and x = 3.
                For x As Long = 0 To accountArr.Length - 1 Step 3
                    Dim aa As New AccountInformation
                    With aa
                        .accountCode = UCase(accountArr(x))
                        .name = accountArr(x + 1)
                        .mobile = accountArr(x + 2)
                    End With
                    Try
                        ' Entries are keyed by account code. A repeated code throws, gets logged
                        ' and is skipped, so the first occurrence is kept.
                        AccountInformation.ClientDoneInfo.Add(aa, aa.accountCode)
                    Catch ex As Exception
                        writeErrorLog("modMainForm", "getDoneOrderDetail", ex, "AccountInformation.ClientDoneInfo.Add", "", False)
                    End Try
                Next
            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "getDoneOrderDetail", ex, UserID, "", False)
        End Try
    End Function

    ''' <summary>
    ''' FF variant of getDoneOrderDetail. It parses the reply the same way, with the LF delimiter,
    ''' but appends to the existing ClientDoneInfo without clearing it. Calling it after
    ''' getDoneOrderDetail therefore merges both lists, and an account code already present from the
    ''' LF list is logged and skipped.
    ''' </summary>
    Public Function _FFgetDoneOrderDetail()
        Dim doneOrderStr As String
        Try
            Dim FATSLauncher As RM_FF.RMService = modConnector_FF.getInstance()
            doneOrderStr = FATSLauncher.FFGetDoneOrderInfo(loginAccountFF, userType)
            doneOrderStr = UCase(doneOrderStr)

            If IsNothing(AccountInformation.ClientDoneInfo) Then
                AccountInformation.ClientDoneInfo = New Collection
            End If

            If doneOrderStr.Length > 0 Then
                Dim accountArr() As String = Split(doneOrderStr, modConnector_LF.delimiter)

                For x As Long = 0 To accountArr.Length - 1 Step 3
                    Dim aa As New AccountInformation
                    With aa
                        .accountCode = UCase(accountArr(x))
                        .name = accountArr(x + 1)
                        .mobile = accountArr(x + 2)
                    End With
                    Try
                        AccountInformation.ClientDoneInfo.Add(aa, aa.accountCode)
                    Catch ex As Exception
                        writeErrorLog("modMainForm", "_FFgetDoneOrderDetail", ex, "AccountInformation.ClientDoneInfo.Add", "", False)
                    End Try
                Next
            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "_FFgetDoneOrderDetail", ex, "", "", False)
        End Try
    End Function

    ''' <summary>
    ''' Restores the main form and up to five 10-depth popups from the positions stored in
    ''' FormLocation.colFormLoc. This happens only when the per-user FormLocationSize.txt exists;
    ''' the file itself is not read here.
    ''' </summary>
    Public Sub Display_PopUp10_LocationSize()
        Dim pt As System.Drawing.Point
        Dim evArgs As System.EventArgs
        Try
            Dim locationFile As String = Application.StartupPath & "\" & loginAccount & "\FormLocationSize.txt"
            If System.IO.File.Exists(locationFile) Then
                Dim formLoc As FormLocation = CType(FormLocation.colFormLoc("FormMain"), FormLocation)
                With formLoc
                    ' The main form is moved only when at least one saved value is non-zero and
                    ' both coordinates are above -1500.
                    If (.Loc_X <> 0 Or .Loc_Y <> 0 Or .Size_H <> 0 Or .Size_W <> 0) And .Loc_X > -1500 And .Loc_Y > -1500 Then
                        pt.X = .Loc_X
                        pt.Y = .Loc_Y
                        modFrmMain.Location = pt
                        modFrmMain.Width = .Size_W
                        modFrmMain.Height = .Size_H
                    End If
                End With
                ' Popups are stored under the keys PopUp1 to PopUp5. An entry whose position and
                ' size are all zero means no popup was saved in that slot.
                For index As Integer = 1 To 5
                    Dim popUpKey As String = "PopUp" & CStr(index)
                    formLoc = CType(FormLocation.colFormLoc(popUpKey), FormLocation)
                    With formLoc
                        If .Loc_X <> 0 Or .Loc_Y <> 0 Or .Size_H <> 0 Or .Size_W <> 0 Then
                            ' For contracts of trade type 10, the main form's FF price button
                            ' handler runs before the popup opens.
                            If ContractInformation.getContractTradeType(.Contract) = 10 Then
                                modFrmMain.butRecFFPrice_Click("FrmMain", evArgs)
                            End If
                            Dim popUp As New frm10DepthPopUp
                            pt.X = .Loc_X
                            pt.Y = .Loc_Y
                            popUp.Location = pt
                            popUp.Width = .Size_W
                            popUp.Height = .Size_H
                            popUp.Owner = modFrmMain
                            ' The popup is shown before its resize handler and contract display
                            ' are called directly. Those calls pass "FrmMain" as the sender and an
                            ' EventArgs variable that was never assigned.
                            popUp.Show()
                            popUp.frm10DepthPopUp_SizeChanged("FrmMain", evArgs)
                            If Trim(.Contract) <> "" Then
                                popUp.txtCode.Text = .Contract
                                popUp.btnDisplayContract_Click("FrmMain", evArgs)
                            End If
                            ' Only "T" turns on the on-top checkbox; any other value leaves the
                            ' default state.
                            If .OnTop = "T" Then
                                popUp.CBox_OnTop.Checked = True
                            End If
                        End If
                    End With
                Next
            End If
        Catch ex As Exception
            writeErrorLog("modMainForm", "Display_PopUp10_LocationSize", ex, "", "", False)
        End Try
    End Sub
End Module
