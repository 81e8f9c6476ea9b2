' Describes the FCF general card kind: IDs of up to 272 characters without padding, where
' ConvertCardID puts a copy of the first 32 characters of the read ID in front of it and IsMatch
' compares the two IDs exactly.
Imports DRADEVIO.bt.Library.UserAuth.Common

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' FCFカード情報クラス</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCardInfo_FcfGeneral
        Inherits CCardInfo

        Public Sub New()
            Me.ID = "FcfGeneral"
            Me.Name = "FcfGeneral"
            Me.CardTypeInfo = New CCardTypeInfo
            Me.CardTypeInfo.CardType = CCardTypeInfo.ECardType.FcfGeneral
            Me.CardTypeInfo.DisplayCardName = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FcfGeneral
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
            ' The source needs at least 32 characters, or Substring throws. A 40-character source
            ' becomes 72 characters: characters 0 to 31 followed by the whole source. The prefix
            ' is the same length as the 28 characters plus "FFFF" used by CCardInfo_FcfCampus.
            Dim padding As String = source.Substring(0, 32)
            Dim convertdata As String = padding & source

            Return convertdata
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
