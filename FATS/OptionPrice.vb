' Prices options with the Black-Scholes formula, computes delta, gamma and vega, and finds implied
' volatility by an iterative bracket search. OPriceBS and calDGVBS read shared state: underlying
' price SP, strike XP and time to expiry tDbl in years. impliedVolatility sets that state, so the
' pricing functions depend on it having run first, and all callers share the same inputs.
' Instances only carry Delta, Gamma and Vega results.
Option Strict Off
Option Explicit On
Imports System.Math

Public Class OptionPrice
    Public Gamma As Double
    Public Delta As Double
    Public Vega As Double

    ''' <summary>
    ''' Annual continuously compounded rate used for discounting and in d1; it defaults to 0.03,
    ''' that is 3%.
    ''' </summary>
    Public Shared optionInterestRate As Double = 0.03

    Private Shared SP As Double
    Private Shared XP As Double
    Private Shared sigma As Double
    Private Shared tDate As Date
    Private Shared tDbl As Double
    Private Shared dt As Double

    ''' <summary>
    ''' Upper bound of the volatility search. It must be set to a positive value before
    ''' impliedVolatility runs, because OPriceBS returns 0 for a non-positive sigma.
    ''' </summary>
    Public Shared ImpVolUpperLimit As Double

    Private Const DayofYear As Integer = 365
    Private Shared Df As Double
    Private tmpDelta As Double
    Private tmpGamma As Double

    ''' <summary>
    ''' Coefficients of the five-term polynomial approximation of the standard normal CDF used in
    ''' CND.
    ''' </summary>
    Private Const a1 As Double = 0.31938153
    Private Const a2 As Double = -0.356563782
    Private Const a3 As Double = 1.781477937
    Private Const a4 As Double = -1.821255978
    Private Const a5 As Double = 1.330274429

    Public Shared Sub initInterestRate(ByVal rawString As String)
        Try
            ' Unparseable text falls back to the 0.03 default rather than keeping a prior value.
            optionInterestRate = CDbl(rawString)
        Catch ex As Exception
            optionInterestRate = 0.03
        End Try
    End Sub

    Public Shared Sub OPInitialize(ByVal iStartDate As Date)
        ' tDbl is the number of calendar days from iStartDate to the shared tDate divided by 365,
        ' e.g. 73 days gives 0.2 years. A start on or after tDate gives tDbl <= 0, which makes the
        ' pricing functions return 0.
        tDbl = DateDiff("d", iStartDate, tDate, vbSunday, vbFirstJan1) / DayofYear

    End Sub

    Private Shared Function CND(ByVal x As Double) As Double
        On Error GoTo L0
        Dim L As Double
        Dim k As Double
        Dim tmp As Double

        ' Works on |x| and reflects using N(-x) = 1 - N(x). For x >= 0 it returns 1 minus the
        ' tail, otherwise the tail itself. E.g. x = 0 gives k = 1 and a result of about 0.5.
        L = Abs(x)
        k = 1 / (1 + 0.2316419 * L)
        tmp = 0.39894228 * Exp(-L * L * 0.5) * (a1 * k + a2 * k ^ 2 + a3 * k ^ 3 + a4 * k ^ 4 + a5 * k ^ 5)
        If x >= 0 Then
            CND = 1 - tmp
        Else
            CND = tmp
        End If
        Exit Function

L0:
        CND = 0
    End Function

    Public Shared Function OPriceBS(ByVal CallPut As String, ByVal lSigma As Double) As Double
        On Error GoTo L0
        Dim d1 As Double
        Dim d2 As Double
        Dim tmp As Double
        Dim IntCost As Double

        ' Any non-positive input yields 0 rather than a price. A valid call also overwrites the
        ' shared sigma.
        If SP > 0 And XP > 0 And lSigma > 0 And tDbl > 0 Then
            sigma = lSigma
            tmp = sigma * Sqrt(tDbl)
            ' d1 = (ln(S/K) + (r + sigma^2/2)T) / (sigma*sqrt T) and d2 = d1 - sigma*sqrt T. A
            ' call is S N(d1) - K e^-rT N(d2); any CallPut other than "C" is priced as a put, K
            ' e^-rT N(-d2) - S N(-d1).
            d1 = (Log(SP / XP) + (optionInterestRate + (sigma * sigma) / 2) * tDbl) / tmp
            d2 = d1 - tmp
            IntCost = Exp(-optionInterestRate * tDbl)

            If CallPut = "C" Then
                OPriceBS = SP * CND(d1) - XP * IntCost * CND(d2)
            Else
                OPriceBS = XP * IntCost * CND(-d2) - SP * CND(-d1)
            End If
        Else
            OPriceBS = 0
        End If
        Exit Function

L0:
        OPriceBS = 0
    End Function 'OPriceBS

    Public Shared Function calDGVBS(ByVal CallPut As String, ByVal lSigma As Double) As OptionPrice
        On Error GoTo L0
        Dim d1 As Double
        Dim d2 As Double
        Dim tmp As Double
        Dim tmpdensity As Double
        Dim IntCost As Double

        ' The result object is created first so the handler at L0 can zero its fields.
        calDGVBS = New OptionPrice
        If SP > 0 And XP > 0 And lSigma > 0 And tDbl > 0 Then
            sigma = lSigma
            tmp = sigma * Sqrt(tDbl)
            d1 = (Log(SP / XP) + (optionInterestRate + (sigma * sigma) / 2) * tDbl) / tmp
            ' This is the standard normal density at d1. Gamma and vega are the same for calls and
            ' puts; only delta differs, and a put's delta is -N(-d1).
            tmpdensity = 0.39894228 / Exp(0.5 * d1 * d1)
            If CallPut = "C" Then
                calDGVBS.Delta = CND(d1)
            Else
                calDGVBS.Delta = -1 * CND(-d1)
            End If
            calDGVBS.Gamma = tmpdensity / (SP * sigma * Sqrt(tDbl))
            calDGVBS.Vega = SP * tmpdensity * Sqrt(tDbl)
        Else
            calDGVBS.Delta = 0
            calDGVBS.Gamma = 0
            calDGVBS.Vega = 0
        End If
        Exit Function

L0:
        calDGVBS.Delta = 0
        calDGVBS.Gamma = 0
        calDGVBS.Vega = 0
    End Function

    ''' <summary>
    ''' Inverts OPriceBS for sigma between 0.01 and ImpVolUpperLimit. As a side effect it sets the
    ''' shared SP, XP, tDate and tDbl, the last from todayDate, which later OPriceBS or calDGVBS
    ''' calls then use.
    ''' </summary>
    Public Shared Function impliedVolatility(ByVal iSP As Double, ByVal iXP As Double, ByVal iCP As String, ByVal iTDate As Date, ByVal iPrice As Double) As Double
        Dim lowSigma As Double
        Dim upSigma As Double
        Dim upPrice As Double
        Dim lowPrice As Double
        Dim midPrice As Double
        Dim midSigma As Double
        Dim accuHilow As Long
        Dim bContinue As Boolean
        Dim upAdj As Double
        Dim lowAdj As Double
        Dim midAdj As Double
        Dim iAdj As Double

        ' Initial value
        lowSigma = 0.01
        upSigma = ImpVolUpperLimit

        ' Assign the value to global parameter
        SP = iSP
        XP = iXP
        tDate = iTDate
        OPInitialize(todayDate)
        lowPrice = OPriceBS(iCP, lowSigma)
        lowAdj = Abs(lowPrice)
        upPrice = OPriceBS(iCP, upSigma)
        upAdj = Abs(upPrice)
        iAdj = Abs(iPrice)

        ' A target outside the prices at the two sigma bounds returns 0, e.g. low price 1, upper
        ' 20 and target 25 give (1-25)*(25-20) = -120. A target equal to either end gives 0, and
        ' the search proceeds.
        If (lowPrice - iPrice) * (iPrice - upPrice) < 0 Then
            impliedVolatility = 0
        Else
            bContinue = True
            ' The search runs at most 50 iterations. If none lands within tolerance, the function
            ' returns its default value of 0.
            While accuHilow < 50 And bContinue
                accuHilow += 1
                If lowAdj > 1 And upAdj > 1 Then
                    ' When both end prices exceed 1 and neither is within 0.1% of the target,
                    ' sigma is interpolated by each end's price distance; otherwise the step is a
                    ' bisection. E.g. sigma 0.1 at price 5 and 0.5 at price 15, with a target of
                    ' 10, give (0.5*5 + 0.1*5)/10 = 0.3.
                    If (Abs((lowAdj - iAdj) / iAdj) > 0.001) And (Abs((upAdj - iAdj) / iAdj) > 0.001) Then
                        midSigma = (upSigma * Abs(lowAdj - iAdj) + lowSigma * Abs(upAdj - iAdj)) / (Abs(lowAdj - iAdj) + Abs(upAdj - iAdj))
                    Else
                        midSigma = (lowSigma + upSigma) / 2
                    End If
                Else
                    midSigma = (lowSigma + upSigma) / 2
                End If

                midPrice = OPriceBS(iCP, midSigma)
                midAdj = Abs(midPrice)

                ' The search converges when the relative price error is below 5e-9.
                If Abs((midAdj - iAdj) / iAdj) < 0.000000005 Then
                    impliedVolatility = midSigma
                    bContinue = False
                Else
                    ' Keeps the bracket around the target: if the mid price lies on the same side
                    ' of the target as the low end, it replaces the low end; otherwise it replaces
                    ' the upper end.
                    If (lowPrice - iPrice) * (midPrice - iPrice) > 0 Then
                        lowSigma = midSigma
                        lowPrice = midPrice
                        lowAdj = midAdj
                    Else
                        upSigma = midSigma
                        upPrice = midPrice
                        upAdj = midAdj
                    End If
                End If
            End While
        End If
    End Function
End Class
