Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports FATS

' The "Alert + SO" and "Stop Limit" tabs through frmMain's handlers, against the stand-ins. The
' feed-triggered tests use contracts no other test subscribes (a re-opened session does not
' subscribe again contracts that an earlier session of the test process left active).
<Collection("FATS")>
Public Class AlertStopTests

    ' Runs a frmMain handler on the UI thread, answering its message boxes with result; returns their texts.
    Private Shared Function run(ByVal handler As String, ByVal sender As Object, Optional ByVal result As DialogResult = DialogResult.Yes) As String
        ' Unlike answer itself, run never returns Nothing: the If operator turns a Nothing result
        ' into "", so a caller can assert Equal("", ...) to prove that the handler raised no
        ' message box.
        Return If(answer(result, Sub() invokeHandler(modFrmMain, handler, sender)), "")
    End Function

    ''' <summary>
    ''' The tests read a saved settings file as plain text from the DEALER1 folder under the start
    ''' path, to check that an Add handler wrote its entry to disk as well as to the collection.
    ''' </summary>
    Private Shared Function settingsFile(ByVal name As String) As String
        Return File.ReadAllText(Path.Combine(Application.StartupPath, "DEALER1", name))
    End Function

    ''' <summary>
    ''' cells holds column/text pairs: even entries are column numbers written as strings, odd
    ''' entries the text expected there. For example, gridHas(fg, "0", "S", "5", "21234") is True
    ''' when some row has "S" in column 0 and "21234" in column 5. The list must have an even
    ''' length.
    ''' </summary>
    Private Shared Function gridHas(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal ParamArray cells() As String) As Boolean
        For r As Integer = fg.FixedRows To fg.Rows - 1
            Dim all As Boolean = True
            ' all starts True and any cell that differs clears it, so a row matches only when
            ' every pair matches.
            For i As Integer = 0 To cells.Length - 1 Step 2
                If fg.get_TextMatrix(r, CInt(cells(i))) <> cells(i + 1) Then all = False
            Next
            ' The first matching row ends the search, and the loop starts at FixedRows, so header
            ' rows are never compared.
            If all Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Counts the open frmAlert windows, so the alert test can tell one window from none or two.
    ''' </summary>
    Private Shared Function alertForms() As Integer
        Return Application.OpenForms.OfType(Of frmAlert)().Count()
    End Function

    <Fact>
    Public Sub AlertIsSavedAndShownOnceWhenTheFeedMeetsIt()
        FatsSession.Open()
        ui(Sub()
               ' ToList copies the open alert windows before closing them, because closing a form
               ' changes Application.OpenForms while the loop walks it; this also clears windows
               ' left by earlier tests.
               For Each f As frmAlert In Application.OpenForms.OfType(Of frmAlert)().ToList() : f.Close() : Next
               With modFrmMain
                   .txtALSO_ALContract.Text = "MCHF7"
                   .cboALSO_ALPriceType.SelectedIndex = 2
                   .cboALSO_ALCompare.SelectedIndex = 1
                   .txtALSO_ALPrice.Text = "9300"
                   .cboALSO_ALAC.Text = "ABC123"
               End With
           End Sub)
        run("btnALSO_ALAdd_Click", Nothing)
        ' The collection key joins contract, price-type index, compare index, price and account
        ' with dashes, in the order the fields were set above; the file holds the same five values
        ' with commas.
        Assert.True(isObjectContainedInCollection(alertOrdersCollection, "MCHF7-2-1-9300-ABC123"))
        Assert.Contains("MCHF7,2,1,9300,ABC123", settingsFile("alertOrders.txt"))
        ' The feed line is tab separated: source, contract, field 11 and its value. Field 11 sets
        ' the last price, as UpdateFieldReadsHKFEFeedAndIndexFeederFields shows. Here 9310 meets
        ' the 9300 condition.
        feed("HKFEFeed" & vbTab & "MCHF7" & vbTab & "11" & vbTab & "9310")
        Assert.True(waitUntil(Function() alertForms() = 1, 30000))
        ' The pause gives the feed time to open a second window; the count must still be 1, and
        ' the alert must have left the collection so it cannot fire again.
        Thread.Sleep(3000)
        Assert.Equal(1, uiGet(Function() alertForms()))
        Assert.False(isObjectContainedInCollection(alertOrdersCollection, "MCHF7-2-1-9300-ABC123"))
        ' Closes the alert so later tests start with no alert windows open.
        ui(Sub()
               For Each f As frmAlert In Application.OpenForms.OfType(Of frmAlert)().ToList() : f.Close() : Next
           End Sub)
    End Sub

    <Fact>
    Public Sub StoredOrderIsSavedAndSentFromTheOrderEntry()
        FatsSession.Open()
        ui(Sub()
               With modFrmMain
                   .cboALSO_SOAC.Text = "ABC123"
                   .txtALSO_SOContract.Text = "HSIZ6"
                   ' Buy/sell index 0 is written as 1 in both the saved line and the key checked
                   ' below.
                   .cboALSO_SOBuySell.SelectedIndex = 0
                   .txtALSO_SOPrice.Text = "24321"
                   .txtALSO_SOQuantity.Text = "3"
               End With
           End Sub)
        Assert.Equal("", run("btnALSO_SOAdd_Click", Nothing))
        Assert.Contains("ABC123,HSIZ6,1,24321,3", settingsFile("storedOrders.txt"))
        ui(Sub()
               Dim fg As AxVSFlex7N.AxVSFlexGrid = modFrmMain.fgALSO_SO
               ' Selects the row whose last column holds the stored order's key, because the
               ' double-click handler acts on the selected row. The later price check shows that
               ' the order was copied into order entry.
               For r As Integer = 1 To fg.Rows - 1
                   If fg.get_TextMatrix(r, fg.Cols - 1) = "ABC123-HSIZ6-1-24321-3" Then fg.Row = r
               Next
           End Sub)
        run("fgALSO_SO_DblClick", Nothing)
        Assert.Equal("24321", uiGet(Function() modFrmMain.txtEnterOrder_Price.Text))
        ' Confirmation is turned off so that the buy handler sends the order directly. The Finally
        ' block restores the global even when the click throws, so later tests see its old value.
        Dim confirm As Boolean = orderRequireConfirmation
        orderRequireConfirmation = False
        Try
            run("btnEnterOrder_Buy_Click", Nothing)
        Finally
            orderRequireConfirmation = confirm
        End Try
        ' The not-done grid must show a row with account ABC123 in column 0, HSIZ6 in column 1,
        ' quantity 3 in column 3 and price 24321 in column 7.
        Assert.True(waitUntil(Function() gridHas(modFrmMain.fgOrder_NotDone, "0", "ABC123", "1", "HSIZ6", "3", "3", "7", "24321"), 30000))
    End Sub

    <Fact>
    Public Sub ClientStopLimitIsSentWhenTheFeedMeetsIt()
        FatsSession.Open()
        ui(Sub()
               With modFrmMain
                   .txtStopLimit_BasicConditionContract.Text = "HHIF7"
                   .cboStopLimit_BasicConditionType.SelectedIndex = 0
                   .txtStopLimit_BasicConditionPrice.Text = "9150"
                   .txtStopLimit_BasicOrderMarkup.Text = "7"
                   .cboStopLimit_BasicOrderAC.Text = "ABC123"
                   .txtStopLimit_BasicOrderQuantity.Text = "2"
                   .txtStopLimit_BasicOrderResponseTime.Text = "0"
               End With
           End Sub)
        ' The count taken before the add lets the test check that the add grows the collection by
        ' one and that the trigger brings it back to this count.
        Dim count As Integer = stopLimitOrdersCollection.Count
        run("btnStopLimit_BasicAdd_Click", Nothing)
        Assert.Equal(count + 1, stopLimitOrdersCollection.Count)
        Assert.Contains("HHIF7", settingsFile("stopLimitOrders.txt"))
        ' The last price 9155 meets the 9150 condition. The order is expected at 9155 plus the
        ' markup 7, which is 9157, with quantity 2 in column 3.
        feed("HKFEFeed" & vbTab & "HHIF7" & vbTab & "11" & vbTab & "9155")
        Assert.True(waitUntil(Function() gridHas(modFrmMain.fgOrder_NotDone, "1", "HHIF7", "3", "2", "7", "9157"), 30000))
        ' Once the order is sent, the client-side stop-limit leaves the collection, so it cannot
        ' trigger twice.
        Assert.Equal(count, stopLimitOrdersCollection.Count)
    End Sub

    <Fact>
    Public Sub ServerStopIsListedFilteredAndWithdrawn()
        FatsSession.Open()
        ui(Sub()
               With modFrmMain
                   .txtStopLimit_ServerBasicConditionContract.Text = "HSIZ6"
                   .cboStopLimit_ServerBasicConditionType.SelectedIndex = 1
                   .txtStopLimit_ServerBasicConditionPrice.Text = "21234"
                   .txtStopLimit_ServerBasicOrderMarkup.Text = "0"
                   .cboStopLimit_ServerBasicOrderAC.Text = "XYZ789"
                   .txtStopLimit_ServerBasicOrderQuantity.Text = "1"
                   ' TB_StopOrder_Acct filters the stop-limit grid by account, so it must name the
                   ' new order's account for the row to be listed.
                   .TB_StopOrder_Acct.Text = "XYZ789"
               End With
           End Sub)
        run("btnStopLimit_ServerBasicAdd_Click", Nothing)
        Dim fg As AxVSFlex7N.AxVSFlexGrid = modFrmMain.fgStopLimit
        ' A server stop is a row with "S" in column 0, its account in column 1 and its condition
        ' price in column 5.
        Assert.True(uiGet(Function() gridHas(fg, "0", "S", "1", "XYZ789", "5", "21234")))
        ' Filtering on another account and refreshing must hide XYZ789's server stop; the test
        ' then restores the filter so the row can be selected for removal.
        ui(Sub() modFrmMain.TB_StopOrder_Acct.Text = "ABC123")
        run("btnRefreshStopOrder_Click", Nothing)
        Assert.False(uiGet(Function() gridHas(fg, "0", "S", "1", "XYZ789")))
        ui(Sub() modFrmMain.TB_StopOrder_Acct.Text = "XYZ789")
        run("btnRefreshStopOrder_Click", Nothing)
        ui(Sub()
               ' Picks the row by type and condition price, because the Remove handler withdraws
               ' the selected row.
               For r As Integer = 1 To fg.Rows - 1
                   If fg.get_TextMatrix(r, 0) = "S" AndAlso fg.get_TextMatrix(r, 5) = "21234" Then fg.Row = r
               Next
           End Sub)
        run("btnStopLimit_Remove_Click", Nothing)
        Assert.False(uiGet(Function() gridHas(fg, "0", "S", "5", "21234")))
        ' Clears the filter so that later tests see the rows of all accounts.
        ui(Sub() modFrmMain.TB_StopOrder_Acct.Text = "")
    End Sub

    <Fact>
    Public Sub StopLimitWithNoQuantityIsRefused()
        FatsSession.Open()
        ui(Sub()
               With modFrmMain
                   .txtStopLimit_AdvancedConditionContract.Text = "HSIZ6"
                   .txtStopLimit_AdvancedConditionPrice.Text = "25500"
                   .cboStopLimit_AdvancedOrderAC.Text = "ABC123"
                   .txtStopLimit_AdvancedOrderContract.Text = "HSIZ6"
                   .txtStopLimit_AdvancedOrderPrice.Text = "25510"
                   ' Quantity is the only field left blank, so a refusal can only come from it.
                   .txtStopLimit_AdvancedOrderQuantity.Text = ""
                   .txtStopLimit_AdvancedOrderResponseTime.Text = "5"
               End With
           End Sub)
        Dim count As Integer = stopLimitOrdersCollection.Count
        ' OK dismisses the warning box, whose text must contain language string 10; the unchanged
        ' count shows that nothing was added.
        Assert.Contains(langString(10), run("btnStopLimit_AdvancedAdd_Click", Nothing, DialogResult.OK))
        Assert.Equal(count, stopLimitOrdersCollection.Count)
    End Sub
End Class
