Imports System.Reflection
Imports System.Threading
Imports FATS

' Market data pages, average price, settings, 20-price depth, option prices and the margin table,
' through frmMain's handlers and the modules against the stand-ins.
<Collection("FATS")>
Public Class MarketDataTests

    Private Shared Sub click(ByVal handler As String)
        ' Runs on the calling thread; callers wrap it in ui or answer to reach the UI thread.
        invokeHandler(modFrmMain, handler)
    End Sub

    ''' <summary>
    ''' cells gives the expected text by column position, starting at column 0; a Nothing entry
    ''' skips that column.
    ''' </summary>
    Private Shared Function gridHas(ByVal fg As AxVSFlex7N.AxVSFlexGrid, ByVal ParamArray cells() As String) As Boolean
        For r As Integer = 1 To fg.Rows - 1
            Dim ok As Boolean = True
            For c As Integer = 0 To cells.Length - 1
                If cells(c) IsNot Nothing AndAlso fg.get_TextMatrix(r, c) <> cells(c) Then ok = False
            Next
            If ok Then Return True
        Next
        Return False
    End Function

    <Fact>
    Public Sub UserPageIsSetSavedAndShown()
        FatsSession.Open()
        ui(Sub() modFrmMain.cboMarketData_Pages.SelectedIndex = 1)
        ' Page index 1 is saved as definedContracts2.txt. The lower-case input is stored
        ' upper-cased, in the order typed.
        answer(DialogResult.OK, Sub() click("btnMarketData_SetUser_Click"), "hsif7, HHIF7")
        Assert.Equal({"HSIF7", "HHIF7"}, File.ReadAllLines(Path.Combine(Application.StartupPath, "DEALER1", "definedContracts2.txt")))
        Assert.True(uiGet(Function() modFrmMain.fgMarketData.Rows = 3 AndAlso gridHas(modFrmMain.fgMarketData, "HSIF7") AndAlso gridHas(modFrmMain.fgMarketData, "HHIF7")))
        ui(Sub() click("btnMarketData_ShowDefault_Click"))
        ' The default page is shown and the pages are reloaded from file, so the user page shown
        ' next must come from the saved file.
        loadUserDefinedContracts()
        ui(Sub() click("btnMarketData_ShowUser_Click"))
        Assert.True(uiGet(Function() modFrmMain.fgMarketData.Rows = 3 AndAlso gridHas(modFrmMain.fgMarketData, "HSIF7")))
        ' Leaves the default page for later tests.
        ui(Sub() click("btnMarketData_ShowDefault_Click"))
    End Sub

    <Fact>
    Public Sub AveragePriceShowsAFilledPositionAndRefusesAnUnknownAccount()
        FatsSession.Open()
        ui(Sub() modFrmMain.cboMarketData_AvgAC.Text = "ABC123")
        answer(DialogResult.Yes, Sub() click("btnMarketData_AvgDisplay_Click"))
        Assert.Equal("ABC123", AccountInformation.currentAccountString)
        ' The HSIZ6 row's Bought, whatever other rows the account has.
        Dim bought As Func(Of Integer) = Function() rowNumber(modFrmMain.fgMarketData_Avg, 0, "HSIZ6", 1)
        Dim before As Integer = uiGet(bought)
        ' A fill on the shown account reloads its positions.
        Dim no As Long = modConnector_LF.getInstance().InputOrder("ABC123", "HSIZ6", "Z", "6", "HSIZ6", 1, 25100, 1, "AE01", 1, "DEALER1", 1, "pw", 1, Guid.NewGuid().ToString(), "NC")
        Assert.True(no > 0)
        ' A feed line at 25050, under the order's 25100, is what the wait below expects to fill
        ' it.
        feed("HKFEFeed" & vbTab & "HSIZ6" & vbTab & "23" & vbTab & "25050")
        Assert.True(waitUntil(Function() bought() = before + 1, 30000))
        ui(Sub() modFrmMain.cboMarketData_AvgAC.Text = "NOSUCH1")
        ' An unknown account is refused with message 14.
        Assert.Contains(langString(14), answer(DialogResult.OK, Sub() click("btnMarketData_AvgDisplay_Click")))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReloadedAndMarkupAbove100IsRefused()
        FatsSession.Open()
        ui(Sub()
               modFrmMain.txtSettings_DefaultQuantity.Text = "3"
               modFrmMain.chkSettings_MarkUp.Checked = True
               modFrmMain.txtSettings_Markup.Text = "7"
               click("btnSettings_Set_Click")
           End Sub)
        ' Setting the values also copies the default quantity into the order entry box.
        Assert.Equal("3", uiGet(Function() modFrmMain.txtEnterOrder_Quantity.Text))
        ' These values are changed first, so the ones checked next must be read back from the
        ' saved settings.
        orderDefaultQuantity = 1 : orderMarkup = 0
        loadUserSettings()
        Assert.Equal(3, orderDefaultQuantity)
        Assert.Equal(7.0, orderMarkup)
        ui(Sub() modFrmMain.txtSettings_Markup.Text = "150")
        Assert.Contains(langString(950), answer(DialogResult.OK, Sub() click("btnSettings_Set_Click")))
        ' The refused 150 leaves the earlier markup of 7 in place.
        Assert.Equal(7.0, orderMarkup)
        ' Restores quantity 1 and no markup for later tests.
        ui(Sub()
               modFrmMain.txtSettings_DefaultQuantity.Text = "1"
               modFrmMain.chkSettings_MarkUp.Checked = False
               click("btnSettings_Set_Click")
           End Sub)
    End Sub

    <Fact>
    Public Sub SettingsBoxesStepWithTheWheelUnlessReadOnly()
        FatsSession.Open()
        Dim saved As Boolean = enabledMouseWheel
        ' A delta of 120 is one notch of the wheel upward.
        Dim wheelUp As New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120)
        Try
            enabledMouseWheel = True
            ui(Sub()
                   modFrmMain.txtSettings_DefaultQuantity.Text = "2"
                   modFrmMain.chkSettings_MarkUp.Checked = False
                   modFrmMain.txtSettings_Markup.Text = "0"
                   invokeHandler(modFrmMain, "txtSettings_MouseWheel", modFrmMain.txtSettings_DefaultQuantity, wheelUp)
                   invokeHandler(modFrmMain, "txtSettings_MouseWheel", modFrmMain.txtSettings_Markup, wheelUp)
               End Sub)
            Assert.Equal("3", uiGet(Function() modFrmMain.txtSettings_DefaultQuantity.Text))
            ' With the markup box unchecked, its 0 must stay unchanged while the quantity steps
            ' from 2 to 3.
            Assert.Equal("0", uiGet(Function() modFrmMain.txtSettings_Markup.Text))
        Finally
            ' The wheel flag and the quantity box are shared by the session, so they are restored
            ' even when an assertion fails.
            enabledMouseWheel = saved
            ui(Sub() modFrmMain.txtSettings_DefaultQuantity.Text = "1")
        End Try
    End Sub

    <Fact>
    Public Sub TwentyPriceDepthFillsFromTheFeed()
        FatsSession.Open()
        ui(Sub()
               modFrmMain.cbo20PriceDepth_Contract.SelectedItem = "HSIZ6"
               click("btn20PriceDepth_Connect_Click")
           End Sub)
        feed("HKFE20PD" & vbTab & "HSIZ6" & vbTab & "301" & vbTab & "24990",
             "HKFE20PD" & vbTab & "HSIZ6" & vbTab & "401" & vbTab & "12",
             "HKFE20PD" & vbTab & "HSIZ6" & vbTab & "601" & vbTab & "25000",
             "HKFE20PD" & vbTab & "HSIZ6" & vbTab & "901" & vbTab & "30",
             "HKFE20PD" & vbTab & "HSIZ6" & vbTab & "902" & vbTab & "10")
        ' Row 2 must show the fid 301 price in column 2 and the fid 601 price in column 3.
        Assert.True(waitUntil(Function() modFrmMain.fg20PriceDepth.Rows > 2 AndAlso modFrmMain.fg20PriceDepth.get_TextMatrix(2, 2) = "24990" AndAlso modFrmMain.fg20PriceDepth.get_TextMatrix(2, 3) = "25000"))
        ' With the values sent under fids 901 and 902, the bid power bar must end up wider than
        ' the ask bar.
        Assert.True(waitUntil(Function() modFrmMain.lbl20PriceDepth_PowerBarBid.Width > modFrmMain.lbl20PriceDepth_PowerBarAsk.Width))
        ui(Sub() click("btn20PriceDepth_Remove_Click"))
        ' Removing leaves only the header row.
        Assert.Equal(1, uiGet(Function() modFrmMain.fg20PriceDepth.Rows))
    End Sub

    ' Show prices HHIZ6's options from its previous close while it has no last price; the last
    ' price that arrives later re-prices them.
    <Fact>
    Public Sub OptionGridIsRepricedAtTheLastPriceAndImpliedVolatilityInvertsIt()
        FatsSession.Open()
        ui(Sub()
               modFrmMain.cboOpt_Cont.SelectedItem = "HHI"
               modFrmMain.cboOpt_MonthYear.SelectedIndex = 0
               click("btnOpt_Show_Click")
           End Sub)
        ' Row 12, column 6 holds the 9000 strike; column 13 of that row gives the expiry looked up
        ' next.
        Assert.Equal("9000", uiGet(Function() modFrmMain.fgOpt_PriceGrid.get_TextMatrix(12, 6)))
        Dim expiry As Date = ContractInformation.findExpiredDate(uiGet(Function() modFrmMain.fgOpt_PriceGrid.get_TextMatrix(12, 13)))
        tDate = expiry
        ' tDate, SP and XP are module values the pricing routine reads: here a price of 9044 and a
        ' strike of 9000, from today to the expiry.
        OPInitialize(Today)
        SP = 9044 : XP = 9000
        ' The call's theoretical price at volatility 0.2, which the grid must show once the last
        ' price arrives.
        Dim theo As Double = OPriceBS("C", 0.2)
        ' Fid 11 brings the last price of 9044; row 12, column 0 must then show theo rounded to
        ' one decimal.
        feed("HKFEFeed" & vbTab & "HHIZ6" & vbTab & "11" & vbTab & "9044")
        Assert.True(waitUntil(Function() modFrmMain.fgOpt_PriceGrid.get_TextMatrix(12, 0) = Format(theo, "0.0"), 30000))
        ' Feeding theo back in must give a volatility within 0.001 of the 0.2 it came from.
        Assert.InRange(impliedVolatility(9044, 9000, "C", expiry, theo), 0.199, 0.201)
        ui(Sub() click("btnOpt_Clear_Click"))
        Assert.Equal(2, uiGet(Function() modFrmMain.fgOpt_PriceGrid.Rows))
    End Sub

    <Fact>
    Public Sub MarginTableListsTheStandInsMargins()
        FatsSession.Open()
        ui(Sub() click("btnMarginTable_Click"))
        ' The margin table is a single instance, reached through getInstance both to read it and
        ' to close it.
        Dim fg As AxVSFlex7N.AxVSFlexGrid = frmMarginTable.getInstance().fgMagin_Table
        Assert.True(waitUntil(Function() gridHas(fg, "HSIZ6") AndAlso gridHas(fg, "MCHZ6")))
        Dim text As String = uiGet(Function()
                                       Dim s As String = ""
                                       ' Every cell of every row, header included, is joined with
                                       ' "|".
                                       For r As Integer = 0 To fg.Rows - 1
                                           For k As Integer = 0 To fg.Cols - 1 : s &= fg.get_TextMatrix(r, k) & "|" : Next
                                       Next
                                       Return s
                                   End Function)
        ' Commas are removed first, so a formatted 150,000 also matches.
        Assert.Contains("150000", text.Replace(",", ""))
        ui(Sub() frmMarginTable.getInstance().Close())
    End Sub
End Class
