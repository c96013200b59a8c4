Option Strict Off
Option Explicit On

' The foreign futures price tab: the market combo and buttons, the default and user-defined pages,
' and the information window of a contract in fgFF_Price.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' The user-defined page fgFF_Price shows, or -1 while it shows a market's default contracts.
    Private fgFF_UserPage As Integer = -1

    Private Sub cboFF_DefaultMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFF_DefaultMarket.SelectedIndexChanged
        Try
            ' While stopped, the next start shows the combo's choice (fgFF_PriceChangePage reads it).
            If Not AllowFFMonitor Then fgFF_CurrentMarket = "" : fgFF_UserPage = -1 : Exit Sub
            ' fgFF_ShowMarket stores the combo index in currentFFSelectionIndex, so a selection
            ' that is already shown, such as one set by btnFF_Market_Click, is not loaded a second
            ' time.
            If cboFF_DefaultMarket.SelectedIndex = currentFFSelectionIndex Then Exit Sub
            fgFF_ShowMarket(CStr(cboFF_DefaultMarket.SelectedItem))
        Catch ex As Exception
            writeErrorLog("frmMain", "cboFF_DefaultMarket_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub btnFF_ShowDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_ShowDefault.Click
        Try
            If Not AllowFFMonitor Then
                MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            fgFF_ShowMarket(CStr(cboFF_DefaultMarket.SelectedItem))
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFF_ShowDefault_Click", ex, "", "", False)
        End Try
    End Sub

    ' The market is the button's name after "btnFF_" (SIMEX's caption is "SGX-DT").
    Private Sub btnFF_Market_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_CME.Click, btnFF_CBOT.Click, btnFF_IPE.Click, btnFF_LIFFE.Click, btnFF_TOCOM.Click, btnFF_SIMEX.Click, btnFF_OSE.Click
        Try
            If Not AllowFFMonitor Then
                MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Substring(6) drops the six characters of "btnFF_", so btnFF_TOCOM gives "TOCOM".
            Dim market As String = CType(sender, Control).Name.Substring(6)
            ' Setting the combo fires its SelectedIndexChanged handler, which already shows the
            ' market, so the check below then finds it current and skips a second load. A market
            ' that is not in the combo is shown only by the next line.
            If cboFF_DefaultMarket.Items.Contains(market) Then cboFF_DefaultMarket.SelectedItem = market
            ' The grid is redrawn only when a user page is up or another market is current, so
            ' clicking the market already shown does nothing.
            If fgFF_UserPage >= 0 OrElse fgFF_CurrentMarket <> market Then fgFF_ShowMarket(market)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFF_Market_Click", ex, "", "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the grid to a market's default contracts. The user page, combo index and market are
    ''' all set before fgFF_PriceChangePage runs, and the stored index lets the combo handler treat
    ''' this market as already shown.
    ''' </summary>
    Private Sub fgFF_ShowMarket(ByVal market As String)
        fgFF_UserPage = -1
        currentFFSelectionIndex = cboFF_DefaultMarket.SelectedIndex
        fgFF_CurrentMarket = market
        fgFF_PriceChangePage()
    End Sub

    Private Sub btnFF_ShowUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_ShowUser.Click
        Try
            If Not AllowFFMonitor Then
                MessageBox.Show(langString(887), title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Storing the page also makes later cboFF_Pages selections switch the grid straight
            ' away.
            fgFF_UserPage = cboFF_Pages.SelectedIndex
            fgFF_PriceChangePage(fgFF_UserPage)
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFF_ShowUser_Click", ex, "", "", False)
        End Try
    End Sub

    Private Sub cboFF_Pages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFF_Pages.SelectedIndexChanged
        Try
            ' A page choice redraws the grid only while a user page is showing. While default
            ' contracts are up, it only picks the page that the Show and Set buttons will use.
            If isFormInitializing OrElse Not AllowFFMonitor OrElse fgFF_UserPage < 0 Then Exit Sub
            fgFF_UserPage = cboFF_Pages.SelectedIndex
            fgFF_PriceChangePage(fgFF_UserPage)
        Catch ex As Exception
            writeErrorLog("frmMain", "cboFF_Pages_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    ' Edits the chosen page's codes as one comma-separated line, saves them and shows the page.
    Private Sub btnFF_SetUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFF_SetUser.Click
        Try
            Dim page As Integer = cboFF_Pages.SelectedIndex
            If page < 0 Then Exit Sub
            Dim codes As New List(Of String)
            ' The page's current codes become the input box's default text, joined by commas.
            For Each code As String In userDefinedFFContracts(page) : codes.Add(code) : Next
            Dim answer As String = InputBox(langString(1030), title, String.Join(",", codes.ToArray()))
            ' An empty answer, which is also what Cancel returns, leaves the page unchanged, so a
            ' page cannot be emptied here.
            If answer = "" Then Exit Sub
            userDefinedFFContracts(page) = New Collection
            ' Codes are trimmed and upper-cased, blanks and repeats are dropped, and each code is
            ' stored under itself as key. Example: " hsi,HSI ,,mhi" keeps HSI and MHI.
            For Each code As String In answer.Split(","c)
                code = UCase(Trim(code))
                If code <> "" AndAlso Not isObjectContainedInCollection(userDefinedFFContracts(page), code) Then userDefinedFFContracts(page).Add(code, code)
            Next
            ' The page is saved even while monitoring is stopped, but it is shown only while
            ' monitoring runs.
            saveUserDefinedFFContracts(page)
            If AllowFFMonitor Then
                fgFF_UserPage = page
                fgFF_PriceChangePage(page)
            End If
        Catch ex As Exception
            writeErrorLog("frmMain", "btnFF_SetUser_Click", ex, "", "", False)
        End Try
    End Sub

    ' Opens the information page of the double-clicked contract.
    Private Sub fgFF_Price_DblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgFF_Price.DblClick
        Try
            ' Row 0 is the header, so only data rows open the window.
            If fgFF_Price.Row < 1 Then Exit Sub
            ' Column 14 holds the text that getFFContract turns into the contract code.
            Dim code As String = ContractInformation.getFFContract(fgFF_Price.get_TextMatrix(fgFF_Price.Row, 14))
            Dim info As ContractInformationFF = getFFContractInfo(code)
            Dim frm As New frmFFInformation
            frm.contract = code
            ' Without contract information the window still opens, with the code but no link ID.
            If Not IsNothing(info) Then frm.linkID = info.contractLinkID
            frm.Owner = Me
            frm.Show()
        Catch ex As Exception
            writeErrorLog("frmMain", "fgFF_Price_DblClick", ex, "", "", False)
        End Try
    End Sub
End Class
