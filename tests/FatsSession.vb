Imports System.Threading
Imports FATS

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' FATS as Sub Main starts it, against the stand-ins (.ci/run's host, STUB_URL, and the feed file
''' SLCSTUB_FEED): settings, language, init, the login DEALER1, the main form on a UI thread of its
''' own. Open() starts it when it is not running; ui/uiGet run code on that thread; answer()
''' closes the next message box with the given result and returns its text.
''' </summary>
Public Module FatsSession
    Public ReadOnly stubUrl As String = If(Environment.GetEnvironmentVariable("STUB_URL"), "http://127.0.0.1:18081/")
    Public ReadOnly feedFile As String = Environment.GetEnvironmentVariable("SLCSTUB_FEED")
    Private uiThread As Thread

    Public Sub Open()
        If Not IsNothing(modFrmMain) AndAlso Not modFrmMain.IsDisposed AndAlso FrmMain_Load_Finish Then Exit Sub
        Directory.SetCurrentDirectory(Application.StartupPath)
        If IsNothing(uiThread) Then
            ' A new test process starts from a clean user state: no settings, OCOs or orders that
            ' an earlier class or run left in the shared testhost folder.
            If Directory.Exists("DEALER1") Then Directory.Delete("DEALER1", True)
            File.Delete("globalSettings.txt")
        End If
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "language0.txt"), Path.Combine(Application.StartupPath, "language0.txt"), True)
        File.WriteAllText("gifnoc.bew", "SOAP_ADD = " & stubUrl & "ATrader/RM.asmx" & vbLf & "SOAP_ADD_FF = " & stubUrl & "ATrader/RMFF.asmx" & vbLf & "GUIDANCE_ADD = " & stubUrl & "ats/fatsip.asp" & vbLf)
        File.WriteAllText("WDSIP.CFG", "WDSIP = 127.0.0.1" & vbLf)
        FrmMain_Load_Finish = False
        WindowsFormsSynchronizationContext.AutoInstall = False   ' as Sub Main does
        ' A new start, as a new process has it: no contract is monitored yet.
        ContractInformation.activeContractsColl = Nothing
        loadGlobalSettings()
        loadLanguage(languageChosen)
        init()
        Assert.Null(checkLogin("DEALER1", "pw"))
        pollSystemMessage()
        Dim ready As New ManualResetEvent(False)
        uiThread = New Thread(Sub()
                                  openMainForm()
                                  AddHandler modFrmMain.Shown, Sub() ready.Set()
                                  Application.Run(modFrmMain)
                              End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        Assert.True(ready.WaitOne(60000))
        Assert.True(FrmMain_Load_Finish)
    End Sub

    Public Sub ui(ByVal action As Action)
        modFrmMain.Invoke(action)
    End Sub

    Public Function uiGet(Of T)(ByVal f As Func(Of T)) As T
        Return CType(modFrmMain.Invoke(f), T)
    End Function

    ' Waits up to the timeout for the condition, checked on the UI thread.
    Public Function waitUntil(ByVal condition As Func(Of Boolean), Optional ByVal timeoutMs As Integer = 15000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While sw.ElapsedMilliseconds < timeoutMs
            If uiGet(condition) Then Return True
            Thread.Sleep(100)
        End While
        Return False
    End Function

    ' Appends feed lines (service, key, fid, value).
    Public Sub feed(ByVal ParamArray lines() As String)
        Using w As New StreamWriter(New FileStream(feedFile, FileMode.Append, FileAccess.Write, FileShare.ReadWrite))
            For Each line As String In lines
                w.Write(line & vbLf)
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread while a watcher answers every message box it opens with
    ''' the given result, and a modal input box with inputText; returns the message boxes' captions
    ''' and texts, each followed by "|" (Nothing when none opened). The watcher is waited for, so it
    ''' cannot answer the next test's box.
    ''' </summary>
    Public Function answer(ByVal result As DialogResult, ByVal action As Action, Optional ByVal inputText As String = Nothing) As String
        Dim text As String = Nothing
        Dim done As Boolean = False
        Dim watcher As New Thread(Sub()
                                      While Not done
                                          Thread.Sleep(200)
                                          Try
                                              modFrmMain.Invoke(Sub() answerOpenDialog(result, inputText, text))
                                          Catch ex As Exception
                                          End Try
                                      End While
                                  End Sub)
        watcher.IsBackground = True
        watcher.Start()
        Try
            ui(action)
        Finally
            done = True
            watcher.Join(5000)
        End Try
        Return text
    End Function

    Private Sub answerOpenDialog(ByVal result As DialogResult, ByVal inputText As String, ByRef text As String)
        For Each f As Form In Application.OpenForms
            If f.GetType().Name = "MessageBoxForm" Then
                text &= f.Text
                For Each fi As Reflection.FieldInfo In f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                    If fi.FieldType Is GetType(String) Then text &= " " & CStr(fi.GetValue(f))
                Next
                text &= "|"
                f.DialogResult = result
                f.Close()
                Exit For
            ElseIf Not IsNothing(inputText) AndAlso f.Modal AndAlso f.Controls.OfType(Of TextBox)().Any() Then
                f.Controls.OfType(Of TextBox)().First().Text = inputText
                f.DialogResult = DialogResult.OK
                Exit For
            End If
        Next
    End Sub

    ' The number in column col of the grid's first row that holds key in column keyCol; 0 when none does.
    Public Function rowNumber(ByVal grid As AxVSFlex7N.AxVSFlexGrid, ByVal keyCol As Integer, ByVal key As String, ByVal col As Integer) As Integer
        For r As Integer = 1 To grid.Rows - 1
            If grid.get_TextMatrix(r, keyCol) = key Then Return CInt(grid.get_TextMatrix(r, col))
        Next
        Return 0
    End Function

    ' Calls a handler of target (Private ones too) with sender and e (EventArgs.Empty by default).
    Public Sub invokeHandler(ByVal target As Object, ByVal handler As String, Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing)
        target.GetType().GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public).Invoke(target, {sender, If(e, EventArgs.Empty)})
    End Sub
End Module
