' Converts user data from V20 to V401: the collection of user entries, each entry, the
' authentication user settings, and the counters by type and by paper size. Each method forwards
' its arguments unchanged to the same-named method of the V20-to-V401 user converter in
' DataConvertV401 and returns that method's result, so the conversion rules themselves sit there.
' CreateCollection yields a new V401 collection. MoveCollection instead places entries into a
' caller-supplied list from a start index and returns an index that can be passed to a later call.
Imports CONV2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.UserAuth
    ''' <summary>
    ''' Userクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' Userデータの新しいコレクションオブジェクトを作成する
        ''' </summary>
        ''' <returns><see cref="DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection">CUserInfoCollection</see>オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection

            ' The source collection is converted in one call, with no destination to reuse.
            CreateCollection = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.CreateCollection(sourceList)

            Return CreateCollection
        End Function

        ''' <summary>
        ''' コレクション要素を移動する
        ''' </summary>
        ''' <param name="sourceList">変換元のUserデータのリスト</param>
        ''' <param name="destList">変換先のUserデータのリスト</param>
        ''' <param name="intStartIndex">移動開始位置のインデックス番号</param>
        ''' <returns>移動し終わったあとの次のインデックス番号</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer) _
                                            As Integer

            ' destList is ByRef, so the caller afterwards holds whichever list the converter
            ' leaves in it; intStartIndex is forwarded untouched.
            MoveCollection = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

            ' The index comes straight from the converter, with no adjustment here.
            Return MoveCollection
        End Function

        ''' <summary>
        ''' User情報を変換する
        ''' </summary>
        ''' <param name="source">変換元のUser情報</param>
        ''' <param name="dest">変換先のUser情報</param>
        ''' <returns><see cref="DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo">変換後のUser情報</see>オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CUserInfo, _
                                                ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo

            ' dest is ByVal here, so any replacement made inside the converter stays local and the
            ' caller must use the returned object.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertItem(source, dest)

            ' The returned object need not be the same instance as dest.
            Return ConvertItem
        End Function

        ''' <summary>
        ''' Userの設定を変換する
        ''' </summary>
        ''' <param name="source">変換元のUser認証設定情報</param>
        ''' <param name="dest">変換先のUser認証設定情報</param>
        ''' <returns>変換後のUser認証設定情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                        As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting

            ' Authentication user settings go through with the caller's ByRef dest, so a
            ' reassignment inside the converter reaches the caller.
            ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

            Return ConvertAuthUserSetting
        End Function

        ''' <summary>
        ''' カウンタの種類別の枚数を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter


            ' Type counts go to the user converter's own ConvertTypeCounter, not to the track
            ' converter's method of the same name, even though the parameter types match.
            ConvertTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertTypeCounter(source, dest)

            Return ConvertTypeCounter
        End Function

        ''' <summary>
        ''' カウンタの用紙サイズ別の枚数を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter

            ' Paper-size counts use the same pass-through with a ByRef dest.
            ConvertSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.UserAuth.CUser.ConvertSizeCounter(source, dest)

            ' This returns the converter's result rather than dest.
            Return ConvertSizeCounter
        End Function
    End Class

End Namespace
