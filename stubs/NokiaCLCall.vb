' Stand-in for the Nokia PC connectivity API (NokiaCLCall): call notifications of the in-memory phone
' (NokiaCLSettings.Phone Ring/Answer/HangUp) and the caller's number of a call item.
Namespace NokiaCLCall

    Public Class NumberingPlan
    End Class

    Public Class TypeOfAddress
    End Class

    Public Class PresIndicator
    End Class

    Public Class ScreenIndicator
    End Class

    Public Interface ICommonSubBlocks
        Function GetOrigAddress(ByRef pINumberingPlan As NumberingPlan, ByRef pITypeOfAddress As TypeOfAddress, ByRef pIPresIndicator As PresIndicator, ByRef pIScreenIndicator As ScreenIndicator) As String
    End Interface

    Public Class CallItem
        Implements ICommonSubBlocks
        Friend ReadOnly CallID As Byte
        Private ReadOnly number As String

        Friend Sub New(ByVal CallID As Byte, ByVal Number As String)
            Me.CallID = CallID
            Me.number = Number
        End Sub

        ''' <summary>The number of the calling party.</summary>
        Public Function GetOrigAddress(ByRef pINumberingPlan As NumberingPlan, ByRef pITypeOfAddress As TypeOfAddress, ByRef pIPresIndicator As PresIndicator, ByRef pIScreenIndicator As ScreenIndicator) As String Implements ICommonSubBlocks.GetOrigAddress
            ' The four ByRef arguments are left as they were passed in this stub; only the stored
            ' number comes back.
            Return number
        End Function
    End Class

    Public Class CallAdapter
        Public Event CallIncoming(ByVal pICallItem As CallItem)
        Public Event CallAnswered(ByVal byCallID As Byte)
        Public Event CallReleased(ByVal pICallItem As CallItem)

        Public Sub EnableNotifications()
            NokiaCLSettings.Phone.Listen(Me)
        End Sub

        Friend Sub OnIncoming(ByVal Item As CallItem)
            RaiseEvent CallIncoming(Item)
        End Sub

        Friend Sub OnAnswered(ByVal CallID As Byte)
            RaiseEvent CallAnswered(CallID)
        End Sub

        Friend Sub OnReleased(ByVal Item As CallItem)
            RaiseEvent CallReleased(Item)
        End Sub
    End Class

End Namespace
