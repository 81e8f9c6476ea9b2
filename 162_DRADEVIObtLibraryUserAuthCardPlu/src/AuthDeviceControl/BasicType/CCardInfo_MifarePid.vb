' Describes the MIFARE PID card kind for the base card model. It sets its identity, display name
' and ID length rules, leaves read IDs unchanged, and compares them by exact, case-sensitive
' string equality.
Imports System

Namespace AuthDeviceControl.BasicType
    Public Class CCardInfo_MifarePid
        Inherits CCardInfo

        Public Sub New()
            MyBase.ID = "MifarePid"
            MyBase.Name = "MifarePid"

            MyBase.CardTypeInfo = New CCardTypeInfo()
            MyBase.CardTypeInfo.CardType = CCardTypeInfo.ECardType.MifarePid
            MyBase.CardTypeInfo.DisplayCardName = "MIFARE(PID)"
            MyBase.MaxLength = 16
            MyBase.RequrePadding = False
            MyBase.PaddingData = "FF"

        End Sub

        Public Overrides Function ConvertCardID(ByVal source As String) As String
            Return source
        End Function

        Public Overrides Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean
            ' A missing ID on either side never matches, so Equals is never called on Nothing.
            If cardId1 Is Nothing OrElse cardId2 Is Nothing Then
                Return False
            End If

            Return cardId1.Equals(cardId2)
        End Function

    End Class
End Namespace
