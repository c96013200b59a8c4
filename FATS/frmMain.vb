' Declares the main form's controls and a few state fields as one Partial declaration of frmMain.
' Each control is a Friend WithEvents field, so code in the same assembly can reach it and any
' handler can bind to its events through a Handles clause. Option Explicit and Option Strict are
' on, so every variable must be declared, and implicit narrowing conversions and late binding fail
' at compile time. The Imports apply only to code in this source file, not to the class as a
' whole. System.Web.Mail and System.Net.Mail both define MailMessage, so an unqualified
' MailMessage here would be ambiguous and must be written with its namespace.
Option Explicit On 
Option Strict On

Imports System.Threading
Imports System.Data.OleDb
Imports AxVSFlex7N.AxVSFlexGrid
Imports System.Math
Imports System.Web
Imports System.Web.Mail
Imports System.Net.Mail
Imports System.Net.Mime

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These labels have generic names. Because they are WithEvents fields, renaming one also means
    ''' renaming every Handles clause that mentions it, or those handlers stop compiling.
    ''' </summary>
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' This field and those after it, up to gpBoxStopLimit_ServerBasicOrder, are the order inputs
    ''' of the StopLimit_ServerBasic group: an account combo, markup and quantity text boxes, and an
    ''' account search button. Each numeric text box is declared next to a VScrollBar with the
    ''' matching name suffix, so rename the pair together.
    ''' </summary>
    Friend WithEvents lblStopLimit_ServerBasicOrderAC As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_ServerBasicOrderAC As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_ServerBasicOrderMarkup As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_ServerBasicOrderQuantity As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_ServerBasicOrderMarkup As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_ServerBasicOrderMarkup As System.Windows.Forms.VScrollBar
    Friend WithEvents txtStopLimit_ServerBasicOrderQuantity As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_ServerBasicOrderQuantity As System.Windows.Forms.VScrollBar
    Friend WithEvents btnStopLimit_ServerBasicOrderSearchAC As System.Windows.Forms.Button
    Friend WithEvents gpBoxStopLimit_ServerBasicOrder As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' This add button and the ServerBasic condition controls that follow sit inside
    ''' gpBoxStopLimit_ServerBasicCondition and panelStopLimit_ServerBasic. The condition part holds
    ''' a contract text box with a search button, a price box with its scrollbar, and a type combo.
    ''' </summary>
    Friend WithEvents btnStopLimit_ServerBasicAdd As System.Windows.Forms.Button
    Friend WithEvents lblStopLimit_ServerBasicConditionContract As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_ServerBasicConditionContract As System.Windows.Forms.TextBox
    Friend WithEvents btnStopLimit_ServerBasicConditionSearchContract As System.Windows.Forms.Button
    Friend WithEvents txtStopLimit_ServerBasicConditionPrice As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_ServerBasicConditionPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents lblStopLimit_ServerBasicConditionPrice As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_ServerBasicConditionType As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_ServerBasicConditionType As System.Windows.Forms.ComboBox
    Friend WithEvents gpBoxStopLimit_ServerBasicCondition As System.Windows.Forms.GroupBox
    Friend WithEvents panelStopLimit_ServerBasic As System.Windows.Forms.Panel
    ''' <summary>
    ''' These are the condition inputs of the non-basic StopLimit_Server group. They add compare and
    ''' price-type combos to the contract and price fields found in the basic group.
    ''' </summary>
    Friend WithEvents lblStopLimit_ServerConditionContract As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_ServerConditionContract As System.Windows.Forms.TextBox
    Friend WithEvents btnStopLimit_ServerConditionSearchContract As System.Windows.Forms.Button
    Friend WithEvents txtStopLimit_ServerConditionPrice As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_ServerConditionPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents lblStopLimit_ServerConditionPrice As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_ServerConditionCompare As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_ServerConditionCompare As System.Windows.Forms.ComboBox
    Friend WithEvents lblStopLimit_ServerConditionPriceType As System.Windows.Forms.Label
    Friend WithEvents cboStopLimit_ServerConditionPriceType As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' This is an ActiveX-hosted control, so like every AxHost wrapper here it can only be created
    ''' on a single-threaded-apartment thread.
    ''' </summary>
    Friend WithEvents AxWebBrowser As AxSHDocVw.AxWebBrowser
    Friend WithEvents gpBoxStopLimit_ServerCondition As System.Windows.Forms.GroupBox
    Friend WithEvents lblEnterOrder_Quantity As System.Windows.Forms.Label
    Friend WithEvents lblEnterOrder_ID As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' System.Timers.Timer raises Elapsed on a thread-pool thread unless its SynchronizingObject is
    ''' set. Without that, a handler that touches any control on this form must marshal back to the
    ''' UI thread with Invoke or BeginInvoke. AutoReset defaults to True, so the event repeats until
    ''' the timer is stopped.
    ''' </summary>
    Friend WithEvents timerRefresh As System.Timers.Timer
    ''' <summary>
    ''' This is the top-level TabControl. The TabPage fields, such as tabData, tabOption,
    ''' tabForeignFutures, tabSettings, tabALSO, tab20Depth and tabFFPositions, are declared
    ''' throughout the list rather than in display order.
    ''' </summary>
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents tabOption As System.Windows.Forms.TabPage
    Friend WithEvents tabForeignFutures As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The AxVSFlexGrid fields are AxHost wrappers. Their properties throw
    ''' InvalidActiveXStateException if read or written before the underlying control has been
    ''' created, so grid setup has to wait until the form's handles exist.
    ''' </summary>
    Friend WithEvents fgOpenInterest As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lblMarketData As System.Windows.Forms.Label
    Friend WithEvents fgMarketData As AxVSFlex7N.AxVSFlexGrid
    ''' <summary>
    ''' The StopLimit_ServerOrder controls are spread across this list rather than kept together.
    ''' They include the account, buy/sell, quantity, price and contract labels, combos, text boxes,
    ''' scrollbars and search buttons, plus gpBoxStopLimit_ServerOrder, btnStopLimit_ServerAdd and
    ''' panelStopLimit_Server, so search by the name prefix when changing that group.
    ''' </summary>
    Friend WithEvents lblStopLimit_ServerOrderAC As System.Windows.Forms.Label
    ''' <summary>
    ''' These are the option-price controls: two grids, page, month/year and contract combos, and
    ''' show and calculate buttons. btnOpt_Clear and timerOpt_ChangeComponents belong to the same
    ''' Opt_ prefix but are declared further down.
    ''' </summary>
    Friend WithEvents lblOpt_CurrentContract As System.Windows.Forms.Label
    Friend WithEvents fgOpt_PriceGrid As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents fgOpt_Price As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents btnOpt_Calculate As System.Windows.Forms.Button
    Friend WithEvents cboOpt_Page As System.Windows.Forms.ComboBox
    Friend WithEvents btnOpt_Show As System.Windows.Forms.Button
    Friend WithEvents cboOpt_MonthYear As System.Windows.Forms.ComboBox
    Friend WithEvents cboOpt_Cont As System.Windows.Forms.ComboBox
    Friend WithEvents lblOpt_Contract As System.Windows.Forms.Label
    Friend WithEvents lblOption As System.Windows.Forms.Label
    ''' <summary>
    ''' This foreign-futures price grid goes with the per-exchange buttons that follow. More FF_
    ''' exchange buttons, page and default-market combos, and show/set buttons appear later in the
    ''' list.
    ''' </summary>
    Friend WithEvents fgFF_Price As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents btnFF_CME As System.Windows.Forms.Button
    Friend WithEvents cboStopLimit_ServerOrderAC As System.Windows.Forms.ComboBox
    Friend WithEvents btnFF_SIMEX As System.Windows.Forms.Button
    Friend WithEvents btnFF_IPE As System.Windows.Forms.Button
    Friend WithEvents btnFF_TOCOM As System.Windows.Forms.Button
    Friend WithEvents btnFF_CBOT As System.Windows.Forms.Button
    ''' <summary>
    ''' This group covers the local order list: not-done and done grids, AxSSTab tab strips, filter
    ''' check boxes for account, own orders and done-only, an account text box, print, and a count
    ''' label. The FF-suffixed fields under tabOrderType_Foreign repeat the same set for foreign
    ''' orders.
    ''' </summary>
    Friend WithEvents btnOrder As System.Windows.Forms.Button
    Friend WithEvents fgOrder_NotDone As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents AxSSTabOrder_Done As AxTabDlg.AxSSTab
    Friend WithEvents chkOrder_AC As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrder_MyOrderOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrder_DoneOnly As System.Windows.Forms.CheckBox
    Friend WithEvents btnOrder_Print As System.Windows.Forms.Button
    Friend WithEvents txtOrder_AC As System.Windows.Forms.TextBox
    Friend WithEvents lblStopLimit_ServerOrderPrice As System.Windows.Forms.Label
    Friend WithEvents AxSSTabOrder_NotDone As AxTabDlg.AxSSTab
    Friend WithEvents lblOrder_Count As System.Windows.Forms.Label
    ''' <summary>
    ''' These notify panels are plain Panels. Their purpose comes only from their names, since no
    ''' drawing or colour logic is declared with them.
    ''' </summary>
    Friend WithEvents panelOrder_NotifyOutstanding As System.Windows.Forms.Panel
    Friend WithEvents panelOrder_NotifyPending As System.Windows.Forms.Panel
    Friend WithEvents panelOrder_NotifyApproval As System.Windows.Forms.Panel
    ''' <summary>
    ''' This AxSSTab wrapper is subject to the same apartment and creation-order rules as the other
    ''' AxHost fields.
    ''' </summary>
    Friend WithEvents AxSSTabEnterOrder As AxTabDlg.AxSSTab
    Friend WithEvents lblEnterOrder_Price As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_ServerOrderQuantity As System.Windows.Forms.Label
    Friend WithEvents txtStopLimit_ServerOrderQuantity As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_ServerOrderQuantity As System.Windows.Forms.VScrollBar
    Friend WithEvents btnStopLimit_ServerOrderSearchAC As System.Windows.Forms.Button
    Friend WithEvents lblStopLimit_ServerOrderBuySell As System.Windows.Forms.Label
    ''' <summary>
    ''' These are the function-key area label and group box. Their OCO and AutoOCO grids and remove
    ''' buttons are declared near the end of the list.
    ''' </summary>
    Friend WithEvents lblFuncKey As System.Windows.Forms.Label
    Friend WithEvents gpBoxFuncKey As System.Windows.Forms.GroupBox
    Friend WithEvents tabSettings As System.Windows.Forms.TabPage
    ''' <summary>
    ''' These are the Settings tab inputs: an account grid with search and set buttons, default and
    ''' maximum quantity boxes, markup, prompt price, and the option check boxes. The check box
    ''' fields that follow are independent Booleans in the UI, and no relation between them is
    ''' enforced by these declarations.
    ''' </summary>
    Friend WithEvents gpBoxSettings_EnterOrder As System.Windows.Forms.GroupBox
    Friend WithEvents fgSettings_AC As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents cboStopLimit_ServerOrderBuySell As System.Windows.Forms.ComboBox
    Friend WithEvents btnSettings_SearchAccount As System.Windows.Forms.Button
    Friend WithEvents btnSettings_SetAccount As System.Windows.Forms.Button
    Friend WithEvents btnSettings_MonthCode As System.Windows.Forms.Button
    Friend WithEvents btnSettings_Set As System.Windows.Forms.Button
    Friend WithEvents lblSettings_DefaultQuantity As System.Windows.Forms.Label
    Friend WithEvents lblSettings_DefaultQuantityMaximum As System.Windows.Forms.Label
    Friend WithEvents chkSettings_Popup As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_Sound As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_Prompt As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_SkipDuplicate As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_SkipConfirmation As System.Windows.Forms.CheckBox
    Friend WithEvents lblSettings_PromptGT As System.Windows.Forms.Label
    Friend WithEvents lblStopLimit_ServerOrderContract As System.Windows.Forms.Label
    Friend WithEvents txtSettings_DefaultQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtSettings_DefaultQuantityMaximum As System.Windows.Forms.TextBox
    Friend WithEvents txtSettings_Markup As System.Windows.Forms.TextBox
    Friend WithEvents gpBoxSettings_AC As System.Windows.Forms.GroupBox
    Friend WithEvents txtSettings_PromptPrice As System.Windows.Forms.TextBox
    Friend WithEvents lblEnterOrder_MarkupDetails As System.Windows.Forms.Label
    Friend WithEvents chkEnterOrder_Markup As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_MarkUp As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The ALSO tab holds two group boxes, AL and SO. AL has price type, account, price, contract
    ''' and compare inputs, and SO has buy/sell, quantity, price, contract and account inputs. Each
    ''' has its own add button and a grid for SO.
    ''' </summary>
    Friend WithEvents tabALSO As System.Windows.Forms.TabPage
    Friend WithEvents lblALSO_AL As System.Windows.Forms.Label
    Friend WithEvents lblALSO_SO As System.Windows.Forms.Label
    Friend WithEvents gpBoxALSO_SO As System.Windows.Forms.GroupBox
    Friend WithEvents txtStopLimit_ServerOrderContract As System.Windows.Forms.TextBox
    Friend WithEvents gpBoxALSO_AL As System.Windows.Forms.GroupBox
    Friend WithEvents fgALSO_SO As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents cboALSO_ALPriceType As System.Windows.Forms.ComboBox
    Friend WithEvents cboALSO_ALAC As System.Windows.Forms.ComboBox
    Friend WithEvents txtALSO_ALPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtALSO_ALContract As System.Windows.Forms.TextBox
    Friend WithEvents cboALSO_ALCompare As System.Windows.Forms.ComboBox
    Friend WithEvents cboALSO_SOBuySell As System.Windows.Forms.ComboBox
    Friend WithEvents txtALSO_SOQuantity As System.Windows.Forms.TextBox
    Friend WithEvents txtALSO_SOPrice As System.Windows.Forms.TextBox
    Friend WithEvents txtALSO_SOContract As System.Windows.Forms.TextBox
    Friend WithEvents cboALSO_SOAC As System.Windows.Forms.ComboBox
    Friend WithEvents btnStopLimit_ServerOrderSearchContract As System.Windows.Forms.Button
    Friend WithEvents lblALSO_SOOrder As System.Windows.Forms.Label
    Friend WithEvents btnALSO_ALAdd As System.Windows.Forms.Button
    Friend WithEvents btnALSO_SOAdd As System.Windows.Forms.Button
    Friend WithEvents txtStopLimit_ServerOrderPrice As System.Windows.Forms.TextBox
    Friend WithEvents VScrollBarStopLimit_ServerOrderPrice As System.Windows.Forms.VScrollBar
    Friend WithEvents gpBoxStopLimit_ServerOrder As System.Windows.Forms.GroupBox
    Friend WithEvents btnStopLimit_ServerAdd As System.Windows.Forms.Button
    Friend WithEvents panelStopLimit_Server As System.Windows.Forms.Panel
    ''' <summary>
    ''' These are the 20-level price-depth controls: a grid, a contract combo in its own group box,
    ''' connect and remove buttons, and power-bar labels inside panel20PriceDepth_PowerBarContainer.
    ''' </summary>
    Friend WithEvents lbl20PriceDepth_PowerBarBid As System.Windows.Forms.Label
    Friend WithEvents lbl20PriceDepth_PowerBarAsk As System.Windows.Forms.Label
    Friend WithEvents lbl20PriceDepth_PowerBars As System.Windows.Forms.Label
    Friend WithEvents lbl20PriceDepth_Contract As System.Windows.Forms.Label
    Friend WithEvents btnStopLimit_ServerBasic As System.Windows.Forms.Button
    Friend WithEvents gpBox20PriceDepth_Contract As System.Windows.Forms.GroupBox
    Friend WithEvents cbo20PriceDepth_Contract As System.Windows.Forms.ComboBox
    Friend WithEvents fg20PriceDepth As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents lbl20PriceDepth As System.Windows.Forms.Label
    Friend WithEvents btnStopLimit_ServerAdvanced As System.Windows.Forms.Button
    Friend WithEvents gpBox_StopLimitServerClient As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The price title grid and price grid are declared together with the code text box and display
    ''' button. fgBidAndAsk is a separate grid in the same cluster.
    ''' </summary>
    Friend WithEvents fgPriceTitle As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents fgPrice As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents TB_StopOrder_Acct As System.Windows.Forms.TextBox
    Friend WithEvents fgBidAndAsk As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents btnDisplayContract As System.Windows.Forms.Button
    Friend WithEvents lblID As System.Windows.Forms.Label
    Friend WithEvents lblNews As System.Windows.Forms.Label
    Friend WithEvents lblForeignFutures As System.Windows.Forms.Label
    Friend WithEvents labelStopLimit_Acct As System.Windows.Forms.Label
    ''' <summary>
    ''' These are paired label/text-box fields for two message texts. Each label is declared beside
    ''' its TextBox.
    ''' </summary>
    Friend WithEvents lblMessage_ServiceProvider As System.Windows.Forms.Label
    Friend WithEvents txtMessage_ServiceProvider As System.Windows.Forms.TextBox
    Friend WithEvents txtMessage_Agreement As System.Windows.Forms.TextBox
    Friend WithEvents lblMessage_Agreement As System.Windows.Forms.Label
    ''' <summary>
    ''' Ten power-bar panels, B1 to B5 and A1 to A5, with btnRefreshStopOrder declared in the middle
    ''' of the A series. The box panel, divider label, and the bid/ask labels complete the set.
    ''' </summary>
    Friend WithEvents panelPowerBarB5 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarB4 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarB3 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarB2 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarB1 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarA5 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarA4 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarA3 As System.Windows.Forms.Panel
    Friend WithEvents btnRefreshStopOrder As System.Windows.Forms.Button
    Friend WithEvents panelPowerBarA2 As System.Windows.Forms.Panel
    Friend WithEvents panelPowerBarA1 As System.Windows.Forms.Panel
    Friend WithEvents lblRecoveringOrder As System.Windows.Forms.Label
    ''' <summary>
    ''' These are the foreign-futures page selector and the default/user show and set buttons. The
    ''' user and default group boxes, gpBoxFF_UserDefine and gpBoxFF_Default, are declared further
    ''' down.
    ''' </summary>
    Friend WithEvents cboFF_Pages As System.Windows.Forms.ComboBox
    Friend WithEvents btnFF_ShowDefault As System.Windows.Forms.Button
    Friend WithEvents lblFF_Default As System.Windows.Forms.Label
    Friend WithEvents btnFF_ShowUser As System.Windows.Forms.Button
    Friend WithEvents btnFF_SetUser As System.Windows.Forms.Button
    ''' <summary>
    ''' The name of Button1 carries no meaning. Locate its use through its Handles clause rather
    ''' than its name.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblPowerBarsDividerLine As System.Windows.Forms.Label
    Friend WithEvents panelPowerBarBox As System.Windows.Forms.Panel
    ''' <summary>
    ''' Web service, order and local futures each have their own status button, panel and ToolTip. A
    ''' single ToolTip component can serve many controls, so separate instances are only needed when
    ''' each one requires different settings.
    ''' </summary>
    Friend WithEvents btnStatus_WebService As System.Windows.Forms.Button
    Friend WithEvents GB_ServerStopLoss As System.Windows.Forms.GroupBox
    Friend WithEvents btnStatus_Order As System.Windows.Forms.Button
    Friend WithEvents btnStatus_LocalFutures As System.Windows.Forms.Button
    Friend WithEvents ToolTip_statusLocalFutures As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip_statusOrder As System.Windows.Forms.ToolTip
    Friend WithEvents panelStatus_WebService As System.Windows.Forms.Panel
    Friend WithEvents panelStatus_Order As System.Windows.Forms.Panel
    Friend WithEvents ToolTip_statusWebService As System.Windows.Forms.ToolTip
    Friend WithEvents panelStatus_LocalFutures As System.Windows.Forms.Panel
    Friend WithEvents btnFF_LIFFE As System.Windows.Forms.Button
    ''' <summary>
    ''' This second System.Timers.Timer follows the same threading rule as timerRefresh. Its Elapsed
    ''' handler runs off the UI thread unless SynchronizingObject is set.
    ''' </summary>
    Friend WithEvents timerOpt_ChangeComponents As System.Timers.Timer
    Friend WithEvents btnOpt_Clear As System.Windows.Forms.Button
    Friend WithEvents chkSettings_ShowRatioBar As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip_AddTradeWin As System.Windows.Forms.ToolTip
    Friend WithEvents chkSettings_EnableMouseWheel As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' An ImageList only supplies images to controls that reference it, and nothing in these
    ''' declarations shows such a reference.
    ''' </summary>
    Friend WithEvents imageListTabMain As System.Windows.Forms.ImageList
    Friend WithEvents chkSettings_RecordTicks As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_EnableRealTimeChart As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_Update5BidAskClickOutstand As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_RealTimePositions As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' These are the OCO and AutoOCO function-key labels, remove buttons and grids. Each grid is
    ''' paired with the remove button of the same suffix.
    ''' </summary>
    Friend WithEvents lblFuncKey_AutoOCO As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblFuncKey_OCO As System.Windows.Forms.Label
    Friend WithEvents btnFuncKey_RemoveAutoOCO As System.Windows.Forms.Button
    Friend WithEvents btnFuncKey_RemoveOCO As System.Windows.Forms.Button
    Friend WithEvents fgFuncKey_AutoOCO As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents ToolTip_10Depth As System.Windows.Forms.ToolTip
    Friend WithEvents fgFuncKey_OCO As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents chkSettings_AdjustMHI As System.Windows.Forms.CheckBox
    Friend WithEvents tab20Depth As System.Windows.Forms.TabPage
    Friend WithEvents panel20PriceDepth_PowerBarContainer As System.Windows.Forms.Panel
    ''' <summary>
    ''' These are the foreign-futures position controls: equity and position grids, the average
    ''' account combo with its search and display buttons, a day-trade check box, an option/futures
    ''' combo, and indicator and line labels.
    ''' </summary>
    Friend WithEvents fgFFP_Equity As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents btnFFP_EquityShow As System.Windows.Forms.Button
    Friend WithEvents lblFFP_AvgAC As System.Windows.Forms.Label
    Friend WithEvents fgFFP_Position As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents btnFFP_AvgSearchAC As System.Windows.Forms.Button
    Friend WithEvents lblFFP_Equity As System.Windows.Forms.Label
    Friend WithEvents cboFFP_OptionFutures As System.Windows.Forms.ComboBox
    Friend WithEvents btnPopUp_EnterOrder As System.Windows.Forms.Button
    Friend WithEvents chkFFP_AvgDayTrade As System.Windows.Forms.CheckBox
    Friend WithEvents btnFFP_AvgDisplay As System.Windows.Forms.Button
    Friend WithEvents cboFFP_AvgAC As System.Windows.Forms.ComboBox
    Friend WithEvents lblForeignFuturesPositions As System.Windows.Forms.Label
    Friend WithEvents tabFFPositions As System.Windows.Forms.TabPage
    ''' <summary>
    ''' This nested TabControl separates local order lists from foreign ones. The FF-suffixed order
    ''' fields after it mirror the local order fields name for name.
    ''' </summary>
    Friend WithEvents tabOrderType As System.Windows.Forms.TabControl
    Friend WithEvents tabOrderType_Local As System.Windows.Forms.TabPage
    Friend WithEvents tabOrderType_Foreign As System.Windows.Forms.TabPage
    Friend WithEvents fgOrder_Done As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents AxSSTabOrder_NotDoneFF As AxTabDlg.AxSSTab
    Friend WithEvents panelOrder_NotifyOutstandingFF As System.Windows.Forms.Panel
    Friend WithEvents panelOrder_NotifyPendingFF As System.Windows.Forms.Panel
    Friend WithEvents lblClientName As System.Windows.Forms.Label
    Friend WithEvents btnOrder_PrintFF As System.Windows.Forms.Button
    Friend WithEvents fgOrder_NotDoneFF As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents fgOrder_DoneFF As AxVSFlex7N.AxVSFlexGrid
    Friend WithEvents txtOrder_ACFF As System.Windows.Forms.TextBox
    Friend WithEvents btnOrderFF As System.Windows.Forms.Button
    Friend WithEvents AxSSTabOrder_DoneFF As AxTabDlg.AxSSTab
    Friend WithEvents chkOrder_DoneOnlyFF As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrder_ACFF As System.Windows.Forms.CheckBox
    Friend WithEvents chkOrder_MyOrderOnlyFF As System.Windows.Forms.CheckBox
    Friend WithEvents lblOrder_CountFF As System.Windows.Forms.Label
    Friend WithEvents btnFF_OSE As System.Windows.Forms.Button
    Friend WithEvents gpBoxFF_Default As System.Windows.Forms.GroupBox
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents gpBoxFF_UserDefine As System.Windows.Forms.GroupBox
    Friend WithEvents lblFFP_notTradable As System.Windows.Forms.Label
    Friend WithEvents lblFFP_FFAC As System.Windows.Forms.Label
    Friend WithEvents lblFFP_Line1 As System.Windows.Forms.Label
    Friend WithEvents lblFFP_Line2 As System.Windows.Forms.Label
    Friend WithEvents lblEnterOrder_FFIndicator As System.Windows.Forms.Label
    Friend WithEvents lblFFP_FFIndicator As System.Windows.Forms.Label
    Friend WithEvents lblEnterOrder_NotAllowed As System.Windows.Forms.Label
    ''' <summary>
    ''' These are the default-market combo for foreign futures and its not-tradable label. A second
    ''' not-tradable label, lblFFP_notTradable, exists separately for the positions tab.
    ''' </summary>
    Friend WithEvents cboFF_DefaultMarket As System.Windows.Forms.ComboBox
    Friend WithEvents lblFF_notTradable As System.Windows.Forms.Label
    Friend WithEvents btn20PriceDepth_Remove As System.Windows.Forms.Button
    Friend WithEvents btn20PriceDepth_Connect As System.Windows.Forms.Button
    ''' <summary>
    ''' Chart, pull-all, eject, percent, stock-prompt and the remaining buttons and labels are
    ''' declared without any grouping. Each one's behaviour lives only in whatever handler its
    ''' Handles clause binds.
    ''' </summary>
    Friend WithEvents ButBasFutChart As System.Windows.Forms.Button
    Friend WithEvents btnOrder_PullAll As System.Windows.Forms.Button
    Friend WithEvents BtnEject As System.Windows.Forms.Button
    Friend WithEvents Lab_Percent As System.Windows.Forms.Label
    Friend WithEvents txtSettings_PromptPrice_Stock As System.Windows.Forms.TextBox
    Friend WithEvents chkSettings_Prompt_Stock As System.Windows.Forms.CheckBox
    Friend WithEvents chkSettings_Update5BidAskClickDone As System.Windows.Forms.CheckBox
    Friend WithEvents btn_FFChartShow As System.Windows.Forms.Button
    Friend WithEvents btnMarginTable As System.Windows.Forms.Button
    Friend WithEvents btnMarketData_ShowDefault2 As System.Windows.Forms.Button
    Friend WithEvents butRecFFPrice As System.Windows.Forms.Button
    Friend WithEvents ButStopFFPrice As System.Windows.Forms.Button
    Friend WithEvents LabUpdateTimeTitle As System.Windows.Forms.Label
    Friend WithEvents Label_Panel As System.Windows.Forms.Label
    Friend WithEvents LabUpdateTime As System.Windows.Forms.Label
    Friend WithEvents ButAdvFutChart As System.Windows.Forms.Button
    Friend WithEvents btnFastTrade As System.Windows.Forms.Button
    Friend WithEvents btnAdd10DepthPrice As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "

    ' Required for Windows Form Designer support
    Private components As System.ComponentModel.IContainer

#End Region

    ' 初始化窗口后的flag
    Private isFormInitializing As Boolean

    ' formClosing的flag
    Public isFormClosing As Boolean

    ''' <summary>
    ''' A Boolean field starts as False in VB until it is assigned, so any logic that reads it
    ''' before assignment sees False.
    ''' </summary>
    Private _useTicks As Boolean

    ''' <summary>
    ''' These are held as fields rather than locals, so whatever callback instances are assigned
    ''' stay reachable for as long as the form object is.
    ''' </summary>
    Private SLSFieldUpdateCallBack As UpdateCallBack
    Private SLSStatusUpdateCallBack As StatusCallBack

    ' Added behavior to keep track of tabPage indexes to stop them from jumbling.
    Private tabPagesIndexTable As System.Collections.Hashtable

End Class
