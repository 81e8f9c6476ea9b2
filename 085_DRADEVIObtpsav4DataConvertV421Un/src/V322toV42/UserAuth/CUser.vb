' Converts v3.22 user data to v4.2: user lists, single users, authenticated-user settings, and
' per-type and per-size counters. Every call is passed on to the same-named method of CUser in the
' DataConvertV42 UnityToUnity V322toV42 UserAuth namespace, and the target's result is returned
' untouched. No state is kept, so the order of calls does not matter here, and empty or Nothing
' input is handled by the target. MoveCollection appends into a caller-supplied collection from a
' start index and hands back the target's next index. ConvertItem takes its destination ByVal,
' unlike the other converters, so for it only the return value carries a replacement object.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Namespace V322toV42.UserAuth
    '' '
    '' ' * クラス
    '' ' *
    '' ' * <p>Class   : CUser</p>
    '' ' *
    '' '
    Public Class CUser

        '' '
        '' ' * Collectionの生成
        '' ' *
        '' ' * @param[in] sourceList   v3.2要素一覧
        '' ' * @retval 要素一覧(v4.2)
        '' ' *
        '' '
        Public Shared Function CreateCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection
            ' The v3.22 list goes to the target as is, and the v4.2 collection it returns becomes
            ' the result.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        '' '
        '' ' * Collectionの設定
        '' ' *
        '' ' * @param[in] sourceList   v3.2要素
        '' ' * @param[out] destList    要素(v4.2)
        '' ' * @param[in] intStartIdx  開始Index
        '' ' * @retval 次のIndex
        '' ' *
        '' '
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer _
        ) As Integer
            ' destList is ByRef, so a collection the target creates or replaces ends up in the
            ' caller's variable. The returned index is not changed here and can be used as the
            ' start of a following call.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        '' ' <summary>項目の設定</summary>
        '' ' <param name="source">この要素</param>
        '' ' <param name="dest">「項目値設定」処理で使用する要素(v4.2)</param>
        '' ' <returns>設定処理済要素(v4.2)</returns>
        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, _
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo
            ' ■項目値コピー
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertItem(source, dest)
        End Function
        '' '
        '' ' * 項目の設定
        '' ' *
        '' ' * @param[in] source   この要素
        '' ' * @param[out] dest    要素
        '' ' * @retval 設定済要素
        '' ' *
        '' '
        Public Shared Function ConvertAuthUserSetting( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting _
        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting
            ' ■項目値コピー
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function
        ''' <summary>ユーザー別総カウンタの変換</summary>
        ''' <param name="source">設定値(v3.2)</param>
        ''' <param name="dest">設定値(v4.2)</param>
        ''' <returns>設定値(v4.2)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter,
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter
            ' Converts the per-user type counters. Because dest is ByRef, the caller's variable
            ' reflects any replacement the target makes, and the return value is the target's.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function

        ''' <summary>サイズ別総カウンタの変換</summary>
        ''' <param name="source">設定値(v3.22)</param>
        ''' <param name="dest">設定値(v4.2)</param>
        ''' <returns>設定値(v4.2)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter,
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter
            ' Converts the per-user size counters with the same ByRef pattern as the type counters
            ' above.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function

    End Class

End Namespace
