''' <summary>
''' Keeps account records in shared Collections keyed by account code, one for local codes and one
''' for FF codes, and answers lookups on them. Each lookup turns a key-not-found exception into a
''' default result ("-", Nothing, False or an empty string). Foreign lookups first map the FF code
''' to a local code, then search the local collection. The shared collections are declared without
''' New, so they must be assigned and filled before any lookup runs.
''' </summary>
Public Class AccountInformation

    Public Shared accountsCollectionFF As Collection
    Public Shared accountsCollection As Collection
    Public Shared userSetCollection As Collection
    Public Shared userNickNameCollection As Collection

    Public Shared ClientDoneInfo As Collection
    Public Shared currentAccountString As String = ""
    Public Shared currentAccountStringFF As String = ""
    Public Const userSetAccountsMaximum As Integer = 100

    ''' <summary>
    ''' Selector values for the two-argument getAccount; any other value yields Nothing.
    ''' </summary>
    Public Const ACCOUNT_TYPE_LOCAL As Integer = 1
    Public Const ACCOUNT_TYPE_FOREIGN As Integer = 2

    Public accountCode As String = ""
    Public accountCodeFF As String = ""
    Public accountFFType As String = "A"

    Public name As String = ""
    Public status As String = ""
    Public AECode As String = ""
    Public telephone As String = ""
    Public haveOrder As Boolean = False
    Public haveOrderFF As Boolean = False

    Public nickName As String = ""
    Public mobile As String = ""

    ''' <summary>
    ''' A missing key or bad index gives "-"; other exceptions, such as one from an unassigned
    ''' ClientDoneInfo, reach the caller.
    ''' </summary>
    Public Shared Function getMobileNumber(ByVal accountCode As String) As String
        Try
            getMobileNumber = ClientDoneInfo.Item(accountCode).mobile
        Catch thrown As System.ArgumentException
            getMobileNumber = "-"
        Catch thrown2 As System.IndexOutOfRangeException
            getMobileNumber = "-"
        End Try
    End Function

    Public Shared Function getClientName(ByVal accountCode As String) As String
        Try
            getClientName = ClientDoneInfo.Item(accountCode).name
        Catch thrown As System.ArgumentException
            getClientName = "-"
        Catch thrown2 As System.IndexOutOfRangeException
            getClientName = "-"
        End Try
    End Function

    ''' <summary>
    ''' Unlike the getters above, it reads userSetCollection and returns vbNullString rather than
    ''' "-" when the code is not found.
    ''' </summary>
    Public Shared Function getTelephoneNumber(ByVal accountCode As String) As String
        Try
            getTelephoneNumber = userSetCollection.Item(accountCode).telephone
        Catch thrown As System.ArgumentException
            getTelephoneNumber = vbNullString
        Catch thrown2 As System.IndexOutOfRangeException
            getTelephoneNumber = vbNullString
        End Try
    End Function

    Public Shared Function isAccountExist(ByVal acccountCode As String) As Boolean
        Try
            ' The field is read only to force the keyed lookup; existence is signalled by whether
            ' Item throws.
            Dim str As String = accountsCollection.Item(acccountCode).accountCode
            isAccountExist = True
        Catch thrown As System.ArgumentException
            isAccountExist = False
        Catch thrown2 As System.IndexOutOfRangeException
            isAccountExist = False
        End Try
    End Function

    Public Shared Function isAccountExistFF(ByVal acccountCode As String) As Boolean
        Try
            Dim str As String = accountsCollectionFF.Item(acccountCode).accountCode
            isAccountExistFF = True
        Catch thrown As System.ArgumentException
            isAccountExistFF = False
        Catch thrown2 As System.IndexOutOfRangeException
            isAccountExistFF = False
        End Try
    End Function

    Public Shared Function isAccountNameKindOfFF(ByVal accountCode As String) As Boolean

        ' OrElse stops at the first failing test, so accountsCollectionFF is searched only for
        ' seven-character codes starting with F, e.g. F012345.
        If accountCode.Length <> 7 OrElse Not (accountCode.StartsWith("F")) OrElse Not (AccountInformation.isAccountExistFF(accountCode)) Then
            isAccountNameKindOfFF = False
        Else
            isAccountNameKindOfFF = True
        End If

    End Function

    ''' <summary>
    ''' Valid means present with status exactly "A"; here any exception, not only a missing key,
    ''' gives False.
    ''' </summary>
    Public Shared Function isAccountValid(ByRef account As String) As Boolean
        isAccountValid = False
        Try
            Dim str As Object = accountsCollection.Item(account).accountCode
            If (accountsCollection.Item(account).status = "A") Then
                isAccountValid = True
            Else
                isAccountValid = False
            End If
        Catch exception1 As Exception
            isAccountValid = False
            Return isAccountValid
        End Try

    End Function

    Public Shared Function getAccount(ByRef account As String) As AccountInformation

        getAccount = AccountInformation.getAccount(ACCOUNT_TYPE_LOCAL, account)

    End Function

    Public Shared Function getAccount(ByVal accountType As Integer, ByVal account As String) As AccountInformation

        Try
            If (accountType = ACCOUNT_TYPE_LOCAL) Then
                getAccount = accountsCollection.Item(account)
            ElseIf (accountType = ACCOUNT_TYPE_FOREIGN) Then
                ' The FF code is first mapped to its local code; a failed mapping yields an empty
                ' string, which is then used as the key.
                getAccount = accountsCollection.Item(getLocalAccountFromFFAccount(account))
            Else
                getAccount = Nothing
            End If
        Catch thrown As System.ArgumentException
            getAccount = Nothing
            Return getAccount
        Catch thrown2 As System.IndexOutOfRangeException
            getAccount = Nothing
        End Try

    End Function

    Public Shared Function getAppropriateFFAccountName(ByVal localFuturesAcct As String) As String

        Dim alternateFFAccount As String

        ' A trailing A, B or C after two digits is dropped first, e.g. 12345A becomes 12345 and
        ' later F012345.
        If IsNumeric(Left(Right(localFuturesAcct, 3), 2)) And _
           (Right(localFuturesAcct, 1) = "A" Or Right(localFuturesAcct, 1) = "B" Or Right(localFuturesAcct, 1) = "C") Then
            localFuturesAcct = Left(localFuturesAcct, Len(localFuturesAcct) - 1)
        End If

        Dim remainingZeros As Integer
        remainingZeros = 6 - localFuturesAcct.Length

        If IsNumeric(localFuturesAcct) Then
            ' All-numeric codes are zero-padded to six digits, e.g. 123 gives F000123.
            alternateFFAccount = "F" & Format(CType(localFuturesAcct, Integer), "000000")
        ElseIf ((remainingZeros = 0) AndAlso (localFuturesAcct.StartsWith("I"))) OrElse (remainingZeros < 0) Then
            alternateFFAccount = "F" & localFuturesAcct
        Else
            Dim temp As Char()
            temp = localFuturesAcct.ToCharArray
            Dim middle As String = ""
            Dim counter As Integer = 0
            ' If no digit is found, the loop leaves counter equal to the length, so the whole code
            ' is treated as prefix.
            For counter = 0 To temp.Length - 1
                If IsNumeric(temp(counter)) Then
                    Exit For
                End If
            Next
            If counter = 1 Then
                ' The single leading letter is dropped and zeros fill the width: 10^n formatted
                ' with # is 1 followed by n zeros, and Substring(1) keeps the zeros. E.g. K123 has
                ' remainingZeros 2, so 1000 gives 000 and the result is F000123.
                alternateFFAccount = "F" & Format(10.0 ^ (remainingZeros + 1), "#").Substring(1) & localFuturesAcct.Substring(counter)
            Else
                ' Otherwise the letter prefix is kept and zeros go before the first digit, e.g.
                ' AB123 gives FAB0123.
                alternateFFAccount = "F" & localFuturesAcct.Substring(0, counter) & Format(10.0 ^ (remainingZeros), "#").Substring(1) & localFuturesAcct.Substring(counter)
            End If
        End If

        getAppropriateFFAccountName = alternateFFAccount

    End Function

    ''' <summary>
    ''' Same rules as getAppropriateFFAccountName except for codes with one leading letter.
    ''' </summary>
    Public Shared Function getAppropriateFFAccountName_A(ByVal localFuturesAcct As String) As String

        Dim alternateFFAccount As String

        If IsNumeric(Left(Right(localFuturesAcct, 3), 2)) And _
           (Right(localFuturesAcct, 1) = "A" Or Right(localFuturesAcct, 1) = "B" Or Right(localFuturesAcct, 1) = "C") Then
            localFuturesAcct = Left(localFuturesAcct, Len(localFuturesAcct) - 1)
        End If

        Dim remainingZeros As Integer
        remainingZeros = 6 - localFuturesAcct.Length

        If IsNumeric(localFuturesAcct) Then
            alternateFFAccount = "F" & Format(CType(localFuturesAcct, Integer), "000000")
        ElseIf ((remainingZeros = 0) AndAlso (localFuturesAcct.StartsWith("I"))) OrElse (remainingZeros < 0) Then
            alternateFFAccount = "F" & localFuturesAcct
        Else
            Dim temp As Char()
            temp = localFuturesAcct.ToCharArray
            Dim middle As String = ""
            Dim counter As Integer = 0
            For counter = 0 To temp.Length - 1
                If IsNumeric(temp(counter)) Then
                    Exit For
                End If
            Next
            If counter = 1 Then
                Dim tempAc As String = "F" & Format(10.0 ^ (remainingZeros + 1), "#").Substring(1) & localFuturesAcct.Substring(counter)
                Dim tempCharArray As Char() = tempAc.ToCharArray
                ' remainingZeros is at least zero in this branch, so a zero follows the F;
                ' removing it turns K123 into F00123 instead of F000123.
                If tempCharArray(1) = "0" Then
                    alternateFFAccount = "F" & tempAc.Substring(2)
                Else
                    alternateFFAccount = tempAc
                End If
            Else
                alternateFFAccount = "F" & localFuturesAcct.Substring(0, counter) & Format(10.0 ^ (remainingZeros), "#").Substring(1) & localFuturesAcct.Substring(counter)
            End If
        End If

        getAppropriateFFAccountName_A = alternateFFAccount

    End Function

    ''' <summary>
    ''' accountsCollectionFF maps an FF code to a record whose accountCode is the local code; any
    ''' failure gives an empty string.
    ''' </summary>
    Public Shared Function getLocalAccountFromFFAccount(ByVal FFAccount As String) As String
        Dim accInfo As AccountInformation
        Try
            accInfo = accountsCollectionFF.Item(FFAccount)
            getLocalAccountFromFFAccount = accInfo.accountCode
        Catch x As Exception
            getLocalAccountFromFFAccount = ""
        End Try
    End Function

End Class
