' Exposes the V31-to-V30 user-authentication conversions by forwarding each of the six methods,
' with its arguments unchanged, to the method of the same name on
' v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser. No state is kept here, so the results,
' the handling of empty or Nothing input and any call-order rules are all those of that class. The
' only differences between the methods are which argument is passed ByRef and which ByVal.
Option Strict On
Option Explicit On



Namespace V31toV30.UserAuth
    '-----------------------------------------------------------------------
    ' 機能：ユーザ認証のオブジェクト(V31) をユニティ用に変換する。
    '-----------------------------------------------------------------------
    Public Class CUser

        '-----------------------------------------------------------------------
        ' 機能：ユーザ一覧情報を生成する。
        '-----------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection

            ' The collection is built entirely by the forwarding target and returned as is.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.CreateCollection(sourceList)

        End Function


        '-----------------------------------------------------------------------
        ' 機能：ユーザ一覧情報を移送する。
        '-----------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' The Integer result comes straight from the target; destList is handed on as
            ' received, so the target works on the caller's own collection object.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.MoveCollection(sourceList, destList, intStartIndex)

        End Function
    
        '---------------------------------------------------------------------------
        ' 機能：ユーザ情報を変換する。
        '---------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo) As v3.DataObjectV30.Device.UserAuth.CUserInfo

            ' dest is taken ByVal here, so if the target substitutes a new object, the caller
            ' reaches it only through this return value, not through its own variable.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertItem(source, dest)

        End Function

        '-----------------------------------------------------------------------
        ' 機能：認証ユーザ設定情報を移送する
        '-----------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting

            ' Unlike ConvertItem, dest is declared ByRef; the target's result is returned without
            ' change.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertAuthUserSetting(source, dest)

        End Function

        '---------------------------------------------------------------------------
        ' 機能：タイプ毎カウンタ情報を変換する。
        '---------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Counter conversion is done entirely by the target; this line only relays its result.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertTypeCounter(source, dest)

        End Function

        '---------------------------------------------------------------------------
        ' 機能：用紙満毎のサイズカウンタ情報を変換する。
        '---------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same pass-through pattern as ConvertTypeCounter, with the size-counter types.
            Return v3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CUser.ConvertSizeCounter(source, dest)

        End Function

    End Class

End Namespace
