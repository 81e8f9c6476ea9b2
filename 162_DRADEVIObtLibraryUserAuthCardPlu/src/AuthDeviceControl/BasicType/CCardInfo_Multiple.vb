Imports System

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' Card read through the multiple-card reader (AU-205H, sent to the reader as "Multiple"): its
    ''' ID has no length limit and no padding, the same as the reader is told.
    ''' </summary>
    Public Class CCardInfo_Multiple
        Inherits CCardInfo

        Public Sub New()
            MyBase.ID = "Multiple"
            MyBase.Name = "Multiple"

            MyBase.CardTypeInfo = New CCardTypeInfo()
            MyBase.CardTypeInfo.CardType = CCardTypeInfo.ECardType.Multiple
            MyBase.CardTypeInfo.DisplayCardName = "Multiple"
            MyBase.MaxLength = Integer.MaxValue
            MyBase.RequrePadding = False
        End Sub

        Public Overrides Function ConvertCardID(ByVal source As String) As String
            Return source
        End Function

        Public Overrides Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean
            If cardId1 Is Nothing OrElse cardId2 Is Nothing Then
                Return False
            End If

            Return cardId1.Equals(cardId2)
        End Function

    End Class
End Namespace
