' Converts V23 user-authentication user data to V53: info collections, single user items, the
' authentication user setting, and the type and size counters. Each method runs the V23toV30
' converter to get a V30 intermediate, then passes it to the same-named V30toV53 method and
' returns that result. The app option is never given to the V23toV30 stage; in the four methods
' that take it, only the V30toV53 stage receives it. Any option-dependent handling therefore
' happens after the data is already in V30 form. No state is shared between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V23toV53.UserAuth

    Public Class CUser

#Region "機能名称"
        ''' <summary>CUserInfoCollectionのオブジェクトを作成します。</summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="oAppOption">AppOption</param>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection

            ' The whole V23 list is converted to a V30 collection first; nothing here checks for a
            ' Nothing or empty list, so those cases are left to the two converter stages.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' oAppOption joins only at this second step, together with the V30 intermediate, to
            ' build the V53 collection that is returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.CreateCollection(sourceV30, oAppOption)

        End Function
        ''' <summary>
        ''' ユーザ認証ユーザー情報をコピーしてを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換先オブジェクト名</param>
        ''' <returns>最終インデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As Integer

            ' As in CreateCollection, the V23 list becomes a fresh V30 collection; MoveCollection
            ' is used only at the V30toV53 stage, where the items are moved into destList.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.CreateCollection(sourceList)
            ' intStartIndex and the returned index both pass through unchanged, so a start of 3
            ' reaches the V30toV53 MoveCollection as 3 and its result comes back as is. destList
            ' is ByRef, so the caller sees any collection the second stage assigns, if that
            ' stage's own parameter is ByRef too.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.MoveCollection(sourceV30, destList, intStartIndex, oAppOption)

        End Function
        ''' <summary>
        ''' ユーザ認証情報をコピーしてを変換する
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo

            ' Nothing is the first stage's destination, so the caller's dest is never passed to
            ' the V23toV30 converter; only its V30 return value goes on.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertItem(source, Nothing)
            ' dest is ByVal here, so the caller's variable is never replaced by this call; the
            ' converted user item must be taken from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertItem(sourceV30, dest, oAppOption)

        End Function
        ''' <summary>認証設定をコピーして変換する</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' Assigning to the function name sets the return value instead of using Return; as
            ' nothing follows, the result is the same as returning the V30toV53 value directly.
            ConvertAuthUserSetting = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertAuthUserSetting(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing), dest, oAppOption)

        End Function

        ''' <summary>タイプ カウンタをコピーして返す</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Same chain for the type counter, with no app option involved at either stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertTypeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>サイズ カウンタをコピーして返す</summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Same chain for the size counter; the caller's ByRef dest reaches only the V30toV53
            ' stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.UserAuth.CUser.ConvertSizeCounter(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)

        End Function
#End Region

    End Class
End Namespace
