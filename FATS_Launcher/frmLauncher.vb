Imports System.IO
Imports System.Net
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Splash form that makes sure only one launcher instance runs, updates the main program from a web
''' service if the server reports a newer version, and then always starts the program and closes
''' itself. Load clears stale processes, the first Activated event starts a worker thread, and that
''' thread runs startProcess, which calls initGuidanceParameter, checkUpdate, downloadFiles and
''' runFiles in that order.
''' </summary>
Public Class frmLauncher

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Service proxy built in initGuidanceParameter, queried in checkUpdate and disposed when the
    ''' form closes; it stays Nothing if its construction failed.
    ''' </summary>
    Protected webConn As ATrader.RMService
    Protected SOAPAddress As String
    Protected config As ConfigFile
    ''' <summary>
    ''' Both flags are set by checkUpdate and read by startProcess to decide whether to download; a
    ''' failed check sets updateRequired to False so nothing is downloaded.
    ''' </summary>
    Protected updateRequired As Boolean = False
    Protected webServiceOK As Boolean = True

    ''' <summary>
    ''' Relative path, so File.Exists and Process start resolve it against the working directory,
    ''' while checkUpdate reads its version from Application.StartupPath.
    ''' </summary>
    Protected programExe As String = "FATS.exe"
    ''' <summary>
    ''' Process names scanned at load; the launcher's own name is included so a second launcher can
    ''' detect or kill an earlier one.
    ''' </summary>
    Protected processName() As String = New String() {"FATS", "FATS_Launcher"}
    Protected programLatestVersion As String
    ''' <summary>
    ''' Starts True and is cleared by any download or size-check failure; runFiles only runs while
    ''' it stays True.
    ''' </summary>
    Protected programUpdated As Boolean = True
    ''' <summary>
    ''' These four arrays are parallel and are sized together in checkUpdate, so index i always
    ''' describes the same file: its URL, its local name, the response length and the size the
    ''' server reported.
    ''' </summary>
    Protected filesDownloadPath() As String
    Protected filesName() As String
    Protected filesSize() As Long
    Protected filesSizeFromServer() As Long

    ''' <summary>
    ''' Candidate lookup addresses, paired by index with the delay values below; each pair is handed
    ''' to one GuidanceConnector.
    ''' </summary>
    Protected guidanceAddressArray() As String = New String() {"http://guide.tradehost.example/ats/fatsip.asp", "http://203.0.113.3/ats/fatsip.asp"}
    Protected guidanceAddressDelayPenaltyArray() As Integer = New Integer() {0, 3000}


    ''' <summary>
    ''' Both delegates let the worker thread marshal label and progress bar updates onto the UI
    ''' thread through Invoke or BeginInvoke.
    ''' </summary>
    Private Delegate Sub updateCurrentProgressDelegate(ByVal currentProgress As String)
    Private Delegate Sub updateStatusBarDelegate(ByVal progress As Double)

    '--------------------------------------------------------------------------------------------------utility function------------------------------------------------------

    Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As Integer) As Integer

    ''' <summary>
    ''' A matching process whose ID equals the ID recorded in the registry under its name counts as
    ''' a live instance, so the launcher stops; any other match is killed, and the scan repeats
    ''' until no match remains.
    ''' </summary>
    Private Sub frmLauncher_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Check if window is already running by reading register for previous runs, otherwise terminate all processes and reset register

        Try
            Dim processList As Collection = getProcessList(processName)
            While (processList.Count > 0)
                ' The counter is shared by every process in one pass, so a pass polls at most 20
                ' times, about ten seconds after the one-second wait.
                Dim count As Integer = 0
                For i As Integer = 1 To processList.Count
                    Dim proc As Process = processList(i)
                    If (getProcessIDFromRegistry(proc.ProcessName) = proc.Id) Then

                        MessageBox.Show("FATS.NET is already running!", "FATS.NET", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Me.Close()
                        Exit Sub
                    Else
                        Try
                            ' Kill failures are ignored; the process may already have exited, and
                            ' the wait below covers the rest.
                            proc.Kill()
                        Catch ex As Exception

                        End Try

                        proc.WaitForExit(1000)
                        While Not proc.HasExited AndAlso count < 20
                            Thread.Sleep(500)
                            count += 1
                        End While

                    End If
                Next
                ' When the polling budget runs out, the loop stops retrying instead of spinning on
                ' a process that will not die.
                If count >= 20 Then
                    Exit While
                End If
                processList = getProcessList(processName)
            End While

            If (Not File.Exists(programExe)) Then
                MessageBox.Show(programExe & " is missing!")
                Me.Close()
            End If

            ' A 0 to 100 range makes updateStatusBar turn a fraction such as 0.37 into a value of
            ' 37.
            ProgressBarFile.Maximum = 100
            ProgressBarFile.Minimum = 0

            lblCurrentProgress.Text = "-"
        Catch ex2 As Exception
            MessageBox.Show("Error in initializing launcher")
            MessageBox.Show(ex2.ToString)
        End Try



    End Sub

    ''' <summary>
    ''' Activated can fire many times, so the static flag makes sure that only the first activation
    ''' records the PID and starts the worker.
    ''' </summary>
    Private Sub frmLauncher_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Static activated As Boolean = False
        Try
            If Not activated Then
                Dim currentProc As Process = Process.GetCurrentProcess()
                Try
                    ' Storing the launcher's own PID is what lets the load check in a second
                    ' launcher find this one and refuse to start.
                    writeProcessIDToRegistry("FATS_Launcher", currentProc.Id)
                Catch ex As Exception
                End Try


                ' Pumping messages lets the form paint before the blocking network work begins on
                ' the worker.
                Application.DoEvents()

                activated = True


                Dim workerThread As New Thread(AddressOf Me.startProcess)
                ' A background thread does not keep the process alive if the form closes first.
                workerThread.IsBackground = (True)
                workerThread.Start()
            End If
        Catch ex As Exception
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------------startProcess------------------------------------------------------
    Protected Sub startProcess()


        ' Even the Exit Sub on a web service failure passes through Finally, so the main program
        ' is launched in every case, whether or not the update ran.
        Try
            initGuidanceParameter()

            checkUpdate()
            If Not webServiceOK Then
                MessageBox.Show("Error in loading webservice!")
                Exit Sub

            End If
            If updateRequired AndAlso webServiceOK Then
                downloadFiles()
                If programUpdated Then

                    Me.Invoke(New updateCurrentProgressDelegate(AddressOf updateCurrentProgress), "Post Processing..")
                    runFiles()
                End If
            End If
        Catch ex As Exception
        Finally
            Dim p As New Process
            Dim procInfo As ProcessStartInfo = New ProcessStartInfo(programExe)

            p.StartInfo = (procInfo)
            procInfo.WindowStyle = ProcessWindowStyle.Normal

            p.Start()
            ' The short pause gives the new process time to create its window before its handle is
            ' read and brought to the front.
            Thread.Sleep(200)

            Dim hwnd As IntPtr = p.MainWindowHandle
            SetForegroundWindow(hwnd.ToInt32())

            ' Close must run on the UI thread, so the worker marshals it there.
            Me.Invoke(New MethodInvoker(AddressOf Me.Close))
        End Try
    End Sub

    Private Sub frmLauncher_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Delete Registry File Name
        Try
            Dim currentProc As Process = Process.GetCurrentProcess()
            Try
                ' Writing -1 clears the recorded PID, so the next load no longer treats a process
                ' as a live instance.
                writeProcessIDToRegistry("FATS_Launcher", -1)
            Catch ex As Exception
            End Try

            If Not IsNothing(webConn) Then
                webConn.Dispose()
                webConn = Nothing
            End If

        Catch ex As Exception
            MessageBox.Show("Error in closing launcher, web service URL!")

        End Try
    End Sub

    '-----------------------------------------------------------------------------------------------------utility functions--------------------------------------------------------

    Private Sub checkUpdate()
        Try
            Me.Invoke(New updateCurrentProgressDelegate(AddressOf updateCurrentProgress), "Checking updates...")

            Dim programVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.StartupPath & "\" & programExe)



            ' The reply is "version~:~path1~:~size1~:~path2~:~size2..."; for five fields, (5-1)/2
            ' gives 2 files, so each array gets upper bound 1.
            Dim programLatestVersionString As String = webConn.GetEXEInfo()
            Dim strFileInfo() As String = Split(programLatestVersionString, "~:~")
            programLatestVersion = strFileInfo(0)

            Dim programVersionArray() As String = Split(programLatestVersion, ".")


            ReDim filesDownloadPath(CInt((strFileInfo.Length - 1) / 2) - 1)
            ReDim filesSizeFromServer(CInt((strFileInfo.Length - 1) / 2) - 1)
            ReDim filesSize(CInt((strFileInfo.Length - 1) / 2) - 1)
            ReDim filesName(CInt((strFileInfo.Length - 1) / 2) - 1)
            For count As Integer = 1 To (strFileInfo.Length - 1) / 2
                ' File n takes its URL from field 2n-1 and its size from field 2n, so n=2 reads
                ' fields 3 and 4.
                filesDownloadPath(count - 1) = strFileInfo(2 * count - 1)
                filesSizeFromServer(count - 1) = CType(strFileInfo(2 * count), Long)
            Next

            For count As Integer = 0 To filesDownloadPath.Length - 1
                ' The local name is the text after the last "/", so "dir/sub/a.dll" becomes
                ' "a.dll"; the file is later written to the working directory under that name.
                filesName(count) = Path.GetFileName(filesDownloadPath(count).Substring(filesDownloadPath(count).LastIndexOf("/") + 1))
            Next

            updateRequired = False
            If CType(programVersionArray(0), Integer) > programVersion.FileMajorPart Then
                updateRequired = True
            ElseIf CType(programVersionArray(0), Integer) = programVersion.FileMajorPart Then

                If CType(programVersionArray(1), Integer) > programVersion.FileMinorPart Then
                    updateRequired = True
                ElseIf CType(programVersionArray(1), Integer) = programVersion.FileMinorPart Then

                    If CType(programVersionArray(2), Integer) > programVersion.FileBuildPart Then
                        updateRequired = True
                    ElseIf CType(programVersionArray(2), Integer) = programVersion.FileBuildPart Then

                        If CType(programVersionArray(3), Integer) > programVersion.FilePrivatePart Then
                            updateRequired = True
                        End If
                    End If
                End If

            End If

            webServiceOK = True

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            ' Any failure here, such as a missing proxy, a malformed reply or a missing local exe,
            ' sends startProcess straight to launching the existing program.
            webServiceOK = False
            updateRequired = False
        End Try
    End Sub

    Private Sub downloadFiles()
        Try
            ' The buffer holds 1026 bytes, but reads are capped at readSize of 1024.
            Dim buffer As Byte() = New Byte(1025) {}
            Try



                For count As Integer = 0 To filesDownloadPath.Length - 1
                    Dim httpReq As HttpWebRequest = CType(WebRequest.Create(filesDownloadPath(count)), HttpWebRequest)
                    Dim httpResp As HttpWebResponse = CType(httpReq.GetResponse(), HttpWebResponse)
                    Dim totalbytes As Integer = httpResp.ContentLength
                    filesSize(count) = CType(totalbytes, Long)
                    ' progressdivider is one percent of the file; with 50000 bytes it is 500.
                    ' progresscount advances by one per posted update, so a single read can move
                    ' the bar by at most one step.
                    Dim progressdivider As Integer = CType(totalbytes / 100, Integer)
                    Dim progresscount As Integer = 0

                    ' An empty response aborts all downloads and clears programUpdated, so the
                    ' cleanup branch below deletes the partial .update files.
                    If totalbytes = 0 Then
                        MessageBox.Show("Error in connecting! No file exists in server!")
                        programUpdated = False
                        httpResp.Close()
                        Exit For
                    End If

                    Dim readSize As Integer = 1024
                    Dim downloadedBytes As Integer = 0
                    Dim readBytes As Integer


                    Dim writer As BinaryWriter = Nothing
                    Dim reader As BinaryReader = Nothing
                    Try
                        ' Each file is written to a ".update" side file first, so the existing
                        ' file stays in place until the size check passes; FileMode.Create
                        ' overwrites any leftover side file.
                        writer = New BinaryWriter(New FileStream(filesName(count) & ".update", FileMode.Create, FileAccess.Write, FileShare.None))
                        reader = New BinaryReader(httpResp.GetResponseStream())

                        Me.Invoke(New updateStatusBarDelegate(AddressOf Me.updateStatusBar), 0)
                        Me.Invoke(New updateCurrentProgressDelegate(AddressOf updateCurrentProgress), "Downloading " & filesName(count))

                        readBytes = reader.Read(buffer, 0, readSize)
                        downloadedBytes += readBytes
                        While (readBytes > 0)
                            writer.Write(buffer, 0, readBytes)
                            writer.Flush()
                            readBytes = reader.Read(buffer, 0, readSize)
                            downloadedBytes = downloadedBytes + readBytes
                            If downloadedBytes > (progresscount * progressdivider) Then
                                ' BeginInvoke posts the update without waiting, so the download
                                ' does not stall on the UI thread.
                                Me.BeginInvoke(New updateStatusBarDelegate(AddressOf Me.updateStatusBar), CType(downloadedBytes, Double) / CType(totalbytes, Double) * 1)
                                progresscount += 1
                            End If
                        End While
                        writer.Flush()
                    Finally
                        If Not writer Is Nothing Then writer.Close()
                        writer = Nothing
                        If Not reader Is Nothing Then reader.Close()
                        reader = Nothing


                        httpResp.Close()
                        httpResp = Nothing
                    End Try

                Next

                If programUpdated Then
                    For count As Integer = 0 To filesName.Length - 1
                        If (File.Exists(filesName(count) & ".update")) Then
                            Dim updateFileInfo As New FileInfo(filesName(count) & ".update")
                            ' A side file is accepted if its length matches either the response
                            ' length or the server size; a mismatch leaves it in place and clears
                            ' programUpdated, but later files in the loop are still swapped in.
                            If updateFileInfo.Length = filesSize(count) OrElse updateFileInfo.Length = filesSizeFromServer(count) Then
                                If (File.Exists(filesName(count))) Then
                                    File.Delete(filesName(count))
                                End If
                                File.Move(filesName(count) & ".update", filesName(count))
                            Else
                                programUpdated = False
                            End If
                        End If

                    Next
                Else
                    ' When the download loop stopped early, any side files it left behind are
                    ' removed.
                    For count As Integer = 0 To filesName.Length - 1
                        If (File.Exists(filesName(count) & ".update")) Then
                            File.Delete(filesName(count) & ".update")
                        End If
                    Next
                End If

            Catch ex As Exception
                MessageBox.Show(ex.ToString)
                programUpdated = False
            End Try

        Finally
        End Try
    End Sub

    Private Sub updateCurrentProgress(ByVal currentProgress As String)
        Me.lblCurrentProgress.Text = currentProgress

    End Sub

    ''' <summary>
    ''' progress is a fraction of the whole; values outside 0..1 are clamped to the bar's ends, so
    ''' 1.2 fills it and -0.1 empties it.
    ''' </summary>
    Private Sub updateStatusBar(ByVal progress As Double)
        Try
            If progress > 1 Then
                Me.ProgressBarFile.Value = Me.ProgressBarFile.Maximum
            ElseIf progress < 0 Then
                Me.ProgressBarFile.Value = Me.ProgressBarFile.Minimum
            Else
                Me.ProgressBarFile.Value = CType(progress * (Me.ProgressBarFile.Maximum - Me.ProgressBarFile.Minimum), Integer)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each downloaded .bat file runs hidden, one at a time in list order, with up to 100 seconds
    ''' for each; afterwards the launcher window is brought back to the front.
    ''' </summary>
    Private Sub runFiles()

        Try
            For count As Integer = 0 To filesName.Length - 1
                If filesName(count).EndsWith(".bat") Then
                    Dim startInfo As System.Diagnostics.ProcessStartInfo = New ProcessStartInfo(filesName(count))
                    startInfo.RedirectStandardOutput = False
                    startInfo.WindowStyle = ProcessWindowStyle.Hidden
                    startInfo.UseShellExecute = False

                    Dim batchProcess As System.Diagnostics.Process
                    batchProcess = System.Diagnostics.Process.Start(startInfo)

                    batchProcess.WaitForExit(100000)
                End If
            Next
            Thread.Sleep(1000)
            Dim handle As IntPtr = Me.Handle
            SetForegroundWindow(handle.ToInt32())
        Catch ex As Exception

        End Try
    End Sub
    '--------------------------------------------------------------------------------------------------init ---------------------------------------------------------------------------------------------------------------


    Public Sub initGuidanceParameter()
        ' GUIDANCE_ADD in the config file, when present and non-empty, replaces both built-in
        ' addresses with one address that has no delay.
        If (IO.File.Exists("gifnoc.bew")) Then
            Try
                config = New ConfigFile("gifnoc.bew")
                config.loadFile()
                Dim guidance As String = config.getValue("GUIDANCE_ADD")
                If Not IsNothing(guidance) AndAlso guidance.Length > 0 Then
                    guidanceAddressArray = New String() {guidance}
                    guidanceAddressDelayPenaltyArray = New Integer() {0}
                End If
            Catch ex As Exception
            End Try
        End If

        Dim wh(guidanceAddressArray.Length - 1) As AutoResetEvent
        Dim conArray(guidanceAddressArray.Length - 1) As System.Threading.Thread
        ' The shared static result fields are reset before the race, because the connectors report
        ' through them.
        GuidanceConnector.addressIsSet = False
        GuidanceConnector.successGuidanceAddress = ""

        Try
            ' Trade Plus Guidance System

            For count As Integer = 0 To guidanceAddressArray.Length - 1


                ' Each connector gets its own event, so WaitAny returns the index of the first one
                ' to signal.
                wh(count) = New AutoResetEvent(False)

                Dim gc1 As New GuidanceConnector
                gc1.wh = wh(count)
                gc1.address = guidanceAddressArray(count)
                gc1.delay = guidanceAddressDelayPenaltyArray(count)
                conArray(count) = New Thread(AddressOf gc1.connect)

            Next
            ' All the threads are built before any of them starts, so the connectors begin at
            ' nearly the same time.
            For count As Integer = 0 To guidanceAddressArray.Length - 1
                conArray(count).Start()

            Next
            ' The wait is capped at 20 seconds; the 500 ms sleep then gives the connectors a
            ' little more time before the shared flag is read.
            Dim index As Integer = WaitHandle.WaitAny(wh, 20000, True)
            Thread.Sleep(500)
            ' &H102 is WaitHandle.WaitTimeout; on a timeout, or when no connector set the flag,
            ' the first address is used.
            If index = &H102 Then
                GuidanceConnector.addressIsSet = True
                GuidanceConnector.successGuidanceAddress = guidanceAddressArray(0)

            ElseIf Not GuidanceConnector.addressIsSet Then
                GuidanceConnector.addressIsSet = True
                GuidanceConnector.successGuidanceAddress = guidanceAddressArray(0)
            End If



        Catch ex As Exception
            GuidanceConnector.addressIsSet = True
            GuidanceConnector.successGuidanceAddress = guidanceAddressArray(0)
        End Try


        Try


            Dim myClient As WebClient = New WebClient()
            Dim myStream As Stream = Nothing
            Dim sr As StreamReader = Nothing
            Try
                myStream = myClient.OpenRead(GuidanceConnector.successGuidanceAddress)
                sr = New StreamReader(myStream)
                ' Only the first line is read, and its first "~:~" field becomes the SOAP address.
                Dim strFileInfo() As String = Split(sr.ReadLine(), "~:~")
                If strFileInfo.Length >= 1 Then
                    Me.SOAPAddress = strFileInfo(0)
                End If
            Finally
                If Not sr Is Nothing Then sr.Close()
                sr = Nothing
                If Not myStream Is Nothing Then myStream.Close()
                myClient.Dispose()
            End Try

        Catch ex As WebException
        Catch ex As Exception
            ' A WebException leaves SOAPAddress unchanged, while any other error selects this
            ' fixed endpoint.
            Me.SOAPAddress = "https://service.tradehost.example/ATrader/RM.asmx"

        End Try
        If (IO.File.Exists("gifnoc.bew")) Then
            Try
                config = New ConfigFile("gifnoc.bew")
                config.loadFile()
                Dim value As String = config.getValue("SOAP_ADD")
                ' SOAP_ADD in the config file overrides the address from the lookup, but only when
                ' it starts with "http".
                If Not IsNothing(value) AndAlso value.Length > 0 AndAlso value.StartsWith("http") Then
                    Me.SOAPAddress = value
                End If
            Catch ex As Exception
            End Try
        End If

        ' Trade Plus Web Service 
        ' Disable IMMabled environment variable to solve radio button refresh problem
        Dim loadconime As Integer = 1
        ' checkvar is True only when both the read and the write of LoadConIme succeeded, so the
        ' original value is restored only when it was really changed; a missing value converts to
        ' 0.
        Dim checkvar As Boolean = False

        Try
            loadconime = CType(Registry.CurrentUser.OpenSubKey("Console", False).GetValue("LoadConIme"), Integer)
            Registry.CurrentUser.OpenSubKey("Console", True).SetValue("LoadConIme", CType(0, Integer))
            checkvar = True
        Catch ex As Exception
            checkvar = False
        End Try

        Try
            ' LoadConIme stays at 0 only while this proxy is constructed and its Url is set.
            webConn = New ATrader.RMService()
            webConn.Url = SOAPAddress


        Catch ex As Exception

            MessageBox.Show("Error in initializing, web service URL!")

        End Try

        ' Enable IMMabled environment variable
        If checkvar Then
            Try
                ' Remember to open the system IME automatically when user activates the window
                Registry.CurrentUser.OpenSubKey("Console", True).SetValue("LoadConIme", CType(loadconime, Integer))
                ' The restore is best effort; a failure here is ignored.
                checkvar = True
            Catch ex As Exception
                checkvar = False
            End Try
        End If

    End Sub
End Class
