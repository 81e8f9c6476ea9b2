' Makes the V30-to-V23 user-authentication conversion reachable under this assembly's
' V30toV23.UserAuth namespace without converting anything itself. Each public shared method passes
' its arguments unchanged to the method of the same name in the v3 DataConvertV30 V30toV23
' UserAuth CUser class and returns that result. Its behaviour on empty lists, Nothing destinations
' or out-of-range start indexes is therefore whatever that class does.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V30toV23.UserAuth
''' <summary>
''' Holds no state, since every member is a shared forwarder, so calling this class or the v3 class
''' directly gives the same result.
''' </summary>
Public Class CUser

    '******************************************************************************
    'Function name  : CreateCollection
    'Function       : 本体⇒転送用コレクションの生成を行う
    'Argument       : CUserInfoCollection   -   変換元コレクション
    'Return value   : CUserInfoCollection   -   作成された転送用元データリスト
    '******************************************************************************
    Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) _
           As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
    End Function

    '******************************************************************************
    'Function name  : MoveCollection
    'Function       : 本体⇒転送用コレクションの編集行データを転送用コレクションへ反映する
    'Argument       : CUserInfoCollection   -   変換元データ
    '               : CUserInfoCollection   -   処理中データ
    '               : Integer               -   データ開始位置
    'Return value   : Integer               -   処理件数
    '******************************************************************************
    Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer _
                                         ) As Integer

        ' destList is declared ByRef and handed straight to the delegate, and the processed-entry
        ' count it returns is passed back unchanged.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                       ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo _
                                      ) As v2.DataObjectV23.Device.UserAuth.CUserInfo
        ' Unlike the other Convert methods, dest is taken ByVal here, so the caller's own variable
        ' keeps its old reference even if the delegate builds a new object; read the converted
        ' item from the return value.
        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter each forward one parameter
    ''' block of a user entry, with dest passed on ByRef.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting _
                                                 ) As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
                                             ) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
                                             ) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

        Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)
    End Function


End Class
End Namespace
