' Shared colour values and a month-name table for the application's forms and grids live in a
' module, so any code can read them without qualification. Many shades appear twice: as Integer
' values packed in OLE order (blue in the high byte, red in the low byte) and as Drawing.Color
' values built with FromArgb(alpha, red, green, blue). Only the Integer entries are Const. The
' Color, Object, UInteger and array entries are ordinary public fields that any caller can
' reassign.
Option Strict On
Option Explicit On
Module modGlobalConstants
    
    Public Const constAOValue As Integer = 99999

    ''' <summary>
    ''' 11789567 is hex B3E4FF, so in OLE order it holds blue 179, green 228 and red 255, the same
    ''' shade as constColorRow.
    ''' </summary>
    Public Const constRowColour As Integer = 11789567
    Public Const constBlack As Integer = 0
    Public Const constWhite As Integer = 16777215
    ''' <summary>
    ''' 16384 is hex 4000, a green byte of 64 with no red or blue. constBlue's 12582912 is hex
    ''' C00000, which is blue 192, and constRed's 192 sits in the low red byte alone.
    ''' </summary>
    Public Const constGreen As Integer = 16384
    Public Const constBlue As Integer = 12582912
    Public Const constRed As Integer = 192
    ''' <summary>
    ''' 65535 is hex FFFF, which is full red plus full green.
    ''' </summary>
    Public Const constYellow As Integer = 65535

    Public Const constOptionRowColour2 As Integer = 14152191
    Public Const constMHIBidAskFontColour As Integer = 96

    '' 0xFEE9E4
    Public Const constCalHSIColour As Integer = 16706020

    '' 0xFBFACC
    Public Const constChartColour As Integer = 13433595
    Public constColorRow As Drawing.Color = Drawing.Color.FromArgb(255, 255, 228, 179)
    Public constColorRowFF As Drawing.Color = Drawing.Color.FromArgb(255, 255, 255, 192)
    Public constColorContractBuy As Drawing.Color = Drawing.Color.FromArgb(255, 255, 192, 192)
    Public constColorContractBuyFF As Drawing.Color = Drawing.Color.FromArgb(255, 255, 221, 238)

    Public constColorContractSell As Drawing.Color = Drawing.Color.FromArgb(255, 255, 255, 192)
    Public constColorContractSellFF As Drawing.Color = Drawing.Color.FromArgb(255, 255, 255, 240)

    Public constColorContractFail As Drawing.Color = Drawing.Color.FromArgb(255, 192, 192, 192)
    Public constColorContractPendingWithdraw As Drawing.Color = Drawing.Color.FromArgb(255, 224, 224, 224)
    Public constColorChartColor As Drawing.Color = Drawing.Color.FromArgb(255, 251, 250, 204)
    ''' <summary>
    ''' This matches constCalHSIColour, since hex FEE9E4 read in OLE order gives blue 254, green 233
    ''' and red 228.
    ''' </summary>
    Public constColorCalHSI As Drawing.Color = Drawing.Color.FromArgb(255, 228, 233, 254)
    Public constColorOptionRow As Drawing.Color = Drawing.Color.FromArgb(255, 255, 241, 215)
    Public constColorMHIBidAskFontColor As Drawing.Color = Drawing.Color.FromArgb(255, 0, 0, 96)
    Public constColorFuturesAccountFF As Drawing.Color = Drawing.Color.FromArgb(255, 255, 238, 187)

    Public constColorFFButtonDisableColor As Drawing.Color = Drawing.Color.FromArgb(255, 240, 240, 240)

    ''' <summary>
    ''' This is the same shade as constColorRow but typed Object, so reading it as a Color needs an
    ''' explicit cast under Option Strict.
    ''' </summary>
    Public constRowColor As Object = Drawing.Color.FromArgb(255, 255, 228, 179)
    Public constBidColour As Object = Drawing.Color.FromArgb(255, 255, 200, 200)
    Public constAskColour As Object = Drawing.Color.FromArgb(255, 200, 200, 255)

    Public constForeignFuturesColor As Drawing.Color = Drawing.Color.LightCyan

    ''Connection Status Bar
    Public constWebServiceOKColour As Drawing.Color = Drawing.Color.Chartreuse
    Public constWebServiceFailColour As Drawing.Color = Drawing.Color.Red
    Public constWebServiceNotReadyColour As Drawing.Color = Drawing.Color.LightBlue

    ''' <summary>
    ''' The WDS status uses Yellow for not ready where the web-service status uses LightBlue, while
    ''' the OK and fail colours are the same.
    ''' </summary>
    Public constWDSOKColour As Drawing.Color = Drawing.Color.Chartreuse
    Public constWDSFailColour As Drawing.Color = Drawing.Color.Red
    Public constWDSNotReadyColour As Drawing.Color = Drawing.Color.Yellow


    '' ===========================================
    '' VB colours
    '' ===========================================
    Public vbred As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.Red))
    ''' <summary>
    ''' ColorTranslator.ToOle packs red in the low byte, so vbred above is 255 and vbblue is
    ''' 16711680. vbgreen and vbyellow take DarkGreen and LightYellow rather than the pure colours.
    ''' </summary>
    Public vbblack As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.Black))
    Public vbblue As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.Blue))
    Public vbgreen As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.DarkGreen))
    Public vbpurple As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.Purple))
    Public vbyellow As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.LightYellow))
    Public vbwhite As UInteger = Convert.ToUInt32(Drawing.ColorTranslator.ToOle(Drawing.Color.White))

    ''' <summary>
    ''' Index 0 is January, so month number m reads as monthString(m - 1). An index outside 0 to 11
    ''' throws IndexOutOfRangeException.
    ''' </summary>
    Public monthString() As String = {"Jan", "Feb", "Mar", "Apr", "May", "Jun", _
                                                "Jul", "Aug", "Sep", "Oct", "Nov", "Dec"}
End Module
