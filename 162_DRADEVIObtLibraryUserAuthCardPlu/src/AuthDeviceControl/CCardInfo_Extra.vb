' Generic card description that leaves ID, name and length rules at base defaults. IDs pass
' through unchanged and match only by exact, case-sensitive equality, never when either is
' Nothing.
Imports System

Namespace AuthDeviceControl
    Public Class CCardInfo_Extra
        Inherits CCardInfo


        Public Sub New()
            ' Needed before SetCardType, which writes into this object.
            MyBase.CardTypeInfo = New CCardTypeInfo()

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
