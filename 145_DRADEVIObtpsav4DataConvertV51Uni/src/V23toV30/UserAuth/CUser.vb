' Converts v2.3 user data to v3.0. This covers user collections, single user entries, the per-user
' authentication settings, and the type and size counters. Each method forwards its arguments
' unchanged to the same-named method of the v3.0 conversion library. The v2.0 to v5.1 user
' converter uses that same library for its middle stage, so both paths share one v2.3 to v3.0
' conversion.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V23toV30.UserAuth
    ''' <summary>
    ''' Userクラス
    ''' </summary>
    Public Class CUser

#Region " インターフェース実装 "


        ''' <summary>
        ''' CUserInfoコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">設定される値を含むCUserInfoCollectionのクラス</param>
        ''' <returns>CUserInfoCollectionのクラスを返す</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' The callee creates and returns the new v3.0 user collection.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' CUserコレクション移動
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">0 start index</param>
        ''' <returns>コピーした件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                                    ByRef destList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and intStartIndex is zero-based. The count of copied users comes
            ' from the callee.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' CUserInfoデータをコピーする
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                                     ByVal dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' dest is ByVal here, so if the callee reassigns it, the caller's variable still
            ' points to its original object. Callers should rely on the returned user.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' CAuthUserSettingデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                             ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so if the callee substitutes a new settings object, the caller's
            ' variable receives it.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function


        ''' <summary>
        ''' CTypeCounterデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
             As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The type counter is forwarded unchanged. dest is ByRef, as in the tracking
            ' converter.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)
        End Function


        ''' <summary>
        ''' CSizeCounterデータ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                               ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
            As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' The size counter is forwarded in the same way, and the callee's result is returned
            ' unchanged.
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)
        End Function
#End Region

    End Class

End Namespace
