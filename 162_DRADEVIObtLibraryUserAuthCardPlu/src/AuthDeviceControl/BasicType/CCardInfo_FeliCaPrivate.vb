' Describes the private FeliCa card kind: IDs of up to 16 characters padded with "FF", left
' unchanged by ConvertCardID and compared by exact string equality.
Imports DRADEVIO.bt.Library.UserAuth.Common

Namespace AuthDeviceControl.BasicType
    ''' <summary>
    ''' FeliCaカード情報クラス</summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CCardInfo_FeliCaPrivate
        Inherits CCardInfo

        Public Sub New()
            ' The ID spelling "FelicaPrivate" is the same as the enum member name, so the AU-206
            ' conversions pass it through Enum.ToString and Enum.Parse without a special case.
            Me.ID = "FelicaPrivate"
            Me.Name = "FelicaPrivate"
            Me.CardTypeInfo = New CCardTypeInfo
            Me.CardTypeInfo.CardType = CCardTypeInfo.ECardType.FelicaPrivate
            Me.CardTypeInfo.DisplayCardName = My.Resources.DRADEVIO_bt_Library_UserAuth_CardPluginLibrary_CardType_FelicaPrivate
            Me.MaxLength = 16
            Me.RequrePadding = True
            Me.PaddingData = "FF"
        End Sub

        ''' <summary>
        ''' 読み込んだカードIDの変換を行う</summary>
        ''' <param name="source">読み込んだカードID</param>
        ''' <returns>変換後のカードID</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function ConvertCardID(ByVal source As String) As String
            ' Identity conversion: the read ID is stored as it is.
            Return source
        End Function

        ''' <summary>
        ''' カードID比較処理</summary>
        ''' <param name="cardId1">比較するカードID1</param>
        ''' <param name="cardId2">比較するカードID2</param>
        ''' <returns>True: 比較結果がMATCHのときTrue, False: 比較結果がMATCH以外のときFalse</returns>
        ''' <remarks>
        ''' </remarks>
        Public Overrides Function IsMatch(ByVal cardId1 As String, ByVal cardId2 As String) As Boolean
            ' Nothing on either side gives False, even when both are Nothing; otherwise ordinal,
            ' case-sensitive equality.
            If cardId1 Is Nothing OrElse cardId2 Is Nothing Then
                Return False
            Else
                Return cardId1.Equals(cardId2)
            End If
        End Function
    End Class
End Namespace
