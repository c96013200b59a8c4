''' <summary>
''' Shows twenty-level price depth for one contract picked from a combo box, with a six-column grid
''' and a pair of bid/ask power bars. getInstance hands out one shared window, and the Closed
''' handler clears it so that the next request builds a new one. MainForm_to_20Price must store the
''' main form before the grid is clicked or the window closes, because both handlers write to that
''' shared reference. Picking a contract starts a monitor, relabels the contract, redraws the bars
''' and cuts the grid back to its header. Clicking a data row copies the contract and a price into
''' the main form's order-entry fields.
''' </summary>
Public Class frm20Price
    Protected Shared _form As frm20Price = Nothing
    Protected Shared Main_Form As frmMain

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Returns the same window on every call until the Closed handler sets _form to Nothing; the
    ''' next call after that creates a new window.
    ''' </summary>
    Public Shared Function getInstance() As frm20Price

        If IsNothing(_form) Then
            _form = New frm20Price()
        End If

        Return _form

    End Function

    Private Sub cbo20PriceDepth_Contract_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo20PriceDepth_Contract.SelectedIndexChanged
        Try
            'Reset the 20PriceDepth object
            'add monitor (do not erase price depth positions, this will happen with the next message)
            modMainForm.addMonitor20PriceDepthContract(CStr(Me.cbo20PriceDepth_Contract.SelectedItem))

            'always update the Label
            Me.lbl20PriceDepth_Contract.Text = modMisc.generateFullContractDetailsFromContractCode(CStr(Me.cbo20PriceDepth_Contract.SelectedItem))

            'Reset Powerbars for this new contract
            change20PriceDepthPowerBars(True)

            ' Only the header row is kept. Turning redraw off around the row change avoids
            ' repaints while the grid shrinks.
            With Me.fg20PriceDepth
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone
                .Rows = 1
                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With
        Catch ex As Exception
            writeErrorLog("frm20Price", "cbo20PriceDepth_Contract_SelectedIndexChanged", ex, "", "", False)
        End Try
    End Sub

    Private Sub fg20PriceDepth_ClickEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles fg20PriceDepth.ClickEvent
        ' This local copies the shared main-form reference, so it is Nothing if
        ' MainForm_to_20Price was never called.
        Dim Main_Form As frmMain = frm20Price.Main_Form
        Try
            With Me.fg20PriceDepth
                ' Clicks on rows 0 and 1 do nothing; only row 2 and below fill the order fields.
                If Not (.Row <= 1) Then
                    Main_Form.txtEnterOrder_ID.Text = CStr(Me.cbo20PriceDepth_Contract.SelectedItem)
                    ' Columns 0-2 form the bid side and take the price in column 2; columns 3-5
                    ' form the ask side and take column 3. For example, a click on row 5, column 4
                    ' copies TextMatrix(5, 3).
                    If (.Col <= 2) Then
                        Main_Form.txtEnterOrder_Price.Text = .get_TextMatrix(.Row, 2)
                    Else
                        Main_Form.txtEnterOrder_Price.Text = .get_TextMatrix(.Row, 3)
                    End If
                    Main_Form.txtEnterOrder_Quantity.Text = CStr(modSettings.orderDefaultQuantity)
                End If
            End With
        Catch ex As Exception
            writeErrorLog(Me.Name, "fg20PriceDepth_ClickEvent", ex, "", "", False)
        End Try
    End Sub

    Sub initComponentsLanguage()
        Try
            Me.Text = modLanguage.langString(806)
            lbl20PriceDepth.Text = modLanguage.langString(807)
            gpBox20PriceDepth_Contract.Text = modLanguage.langString(808)

            With Me.fg20PriceDepth
                .Redraw = VSFlex7N.RedrawSettings.flexRDNone
                ' The headers mirror around the centre, so strings 809 and 810 are used on both
                ' sides.
                .set_TextMatrix(0, 0, modLanguage.langString(809))  '### NAME (ID)
                .set_TextMatrix(0, 1, modLanguage.langString(810))  '### QTY
                .set_TextMatrix(0, 2, modLanguage.langString(811))  '### BID
                .set_TextMatrix(0, 3, modLanguage.langString(812))  '### ASK
                .set_TextMatrix(0, 4, modLanguage.langString(810))  '### QTY
                .set_TextMatrix(0, 5, modLanguage.langString(809))  '### NAME (ID)

                .Redraw = VSFlex7N.RedrawSettings.flexRDDirect
            End With

            lbl20PriceDepth_PowerBars.Text = modLanguage.langString(813)
        Catch ex As Exception
            writeErrorLog(Me.Name, "initComponentsLanguage", ex, "", "", False)
        End Try
    End Sub

    Private Sub frm20Price_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The column count must be set before initComponentsLanguage writes headers into columns 0
        ' to 5.
        Me.fg20PriceDepth.Cols = 6 : Me.fg20PriceDepth.Rows = 1 ' grid layout: header row only
        initComponentsLanguage()
        If modMainForm.is20PriceDepthEnabled Then
            Me.cbo20PriceDepth_Contract.Items.Clear()
            ' defaultContracts is read from index 1 to Count. Setting SelectedIndex to 0 below
            ' raises SelectedIndexChanged, which starts monitoring the first contract.
            For cont As Integer = 1 To modMainForm.defaultContracts.Count
                Me.cbo20PriceDepth_Contract.Items.Add(modMainForm.defaultContracts.Item(cont))
            Next
            ' With no default contracts, nothing is selected and no monitor is added.
            If modMainForm.defaultContracts.Count > 0 Then
                Me.cbo20PriceDepth_Contract.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub frm20Price_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing shows the depth controls embedded in the main form again. Connect and Remove are
        ' first made visible, then hidden at the end of the block, so they finish hidden.
        modMainForm.Price20Depth_Eject = False

        With Main_Form
            .lbl20PriceDepth.Visible = True
            .cbo20PriceDepth_Contract.Visible = True
            .btn20PriceDepth_Connect.Visible = True
            .btn20PriceDepth_Remove.Visible = True
            .fg20PriceDepth.Visible = True
            .lbl20PriceDepth_PowerBarAsk.Visible = True
            .lbl20PriceDepth_PowerBarBid.Visible = True
            .lbl20PriceDepth_PowerBars.Visible = True
            .lbl20PriceDepth_Contract.Visible = True
            .gpBox20PriceDepth_Contract.Visible = True
            .BtnEject.Visible = True
            .btn20PriceDepth_Connect.Visible = False
            .btn20PriceDepth_Remove.Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Stores the reference used by the click and Closing handlers; no value is returned.
    ''' </summary>
    Public Shared Function MainForm_to_20Price(ByVal frm As frmMain)
        Main_Form = frm
    End Function

    Private Sub frm20Price_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        _form = Nothing
    End Sub

    Public Sub change20PriceDepthPowerBars(ByVal reset As Boolean)

        ' Static keeps the total width across calls. The fallback halves of 208 add up to this
        ' same 416.
        Static barTotalWidth As Integer = 416

        Try
            Dim barWidthASK As Integer
            Dim quantityASK As Integer
            Dim barWidthBID As Integer
            Dim quantityBID As Integer

            Dim abs20PriceDepthContract As ContractInformation20PriceDepth = ContractInformation20PriceDepth.current20PriceDepthContract
            ' Proportional widths are used only when reset is True, a contract exists and the two
            ' sums are above zero; a zero total never reaches the division. Example: bid 300 and
            ' ask 100 give a bid width of CInt(416 * 0.75) = 312.
            If Not IsNothing(abs20PriceDepthContract) AndAlso ((ContractInformation20PriceDepth.bid20SumQuantity + ContractInformation20PriceDepth.ask20SumQuantity) > 0) AndAlso (reset = True) Then
                barWidthBID = CInt(barTotalWidth * (ContractInformation20PriceDepth.bid20SumQuantity / (ContractInformation20PriceDepth.bid20SumQuantity + ContractInformation20PriceDepth.ask20SumQuantity)))
                ' The ask bar takes the remainder, so the two widths always add up to 416 despite
                ' rounding; in the example, 416 - 312 = 104.
                barWidthASK = barTotalWidth - barWidthBID
                quantityASK = ContractInformation20PriceDepth.ask20SumQuantity
                quantityBID = ContractInformation20PriceDepth.bid20SumQuantity
            Else
                barWidthASK = 208
                barWidthBID = 208
                quantityASK = 0
                quantityBID = 0
            End If

            lbl20PriceDepth_PowerBarBid.Width = barWidthBID
            lbl20PriceDepth_PowerBarAsk.Width = barWidthASK

            ' The ask bar starts where the bid bar ends, so the two bars read as one split bar.
            lbl20PriceDepth_PowerBarAsk.Left = lbl20PriceDepth_PowerBarBid.Left + lbl20PriceDepth_PowerBarBid.Width

            lbl20PriceDepth_PowerBarAsk.Text = CStr(quantityASK)
            lbl20PriceDepth_PowerBarBid.Text = CStr(quantityBID)
        Catch ex As Exception
            writeErrorLog("frmMain", "change20PriceDepthPowerBars", ex, "", "", False)
        Finally
        End Try

    End Sub
End Class
