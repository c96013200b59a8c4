''' <summary>
''' Describes a price alert on a contract for an account and converts it to and from text. The two
''' key builders join the same five fields with hyphens and so give equal keys for equal fields;
''' futuresType is not part of the key. ToString and parse form a comma-separated round trip of
''' those fields, and parse derives futuresType from the contract's trade type.
''' </summary>
Public Class AlertOrder

    Public contract As String
    Public priceType As Short
    Public compare As Short
    Public limitPrice As Double
    Public account As String
    Public futuresType As String


    Public Const DELIMITER As String = ","


    Public Shared Function generateKeyFromFields(ByVal contract As String, _
    ByVal priceType As Short, ByVal compare As Short, ByVal limitPrice As Double, _
    ByVal account As String) As String

        Dim bs As System.Text.StringBuilder = New System.Text.StringBuilder

        bs.Append(contract)
        bs.Append("-")
        bs.Append(priceType)
        bs.Append("-")
        bs.Append(compare)
        bs.Append("-")
        ' limitPrice is appended in the current culture's number format, in both keys and
        ' ToString.
        bs.Append(limitPrice)
        bs.Append("-")
        bs.Append(account)

        generateKeyFromFields = bs.ToString

    End Function

    Public Function generateKey() As String

        Dim bs As System.Text.StringBuilder = New System.Text.StringBuilder

        bs.Append(contract)
        bs.Append("-")
        bs.Append(priceType)
        bs.Append("-")
        bs.Append(compare)
        bs.Append("-")
        bs.Append(limitPrice)
        bs.Append("-")
        bs.Append(account)

        generateKey = bs.ToString

    End Function


    Public Overrides Function ToString() As String

        Dim bs As System.Text.StringBuilder = New System.Text.StringBuilder

        bs.Append(contract)
        bs.Append(DELIMITER)
        bs.Append(priceType)
        bs.Append(DELIMITER)
        bs.Append(compare)
        bs.Append(DELIMITER)
        bs.Append(limitPrice)
        bs.Append(DELIMITER)
        bs.Append(account)

        ToString = bs.ToString

    End Function

    Public Sub parse(ByVal s As String)

        Dim results() As String = s.Split(DELIMITER)

        ' Any count other than five, e.g. from a comma inside the contract or account, is ignored
        ' and leaves the object unchanged.
        If results.Length = 5 Then
            contract = results(0)
            priceType = CType(results(1), Short)
            compare = CType(results(2), Short)
            limitPrice = CType(results(3), Double)
            account = results(4)

            Dim typeCode As Integer
            typeCode = ContractInformation.getContractTradeType(contract)

            ' Trade types 1 and 3 map to L and 10 to F; any other type leaves futuresType as it
            ' was.
            If typeCode = 1 OrElse _
            typeCode = 3 Then
                futuresType = "L"
            ElseIf typeCode = 10 Then
                futuresType = "F"
            End If

        End If

    End Sub

End Class
