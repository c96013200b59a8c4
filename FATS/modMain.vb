Option Strict Off
Option Explicit On

''' <summary>
''' FATS's start: one instance, the registry id the launcher reads, settings and language, the
''' connections, the login, the agreement, then the main form with the login's data.
''' </summary>
Module modMain

    <STAThread()>
    Public Sub Main()
        ' On Mono, a web-service call made on a thread with the Windows Forms synchronization context
        ' can hang until its timeout while another thread calls a service too; no context is installed.
        WindowsFormsSynchronizationContext.AutoInstall = False
        Application.EnableVisualStyles()
        If prevInstance() Then
            MessageBox.Show("FATS.NET is already running!", "FATS.NET", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            writeProcessIDToRegistry("FATS", Process.GetCurrentProcess.Id)
        Catch ex As Exception
        End Try
        loadGlobalSettings()
        loadLanguage(languageChosen)
        init()
        If Not loginLoop() Then
            writeProcessIDToRegistry("FATS", -1)
            Exit Sub
        End If
        If Not acceptAgreement() Then
            modMainForm.finalize()
            writeProcessIDToRegistry("FATS", -1)
            Exit Sub
        End If
        openMainForm()
        Application.Run(modFrmMain)
    End Sub

    ' frmLogin until a login succeeds (True) or the user cancels (False); its Retry button is
    ' the change-password button.
    Private Function loginLoop() As Boolean
        Do
            Using frm As New frmLogin
                frm.programMode = programMode
                Select Case frm.ShowDialog()
                    Case DialogResult.OK
                        Dim reason As String = checkLogin(frm.txtLogin.Text, frm.txtPassword.Text)
                        If IsNothing(reason) Then Return True
                        MessageBox.Show(reason, "FATS.NET", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Case DialogResult.Retry
                        Using change As New frmChangePassword
                            change.ShowDialog()
                        End Using
                    Case Else
                        Return False
                End Select
            End Using
        Loop
    End Function

    ''' <summary>
    ''' Logs in on the LF service (and on FF when FF is enabled, with the same login and password).
    ''' Returns Nothing on success, otherwise the reason to show. A login the guidance page lists
    ''' as disabled is refused in mode I. A successful login starts the launcher's update.
    ''' </summary>
    Public Function checkLogin(ByVal login As String, ByVal pwd As String) As String
        Try
            If programMode = "I" AndAlso Not IsNothing(disabledAccountCollection) AndAlso isObjectContainedInCollection(disabledAccountCollection, login) Then
                Return "Login " & login & " is disabled."
            End If
            Dim reply() As String = Split(modConnector_LF.getInstance.CheckLogin(login, pwd, computerName), modConnector_LF.delimiter)
            If reply(0) <> "T" Then Return reply(reply.Length - 1)
            If FFEnabled Then
                Dim replyFF() As String = Split(modConnector_FF.getInstance.CheckLogin(login, pwd, computerName), modConnector_LF.delimiter)
                If replyFF(0) <> "T" Then Return replyFF(replyFF.Length - 1)
            End If
            loginAccount = login
            password = pwd
            userType = CInt(reply(1))
            loginAccountFF = login
            passwordFF = pwd
            isLoginSuccess = True
            ' A newer launcher offered by the server replaces the one beside FATS, off the UI thread.
            Dim launcherUpdate As New Threading.Thread(AddressOf updateLauncher)
            launcherUpdate.IsBackground = True
            launcherUpdate.Start()
            Return Nothing
        Catch ex As Exception
            writeErrorLog("modMain", "checkLogin", ex, "", "", False)
            Return ex.Message
        End Try
    End Function

    ' The agreement text from pollSystemMessage in frmAgreement: True when the user agrees.
    Private Function acceptAgreement() As Boolean
        pollSystemMessage()
        Using frm As New frmAgreement
            frm.setDisplayMessage(messageAgreement)
            Return frm.ShowDialog() = DialogResult.OK
        End Using
    End Function

    ''' <summary>
    ''' Creates the main form, then loads what the login may use: its permissions and accounts,
    ''' the reference data and its settings files.
    ''' </summary>
    Public Sub openMainForm()
        modFrmMain = New frmMain
        frmMarginTable.MainForm_to_MarginTable(modFrmMain)
        frm20Price.MainForm_to_20Price(modFrmMain)
        initializeLogin()
        Order.initCollection()
        ContractInformation.initTradeContract()
        ContractInformation.initExpiredDate()
        initDefaultContract()
        initStockFutureName()
        initIndexesPreviousClose()
        initContractMultiplier()
        initDefaultContractFF()
        initTradeContractFF()
        If FFEnabled Then
            initFFContractSpreadTable()
            initFFContractInfoTable()
        End If
        loadUserSetAccounts()
        loadUserSettings()
        loadUserDefinedContracts()
        loadUserDefinedFFContracts()
        loadFunctionKeysSetting()
        loadChartSettings()
        If isSupervisor Then loadSupervisorNote()
        loadStoredOrders()
        loadAlertOrders()
        initStopLimitOCORefNoMapping()
        loadStopLimitOrders()
        initOCOOrderNoMapping()
        loadOCO()
        loadAutoOCO()
        loadFormLocationSize()
    End Sub
End Module
