Imports DRADEVIO.bt.psa.v4
Imports CONVERTV42_V34_Auth = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V34toV42.UserAuth

Namespace V34toV42.UserAuth


#Region "CUser"

    ''' <summary>
    ''' User-account converter for V34 to V42. Each member forwards to the class of the same name
    ''' behind CONVERTV42_V34_Auth without adding validation. Null, empty or duplicate users are
    ''' handled only by that target.
    ''' </summary>
    Public Class CUser

#Region "Create"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CUser.CreateCollection()
        '機能：CUserコレクションの生成
        'メソッド
        'パラメータ：CUserコレクション            sourceList  生成元リスト
        '戻り値　：CUserコレクション  生成したリストコレクション
        '例　　　: list = CUser.CreateCollection(list)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) As DataObjectV42.Device.UserAuth.CUserInfoCollection
            ' Returns a collection produced by the callee. Use MoveCollection when users must go
            ' into an existing destination list.
            Return CONVERTV42_V34_Auth.CUser.CreateCollection(sourceList)
        End Function

#End Region

#Region "Move"

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CUser.MoveCollection()
        '機能：CUserコレクションの変換
        'メソッド
        'パラメータ：CUserコレクション      　  sourceList     変換元リスト
        '            ByRef CUserコレクション         destList    変換先リスト
        '            ByVal Integer        intStartIndex 変換先のスタートインデックス（コーピー時使用)
        '戻り値　：int  変換件数
        '例　　　: intTotalMoveCount = CUser.MoveCollection(sourcelist, destList, intStartIndex)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef, so a list the callee creates or replaces is the one the caller
            ' holds afterwards. intStartIndex is passed through with no range check here.
            Return CONVERTV42_V34_Auth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

#End Region

#Region "ConvertItem"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CUser.ConvertItem()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CUserInfo source 変換元
        '            CUserInfo dest    変換先
        '戻り値　：CUserInfo  変換後データ
        '例　　　: dist = CUser.ConvertItem(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV42.Device.UserAuth.CUserInfo) As DataObjectV42.Device.UserAuth.CUserInfo
            ' dest is ByVal here, unlike the other converters in this class. A replacement made by
            ' the callee does not reach the caller's variable, so take the result from the return
            ' value.
            Return CONVERTV42_V34_Auth.CUser.ConvertItem(source, dest)
        End Function

#End Region


#Region "ConvertAuthUserSetting"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CUser.ConvertAuthUserSetting()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CAuthUserSetting source 変換元
        '            CAuthUserSetting dest    変換先
        '戻り値　：CAuthUserSetting  変換後データ
        '例　　　: dist = CUser.ConvertAuthUserSetting(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            ' Converts the per-user authentication parameters from the Parameter namespace. This
            ' is a separate call from ConvertItem.
            Return CONVERTV42_V34_Auth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

#End Region


#Region "ConvertTypeCounter"
        '----------------------------------------------------------------------------------------------
        'メソッド名 : CUser.ConvertTypeCounter()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CTypeCounter source 変換元
        '            CTypeCounter dest    変換先
        '戻り値　：CTypeCounter  変換後データ
        '例　　　: dist = CUser.ConvertTypeCounter(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Type counters and size counters each have their own conversion. Neither call
            ' converts the other.
            Return CONVERTV42_V34_Auth.CUser.ConvertTypeCounter(source, dest)
        End Function

        '----------------------------------------------------------------------------------------------
        'メソッド名 : CUser.ConvertSizeCounter()
        '機能：正規化データクラスから正規化データクラスへの変換
        'メソッド
        'パラメータ：CSizeCounter source 変換元
        '            CSizeCounter dest    変換先
        '戻り値　：CSizeCounter  変換後データ
        '例　　　: dist = CUser.ConvertSizeCounter(Data,dist)
        '特記事項：
        '----------------------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' dest is ByRef, as in ConvertTypeCounter, so any instance the callee substitutes is
            ' visible to the caller.
            Return CONVERTV42_V34_Auth.CUser.ConvertSizeCounter(source, dest)
        End Function

#End Region

    End Class

#End Region

End Namespace
