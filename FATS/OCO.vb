' Describes an OCO setup: a trigger condition, a main order and a paired OCO leg with limit, stop
' and stop-limit prices. ToString writes the fields as one comma-separated line and parse reads
' such a line back, so the two must keep the same field order. Each new instance takes its key
' from a shared counter.
Option Strict Off
Option Explicit On

Public Class OCO
    ' Primary Informations
    Public contract As String = ""
    Public accountCode As String = ""
    Public AECode As String = ""

    ' Hidden Informations
    Public futuresType As String = ""

    ' Condition on which price must occur before OCO is activated
    Public conditionPriceType As Short = 0
    Public conditionCompare As Short = 0
    Public conditionPrice As Double = 0

    ' Main Order
    Public MORefNo As Long = 0
    Public MOPriceType As Short = 0
    Public MOAdjustment As Double = 0
    Public MOPrice As Double
    Public MOOrderQty As Long = 0
    Public MOFilledQty As Long = 0
    Public MOSide As Short = 0

    ' OCO
    Public OCOSide As Short = 0
    Public OCOLimitPrice As Double = 0
    Public OCOStopPrice As Double = 0
    Public OCOStopLimitPrice As Double = 0

    Public status As String = ""

    ''' <summary>
    ''' The counter is shared across all instances and never reset here. Each New() increments it,
    ''' so keys run 1, 2, 3... in creation order within the process.
    ''' </summary>
    Private Shared OCOCount As Integer = 0
    Public key As String

    Public Const DELIMITER As String = ","

    Sub New()
        OCOCount += 1
        ' The Integer converts implicitly to the String key under Option Strict Off, e.g. the
        ' third instance gets "3".
        key = OCOCount
    End Sub

    Public Function generateKey() As String
        Return key
    End Function

    ''' <summary>
    ''' Emits 18 fields separated by 17 delimiters, in the order parse expects. futuresType is not
    ''' written, and MORefNo is written but parse discards it.
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim sb As New Text.StringBuilder
        sb.Append(contract)
        sb.Append(DELIMITER)
        sb.Append(accountCode)
        sb.Append(DELIMITER)
        sb.Append(AECode)
        sb.Append(DELIMITER)

        sb.Append(conditionPriceType)
        sb.Append(DELIMITER)
        sb.Append(conditionCompare)
        sb.Append(DELIMITER)
        sb.Append(conditionPrice)
        sb.Append(DELIMITER)

        sb.Append(MORefNo)
        sb.Append(DELIMITER)
        sb.Append(MOPriceType)
        sb.Append(DELIMITER)
        sb.Append(MOAdjustment)
        sb.Append(DELIMITER)
        sb.Append(MOPrice)
        sb.Append(DELIMITER)
        sb.Append(MOOrderQty)
        sb.Append(DELIMITER)
        sb.Append(MOFilledQty)
        sb.Append(DELIMITER)
        sb.Append(MOSide)
        sb.Append(DELIMITER)

        sb.Append(OCOSide)
        sb.Append(DELIMITER)
        sb.Append(OCOLimitPrice)
        sb.Append(DELIMITER)
        sb.Append(OCOStopPrice)
        sb.Append(DELIMITER)
        sb.Append(OCOStopLimitPrice)
        sb.Append(DELIMITER)

        sb.Append(status)

        Return sb.ToString
    End Function

    Public Sub parse(ByVal s As String)
        ' Splits on the comma alone, so a comma inside a text field shifts the count. A line that
        ' does not have exactly 18 parts is ignored entirely, leaving all fields as they were.
        Dim sarr() As String = s.Split(DELIMITER)
        If sarr.Length = 18 Then
            contract = sarr(0)
            accountCode = sarr(1)
            AECode = sarr(2)
            ' These conversions are not guarded. Bad text throws to the caller after the earlier
            ' fields have already been assigned.
            conditionPriceType = CShort(sarr(3))
            conditionCompare = CShort(sarr(4))
            conditionPrice = CDbl(sarr(5))
            ' sarr(6), the saved reference number, is skipped. A parsed entry always starts with
            ' MORefNo 0 and status "P", whatever status was stored.
            MORefNo = 0
            MOPriceType = CShort(sarr(7))
            MOAdjustment = CDbl(sarr(8))
            MOPrice = CDbl(sarr(9))
            MOOrderQty = CLng(sarr(10))
            MOFilledQty = CLng(sarr(11))
            MOSide = CShort(sarr(12))
            OCOSide = CShort(sarr(13))
            OCOLimitPrice = CDbl(sarr(14))
            OCOStopPrice = CDbl(sarr(15))
            OCOStopLimitPrice = CDbl(sarr(16))
            status = "P"

            ' futuresType is derived from the contract's trade type: "L" for HSIOF or MHIOF, and
            ' "F" for MCHOF. Other types leave it at its previous value, which is empty for a new
            ' instance.
            Dim contractType As Integer = ContractInformation.getContractTradeType(contract)
            If contractType = AMSType.HSIOF OrElse contractType = AMSType.MHIOF Then
                futuresType = "L"
            ElseIf contractType = AMSType.MCHOF Then
                futuresType = "F"
            End If
        End If

    End Sub

End Class
