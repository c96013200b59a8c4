''' <summary>
''' Prices European options under Black-Scholes, computes their Greeks and backs out implied
''' volatility, using module-level state rather than parameters. Callers set SP, XP and tDate, call
''' OPInitialize to turn the date gap into years in tDbl, then call OPriceBS or calDGVBS, which
''' share the CND normal-distribution approximation. impliedVolatility runs that whole sequence
''' itself, so it overwrites SP, XP, tDate and tDbl for any later caller. Invalid inputs or runtime
''' errors make these routines yield 0 rather than raise.
''' </summary>
Module modOptionPrice
    Public SP, XP As Double
    Private sigma As Double
    Public tDate As Date
    Private tDbl As Double
    Private dt As Double
    Public Const DayofYear As Integer = 365
    Public optionInterestRate As Double = 0.03  'Change it as you wish  interest rate
    Private Df As Double

    Private Const a1 As Double = 0.31938153
    Private Const a2 As Double = -0.356563782
    Private Const a3 As Double = 1.781477937
    Private Const a4 As Double = -1.821255978
    Private Const a5 As Double = 1.330274429

    ''' <summary>
    ''' Any string that CDbl cannot convert resets the rate to 0.03 instead of leaving the previous
    ''' value.
    ''' </summary>
    Public Sub initInterestRate(ByVal rawString As String)
        Try
            optionInterestRate = CDbl(rawString)
        Catch ex As Exception
            optionInterestRate = 0.03
        End Try
    End Sub
    ''' <summary>
    ''' tDbl is the calendar-day gap from iStartDate to tDate over 365, so 73 days gives 0.2 years;
    ''' a start on or after tDate gives tDbl &lt;= 0, which makes pricing return 0.
    ''' </summary>
    Public Sub OPInitialize(ByVal iStartDate As Date)
        tDbl = DateDiff("d", iStartDate, tDate) / DayofYear
    End Sub

    ''' <summary>
    ''' Polynomial approximation of the standard normal cumulative probability, computed on |x| and
    ''' mirrored for negative x, so CND(-x) = 1 - CND(x).
    ''' </summary>
    Private Function CND(ByVal x As Double) As Double
        On Error GoTo err

        Dim L As Double
        Dim K As Double
        
        L = Math.Abs(x)
        K = 1 / (1 + 0.2316419 * L)
        CND = 1.0# - 0.3989422804 * Math.Exp(-0.5 * L * L) * (a1 * K + _
            a2 * (K ^ 2) + a3 * (K ^ 3) + a4 * (K ^ 4) + a5 * (K ^ 5))
        
        If x < 0.0# Then
            CND = 1.0 - CND
        End If
        
        Exit Function
        
err:
        CND = 0
    End Function
    
    Public Function OPriceBS(ByVal CallPut As String, ByVal lSigma As Double) As Double
        On Error GoTo Err
        
        Dim d1 As Double
        Dim d2 As Double
        
        'SP : Stock Price
        'XP : Strike Price
        'tDbl : Time to expiry expressed in years
        'optionInterestRate: Risk free interest rate
        'lSigma : annual volatility
        Dim v As Double
        ' An expired option, zero time or zero volatility would divide by zero in d1, so all such
        ' cases price at 0.
        If SP > 0 And XP > 0 And lSigma > 0 And tDbl > 0 Then
            sigma = lSigma
            v = sigma * Math.Sqrt(tDbl)
            d1 = (Math.Log(SP / XP) + (optionInterestRate + sigma ^ 2 / 2) * tDbl) / v
            d2 = d1 - v

            ' Only "C" selects a call; any other string, including lowercase "c", prices a put.
            If CallPut = "C" Then
                OPriceBS = SP * CND(d1) - XP * Math.Exp(-optionInterestRate * tDbl) * CND(d2)
            Else
                OPriceBS = XP * Math.Exp(-optionInterestRate * tDbl) * CND(-d2) - SP * CND(-d1)
            End If
        Else
            OPriceBS = 0
        End If
        
        Exit Function
Err:
        OPriceBS = 0
    End Function
 
    Public Delta, Gamma, Vega As Double
    Private tmpDelta, tmpGamma As Double
    Public Sub calDGVBS(ByVal CallPut As String, ByVal lSigma As Double)
        On Error GoTo Err
        
        Dim v, d1, n As Double
        
        'SP : Stock Price
        'XP : Strike Price
        'tDbl : Time to expiry expressed in years
        'optionInterestRate: Risk free interest rate
        'lSigma : annual volatility
        
        If SP > 0 And XP > 0 And lSigma > 0 And tDbl > 0 Then
            
            sigma = lSigma
            v = sigma * Math.Sqrt(tDbl)
            d1 = (Math.Log(SP / XP) + (optionInterestRate + sigma ^ 2 / 2) * tDbl) / v
            ' n is the standard normal density at d1, shared by Gamma and Vega.
            n = 0.3989422804 / Math.Exp(0.5 * d1 * d1)

            'Delta
            If CallPut = "C" Then
                Delta = CND(d1)
            Else
                ' The put delta equals the call delta minus 1, so it lies between -1 and 0.
                Delta = -1 * CND(-d1)
            End If
            
            'Gamma
            Gamma = n / (SP * sigma * Math.Sqrt(tDbl))
            
            'Vega
            Vega = SP * n * Math.Sqrt(tDbl)

        Else
            Delta = 0
            Gamma = 0
            Vega = 0
        End If
        
        Exit Sub
Err:
        Delta = 0
        Gamma = 0
        Vega = 0
    End Sub
    Public Function impliedVolatility(ByVal iSP As Double, ByVal iXP As Double, ByVal iCP As String, ByVal iTDate As Date, ByVal iPrice As Double) As Double
        Dim f_tmp1, f_tmp2, f_tmp3, f_tmp4 As Double
        Dim sigma_tmp1 As Double = 0.01
        ' The search brackets volatility between 1% and 99%, so targets outside that range are not
        ' found.
        Dim sigma_tmp2 As Double = 0.99

        SP = iSP
        XP = iXP
        tDate = iTDate
        ' Time to expiry is measured from todayDate to iTDate through the shared tDbl.
        OPInitialize(todayDate)

        f_tmp1 = OPriceBS(iCP, sigma_tmp1)
        f_tmp2 = Math.Abs(f_tmp1)
        f_tmp4 = OPriceBS(iCP, sigma_tmp2)
        f_tmp3 = Math.Abs(f_tmp4)
        Dim flag As Boolean
        Dim ctr As Long
        Dim sigma_tmp As Double
        '''Ensure accurate +/-
        Dim absPrice As Double = Math.Abs(iPrice)

        '''If this pair of sigmas cannot guarantee the price in the interval f[sigma_tmp1, sigma_tmp2], return
        If ((f_tmp1 - iPrice) * (iPrice - f_tmp4) < 0) Then
            impliedVolatility = 0
            Exit Function
        End If
        '''Binary searching
        flag = True
        ' After 50 steps without convergence the loop ends and the function returns its default 0.
        While ctr < 50 And flag
            ctr = ctr + 1
            '''Try sigma_tmp using the smart algorithm
            If f_tmp2 > 1 And f_tmp3 > 1 Then
                If Math.Abs((f_tmp2 - absPrice) / absPrice) > 0.001 And Math.Abs((f_tmp3 - absPrice) / absPrice) > 0.001 Then
                    ' Linear interpolation between the bracket ends: with prices 2 and 6 at 0.01
                    ' and 0.99 and a target of 5, sigma = (0.99*3 + 0.01*1)/4 = 0.745.
                    sigma_tmp = (sigma_tmp2 * Math.Abs(f_tmp2 - absPrice) + _
                             sigma_tmp1 * Math.Abs(f_tmp3 - absPrice)) / (Math.Abs(f_tmp2 - absPrice) + Math.Abs(f_tmp3 - absPrice))
                Else
                    sigma_tmp = (sigma_tmp1 + sigma_tmp2) / 2
                End If
            Else
                sigma_tmp = (sigma_tmp1 + sigma_tmp2) / 2
            End If
            Dim lPrice As Double
            lPrice = OPriceBS(iCP, sigma_tmp)
            Dim f_price As Double
            f_price = Math.Abs(lPrice)
            ' Converged when the relative price error is below 5e-9.
            If Math.Abs((f_price - absPrice) / absPrice) < 0.000000005 Then
                '''If the difference of f_price and iPrice is small enough, return the sigma_tmp
                impliedVolatility = sigma_tmp
                flag = False
            Else
                '''Continue changing the interval
                If (f_tmp1 - iPrice) * (lPrice - iPrice) > 0 Then
                    sigma_tmp1 = sigma_tmp
                    f_tmp1 = lPrice
                    f_tmp2 = f_price
                Else
                    sigma_tmp2 = sigma_tmp
                    f_tmp4 = lPrice
                    f_tmp3 = f_price
                End If

            End If
        End While
    End Function

End Module
