' Converts user information from the V66 model to V20: user collections, insertion into an
' existing V20 collection, single users, authentication items and per-user type and size counters.
' Each method chains the V66-to-V30, V30-to-V23 and V23-to-V20 converters and creates the
' intermediate objects fresh. The application option goes only to the first stage, where
' V66toV30.UserAuth.CUser.ConvertAuthUserSetting uses it to decide whether functions limited to
' "BlackOnly" stay enabled. The counter converters take no option.
Imports CCommonV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Common.CCommon
Namespace V66toV20.UserAuth
Public Class CUser

    'ユーザー情報クラスコレクションを変換し、コレクションを作成する
    Public Shared Function CreateCollection( _
        ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfoCollection

        ' oAppOption is consumed only here. The V30 result already holds the BlackOnly decision,
        ' so the later stages receive plain data.
        Dim v30Col As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Dim v23Col As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v30Col)
        Dim v20Col As v2.DataObject.Device.UserAuth.CUserInfoCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.CreateCollection(v23Col)

        Return v20Col

    End Function

    '他のコレクションの指定位置に要素を追加する(新規追加用)
    Public Shared Function MoveCollection( _
        ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As v2.DataObject.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        ' This calls CreateCollection, not the V66-to-V30 MoveCollection, so the room check in
        ' that method does not run here. The whole source is converted to V23 before the last
        ' stage inserts it into destList at intStartIndex and yields the return code.
        Dim v30Col As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.CreateCollection(sourceList, oAppOption)
        Dim v23Col As v2.DataObjectV23.Device.UserAuth.CUserInfoCollection = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.CreateCollection(v30Col)
        MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.MoveCollection(v23Col, destList, intStartIndex)

        Return MoveCollection
    End Function

    'ユーザー情報を変換します。
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As v2.DataObject.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.CUserInfo

        Dim v30 As v3.DataObjectV30.Device.UserAuth.CUserInfo
        ' The V66-to-V30 ConvertItem copies properties by reflection and rebuilds the
        ' authentication settings. When source.AuthCounter is set, it also rebuilds the counter
        ' lists. Both intermediate objects get Nothing as their destination.
        v30 = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertItem(source, Nothing, oAppOption)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.CUserInfo
        v23 = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertItem(v30, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertItem(v23, dest)

    End Function

    '認証項目を設定します。
    Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v2.DataObject.Device.UserAuth.Parameter.CAuthUserSetting

        Dim v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
        ' The option reaches only this stage, which turns the EnablePrint2-style strings into
        ' booleans. dest is ByRef and is used only by the final stage.
        v30 = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertAuthUserSetting(source, Nothing, oAppOption)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CAuthUserSetting
        v23 = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertAuthUserSetting(v30, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertAuthUserSetting(v23, dest)

    End Function

    'ユーザー別種別已使用数クラスを変換します。
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        Dim v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        ' Counters carry no option. The first stage copies CounterType and Count into a new V30
        ' counter because Nothing is passed as its destination.
        v30 = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertTypeCounter(source, Nothing)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        v23 = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertTypeCounter(v30, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertTypeCounter(v23, dest)

    End Function

    'ユーザー別サイズ別已設定枚数クラスを変換します。
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        Dim v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        ' Same shape as ConvertTypeCounter: the first stage copies SizeCode and Count into a new
        ' V30 object.
        v30 = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CUser.ConvertSizeCounter(source, Nothing)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        v23 = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CUser.ConvertSizeCounter(v30, Nothing)

        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CUser.ConvertSizeCounter(v23, dest)

    End Function

End Class
End Namespace
