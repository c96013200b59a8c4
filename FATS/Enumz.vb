Namespace Enumz.FATS

    ''' <summary>
    ''' modMainForm.userType as returned at login: 0 manager, 1 dealer, 2 a user who may not trade
    ''' in mode I.
    ''' </summary>
    Public Enum user
        normalDealer = 1
    End Enum

End Namespace
