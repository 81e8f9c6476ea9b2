Imports System

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' it is mifare type A card information
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CCardInfo_TypeA
        Inherits CCardInfo

        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.ID = "TypeA"
            MyBase.Name = "TypeA"

            MyBase.CardTypeInfo = New CCardTypeInfo()
            ' ID and Name are "TypeA", but the card type is ECardType.Mifare, so lookups by card
            ' type find this class under Mifare.
            MyBase.CardTypeInfo.CardType = CCardTypeInfo.ECardType.Mifare
            MyBase.CardTypeInfo.DisplayCardName = My.Resources.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_TypeA

            MyBase.MaxLength = 16
            ' Padding is requested with FF as the fill and a maximum of 16, unlike MifarePid,
            ' which has padding off.
            MyBase.RequrePadding = True
            MyBase.PaddingData = "FF"

        End Sub


        ''' <summary>
        ''' it is an internal function,we assume that the id string is correct.no check will be done here.
        ''' </summary>
        ''' <param name="source">hex string</param>
        ''' <returns>in this implement just return current hex string</returns>
        ''' <remarks></remarks>
        Public Overrides Function ConvertCardID(ByVal source As String) As String
            Return source
        End Function

        ''' <summary>
        ''' check if two card matches
        ''' </summary>
        ''' <param name="cardId1"></param>
        ''' <param name="cardId2"></param>
        ''' <returns>if identify,return true else false</returns>
        ''' <remarks></remarks>
        Public Overrides Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean
            ' Nothing on either side gives False, so two missing ids never match. Otherwise the
            ' comparison is exact and case-sensitive.
            If cardId1 Is Nothing OrElse cardId2 Is Nothing Then
                Return False
            End If

            Return cardId1.Equals(cardId2)
        End Function

    End Class
End Namespace
