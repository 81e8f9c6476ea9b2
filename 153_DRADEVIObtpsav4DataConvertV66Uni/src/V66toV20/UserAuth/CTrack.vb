' Converts track information from the V66 model to V20: collections, single track records, track
' settings and the per-user type and size counters. Every method runs the same three-stage chain,
' V66 to V30, V30 to V23, then V23 to V20, and each stage's result is the next stage's input. The
' two intermediate objects are built from scratch. Only the final stage sees the caller's
' destination, whether that is a collection, an insert position or a target object.
Namespace V66toV20.UserAuth
Public Class CTrack

    'トラック情報クラスコレクションを変換し、コレクションを作成する
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection) As v2.DataObject.Device.UserAuth.CTrackInfoCollection

        ' Each stage returns a collection that becomes the sole input of the next stage. The V30
        ' and V23 collections are local and are dropped after the call.
        Dim v30Col As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Dim v23Col As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v30Col)
        Dim v20Col As v2.DataObject.Device.UserAuth.CTrackInfoCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(v23Col)

        Return v20Col

    End Function

    '他のコレクションの指定位置に要素を追加する(新規追加用)
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

        ' The whole source is first converted to a V23 collection. Inserting into destList at
        ' intStartIndex and producing the return code are left to the V23-to-V20 stage, so the
        ' first two stages run whatever that stage returns.
        Dim v30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v30)
        ' destList is ByRef, so if the last stage puts another collection in its place, the caller
        ' sees it.
        MoveCollection = v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(v23, destList, intStartIndex)

        Return MoveCollection
    End Function

    'トラック情報クラスを変換します。
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObject.Device.UserAuth.CTrackInfo) As v2.DataObject.Device.UserAuth.CTrackInfo

        ' The intermediate stages get Nothing as their destination. Here dest is ByVal, unlike in
        ' the setting and counter converters, so the caller's variable is never replaced and the
        ' caller should use the return value.
        Dim v30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.CTrackInfo = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(v30, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(v23, dest)

    End Function

    'トラック情報設定クラスを変換します。
    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

        ' This follows the same chain as ConvertItem, but dest is ByRef and goes only to the final
        ' stage, so whatever that stage assigns to it reaches the caller's variable.
        Dim v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v30, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(v23, dest)

    End Function

    'ユーザー別種別已使用数クラスを変換します。
    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

        ' Counter conversion uses the same three stages. No option or flag is passed along, so the
        ' result depends only on source and dest.
        Dim v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v30, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(v23, dest)

    End Function

    'ユーザー別サイズ別已設定枚数クラスを変換します。
    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

        ' Same shape as ConvertTypeCounter, applied to the size counter types.
        Dim v30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV66.UnityToUnity.V66toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Dim v23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v30, Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(v23, dest)

    End Function

End Class
End Namespace
