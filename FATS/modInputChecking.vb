''' <summary>
''' Filters single typed keys by their character code: each *Only function returns the code it
''' allows, upper-casing letters in AlphaCDigitOnly, and returns 0 for any other key, while the is*
''' functions test one character for Enter, Backspace or a sign. The functions keep no state, so
''' calls can come in any order.
''' </summary>
Module modInputChecking
    Public Function PosIntOnly(ByVal tKeyAscii As Integer) As Integer

        ' Returns the key unchanged when allowed and 0 otherwise. 48-57 are '0'-'9' and Keys.Back
        ' is 8.
        If (tKeyAscii >= 48 And tKeyAscii <= 57) Or tKeyAscii = System.Windows.Forms.Keys.Back Then
            PosIntOnly = tKeyAscii
        Else
            PosIntOnly = 0
        End If

    End Function

    Public Function IntOnly(ByVal tKeyAscii As Integer) As Integer
        ' 45 is '-', accepted at any position because only the single key is seen.
        If (tKeyAscii >= 48 And tKeyAscii <= 57) Or tKeyAscii = System.Windows.Forms.Keys.Back Or tKeyAscii = 45 Then
            IntOnly = tKeyAscii
        Else
            IntOnly = 0
        End If

    End Function

    ''' <summary>
    ''' Each key is checked alone, so several dots can pass in one entry, for example "1.2.3".
    ''' </summary>
    Public Function DigitDOnly(ByVal tKeyAscii As Integer) As Integer
        ' 46 is '.', and Enter is 13.
        If (tKeyAscii >= 48 And tKeyAscii <= 57) Or tKeyAscii = System.Windows.Forms.Keys.Back Or tKeyAscii = System.Windows.Forms.Keys.Enter Or tKeyAscii = 46 Then
            DigitDOnly = tKeyAscii
        Else
            DigitDOnly = 0
        End If
    End Function

    Public Function AlphaCDigitOnly(ByVal tKeyAscii As Integer) As Integer
        ' 65-90 are 'A'-'Z', which pass unchanged.
        If tKeyAscii >= 65 And tKeyAscii <= 90 Then
            AlphaCDigitOnly = tKeyAscii
        ElseIf tKeyAscii >= 97 And tKeyAscii <= 122 Then
            ' Lower case becomes upper case; for example, 'a' 97 becomes 'A' 65.
            AlphaCDigitOnly = tKeyAscii - 32
        ElseIf (tKeyAscii >= 48 And tKeyAscii <= 57) Or tKeyAscii = System.Windows.Forms.Keys.Back Or tKeyAscii = System.Windows.Forms.Keys.Enter Then
            ' Enter passes here and in DigitDOnly, but PosIntOnly and IntOnly turn it into 0.
            AlphaCDigitOnly = tKeyAscii
        Else
            AlphaCDigitOnly = 0
        End If
    End Function

    Public Function isEnter(ByRef c As Char) As Boolean
        ' Keys.Enter is 13, a carriage return, so a line feed, 10, gives False.
        If Convert.ToInt32(c) = CInt(Keys.Enter) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function isBackspace(ByRef c As Char) As Boolean
        ' Keys.Back is 8, the backspace character code.
        If Convert.ToInt32(c) = CInt(Keys.Back) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function isPlusOrMinus(ByRef c As Char) As Boolean
        ' 43 is '+' and 45 is '-'.
        If Convert.ToInt32(c) = 43 Or Convert.ToInt32(c) = 45 Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
