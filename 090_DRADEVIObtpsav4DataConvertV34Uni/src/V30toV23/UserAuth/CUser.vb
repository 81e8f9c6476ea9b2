' Gives this package a V30toV23 entry point for user-info conversion with no logic of its own.
' Each method forwards its arguments, unchanged and in the same order, to the same-named method of
' the v3 UnityToUnity.V30toV23 UserAuth.CUser converter and returns what that method returns.
' Behaviour on Nothing, on empty collections or on an out-of-range start index is that
' converter's. All outputs are DataObjectV23 types.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV23.UserAuth
    Public Class CUser
        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection) As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection
            ' The returned CUserInfoCollection is the object the v3 CreateCollection gives back.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' intStartIndex is not checked here; it and the ByRef destList reach the v3
            ' MoveCollection as given, and that method's Integer result is returned untouched.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v2.DataObjectV23.Device.UserAuth.CUserInfo _
                                           ) As v2.DataObjectV23.Device.UserAuth.CUserInfo

            ' Because dest is taken ByVal, this call never replaces the caller's reference; the
            ' returned CUserInfo is the result to use.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' V30の設定情報をV20の設定情報にコンバートする
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                      As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest stays ByRef through to the v3 method, so a reassignment made there reaches the
            ' caller when that method takes it ByRef too.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(source, dest)
        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters follow the same ByRef forwarding as ConvertAuthUserSetting.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        ''' <summary>
        ''' V30をV20にコンバートします。
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters use the same forwarding.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function
    End Class


End Namespace
