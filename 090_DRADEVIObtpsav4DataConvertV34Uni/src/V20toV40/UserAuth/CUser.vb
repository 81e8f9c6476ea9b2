' Converts version 2.0 user-authentication data (user collections, single user entries,
' authentication user settings, type counters and size counters) into their 4.0 forms by chaining
' three converters: 2.0 to 2.3, then 2.3 to 3.0, then 3.0 to 4.0. The steps must run in this
' order, because each converter accepts only the previous version's types. The class holds no
' state. Each intermediate step receives Nothing as its destination, so only the final 3.0-to-4.0
' call sees the caller's dest or destList.
Imports DRADEVIO.bt.psa
Imports V2DO = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports V2Conv = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports V30Conv = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth
Imports V40DO = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports V40Conv = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth

Namespace V20toV40.UserAuth

    ''' <summary>
    ''' ユーザー情報のコピークラス
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報コレクションの変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V2DO.CUserInfoCollection) As V40DO.CUserInfoCollection
            Dim v30Target As V30DO.CUserInfoCollection
            ' The inner call runs first and turns the 2.0 list into a 2.3 list, which the outer
            ' call then turns into 3.0.
            v30Target = V30Conv.CUser.CreateCollection(V2Conv.CUser.CreateCollection(sourceList))
            ' The final hop yields the 4.0 collection that the caller receives.
            Return V40Conv.CUser.CreateCollection(v30Target)

        End Function

        ''' <summary>
        ''' Moveコレクション
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V2DO.CUserInfoCollection, _
                                              ByRef destList As V40DO.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim v30Target As V30DO.CUserInfoCollection
            ' The whole sourceList is converted to 3.0 first, whatever intStartIndex is.
            v30Target = V30Conv.CUser.CreateCollection(V2Conv.CUser.CreateCollection(sourceList))
            ' Only this last step sees destList and intStartIndex, and its Integer result is
            ' returned unchanged.
            Return V40Conv.CUser.MoveCollection(v30Target, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ユーザー情報の変換
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V2DO.CUserInfo, _
                                        ByVal dest As V40DO.CUserInfo) As V40DO.CUserInfo

            Dim v30Target As V30DO.CUserInfo
            ' The inner 2.3 step gets a Nothing typed as the 2.3 user object, and the 3.0 step
            ' gets a plain Nothing, so neither step has a caller-supplied target.
            v30Target = V30Conv.CUser.ConvertItem(V2Conv.CUser.ConvertItem(source, CType(Nothing, V23DO.CUserInfo)), Nothing)
            ' Here dest is ByVal, unlike the setting converters below, so the caller must use the
            ' returned object rather than expect its own variable to be replaced.
            Return V40Conv.CUser.ConvertItem(v30Target, dest)

        End Function

        ''' <summary>
        '''  ユーザー認証設定項目を変換する関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V2DO.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V40DO.Parameter.CAuthUserSetting) As V40DO.Parameter.CAuthUserSetting

            ' This refers to the same object as source.
            Dim v20Source As V2DO.Parameter.CAuthUserSetting = source
            Dim v23Target As V23DO.Parameter.CAuthUserSetting
            ' This is the 2.3 intermediate, built with no destination supplied.
            v23Target = V2Conv.CUser.ConvertAuthUserSetting(v20Source, Nothing)
            Dim v30Target As V30DO.Parameter.CAuthUserSetting
            ' This is the 3.0 intermediate, again with no destination supplied.
            v30Target = V30Conv.CUser.ConvertAuthUserSetting(v23Target, Nothing)
            ' The caller's ByRef dest is handed only to this final 3.0-to-4.0 step.
            Return V40Conv.CUser.ConvertAuthUserSetting(v30Target, dest)

        End Function

        ''' <summary>
        '''  タイプカウント項目を変換する関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As V2DO.Parameter.CTypeCounter, _
                                                    ByRef dest As V40DO.Parameter.CTypeCounter) As V40DO.Parameter.CTypeCounter

            Dim v20Source As V2DO.Parameter.CTypeCounter = source
            Dim v23Target As V23DO.Parameter.CTypeCounter
            ' The counter follows the same three-hop chain as the settings above.
            v23Target = V2Conv.CUser.ConvertTypeCounter(v20Source, Nothing)
            Dim v30Target As V30DO.Parameter.CTypeCounter
            v30Target = V30Conv.CUser.ConvertTypeCounter(v23Target, Nothing)
            ' The caller's dest takes part only in this last hop.
            Return V40Conv.CUser.ConvertTypeCounter(v30Target, dest)

        End Function

        ''' <summary>
        '''  サイズ別カウント項目を変換する関数   
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換結果オブジェクト</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As V2DO.Parameter.CSizeCounter, _
                                                  ByRef dest As V40DO.Parameter.CSizeCounter) As V40DO.Parameter.CSizeCounter

            Dim v20Source As V2DO.Parameter.CSizeCounter = source
            Dim v23Target As V23DO.Parameter.CSizeCounter
            ' Size counters follow the identical 2.0, 2.3, 3.0, 4.0 chain.
            v23Target = V2Conv.CUser.ConvertSizeCounter(v20Source, Nothing)
            Dim v30Target As V30DO.Parameter.CSizeCounter
            v30Target = V30Conv.CUser.ConvertSizeCounter(v23Target, Nothing)
            ' The result of the final hop is what the caller gets back.
            Return V40Conv.CUser.ConvertSizeCounter(v30Target, dest)

        End Function
    End Class
End Namespace
