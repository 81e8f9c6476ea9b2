' Describes the FCF campus card kind, with IDs of up to 272 characters and no padding.
' ConvertCardID builds a 32-character prefix from the first 28 characters of the read ID plus
' "FFFF" and puts it in front of the whole ID, and IsMatch compares the two IDs exactly.
Imports DRADEVIO.bt.Library.UserAuth.Common

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' FCFカード情報クラス</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCardInfo_FcfCampus
        Inherits CCardInfo

        ''' <summary>
        ''' Formatted with "X2" this gives "FF", which is appended twice.
        ''' </summary>
        Private Const BYTE_PADDING_To_UID As Integer = &HFF

        Public Sub New()
            Me.ID = "FcfCampus"
            Me.Name = "FcfCampus"
            Me.CardTypeInfo = New CCardTypeInfo
            Me.CardTypeInfo.CardType = CCardTypeInfo.ECardType.FcfCampus
            Me.CardTypeInfo.DisplayCardName = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FcfCampus
            Me.MaxLength = 272
            Me.RequrePadding = False
            Me.PaddingData = "FF"
        End Sub

        ''' <summary>
        ''' 読み込んだカードIDの変換を行う</summary>
        ''' <param name="source">読み込んだカードID</param>
        ''' <returns>変換後のカードID</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function ConvertCardID(ByVal source As String) As String
            ' The source must have at least 28 characters; a shorter string or Nothing makes this
            ' method throw.
            Dim card_id_NFC As String = source.Substring(0, 28)

            card_id_NFC = card_id_NFC & BYTE_PADDING_To_UID.ToString("X2") & BYTE_PADDING_To_UID.ToString("X2")

            ' Example: a 40-character source gives 28 + 4 + 40 = 72 characters, with its first 28
            ' characters appearing twice and "FFFF" between them.
            Dim result_card_id As String = card_id_NFC & source

            Return result_card_id

        End Function

        ''' <summary>
        ''' カードID比較処理</summary>
        ''' <param name="cardId1">比較するカードID1</param>
        ''' <param name="cardId2">比較するカードID2</param>
        ''' <returns>True: 比較結果がMATCHのときTrue, False: 比較結果がMATCH以外のときFalse</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean
            ' Nothing on either side gives False; otherwise the IDs must be exactly equal,
            ' compared ordinally.
            If cardId1 Is Nothing OrElse cardId2 Is Nothing Then
                Return False
            Else
                Return cardId1.Equals(cardId2)
            End If
        End Function

    End Class
End Namespace
