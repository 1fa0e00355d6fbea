' Stand-in for the licence check behind SysalioRegistry.CheckCustomerInformation: no key exists
' for it, so it refuses every serial and the product stays in its trial.
Public Class SysalioRegistration

    Public Function CheckRegistration(ByVal serial As String, ByVal productCode As String) As Boolean
        Return False
    End Function

End Class
