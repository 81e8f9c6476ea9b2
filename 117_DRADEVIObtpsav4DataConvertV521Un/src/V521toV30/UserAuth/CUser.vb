' Converts V5.2.1 user information, authentication user settings and counters to V3.0 by way of
' V5.3. Each method first runs the V521toV53.UserAuth.CUser converter with a Nothing destination
' to build a fresh intermediate. It then runs the V53toV30.UserAuth.CUser converter into the
' caller's destination. Wherever a method takes oAppOption, the same instance goes to both stages.
' This class maps no fields itself.
Namespace V521toV30.UserAuth
    ''' <summary>
    ''' V5.2.1のユーザー情報をV3.0へ変換する（V5.3を経由する）
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報のコレクションを作成する
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            ' A fixed False goes to the first stage only; the second stage receives just the
            ' intermediate collection and oAppOption.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.CreateCollection(V521toV53.UserAuth.CUser.CreateCollection(sourceList, oAppOption, False), oAppOption)
        End Function

        ''' <summary>
        ''' ユーザー情報をコピーする
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Because dest is ByVal, this call never reassigns the caller's variable, and the
            ' converted user comes back through the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertItem(V521toV53.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption, False), dest, oAppOption)
        End Function

        ''' <summary>
        ''' ユーザー認証設定をコピーする
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            ' Like CreateCollection and ConvertItem, this passes a fixed False to the first stage
            ' along with Nothing and oAppOption.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertAuthUserSetting(V521toV53.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption, False), dest, oAppOption)
        End Function

        ''' <summary>
        ''' カウンタ（種別）をコピーする
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The counter conversions take no application options and chain the two CUser stages
            ' with only a Nothing intermediate.
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertTypeCounter(V521toV53.UserAuth.CUser.ConvertTypeCounter(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' カウンタ（サイズ）をコピーする
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV30.UserAuth.CUser.ConvertSizeCounter(V521toV53.UserAuth.CUser.ConvertSizeCounter(source, Nothing), dest)
        End Function

    End Class
End Namespace
