' Converts V2.3 tracking-authentication data into V4.0 objects: whole collections, single entries,
' and their setting and counter-limit parameters. Every method sends its input through the
' matching V23toV30 CTrack converter first. It hands the V3.0 result to the matching V30toV40
' CTrack converter and returns what that second call gives. The class holds no state, so the
' methods are independent of one another and of call order.
Namespace V23toV40.UserAuth
    Public Class CTrack
        ''' <summary>トラッキング認証情報の複数生成</summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection
            ' The V3.0 collection exists only to feed the next line. Both steps create
            ' collections, so no existing V4.0 collection is touched.
            Dim mapV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Dim retObj As DataObjectV40.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CTrack.CreateCollection(mapV30)
            Return retObj
        End Function

        ''' <summary>トラッキング認証情報の範囲コピー</summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV40.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim retValue As Integer
            ' The whole source list is turned into a V3.0 collection first, even though only a
            ' range is then copied. intStartIndex and the returned Integer mean whatever the
            ' V30toV40 MoveCollection defines, since both pass through untouched.
            Dim map As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            retValue = v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CTrack.MoveCollection(map, destList, intStartIndex)
            Return retValue
        End Function

        ''' <summary>トラッキング認証情報の単一生成</summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV40.Device.UserAuth.CTrackInfo) As DataObjectV40.Device.UserAuth.CTrackInfo
            ' Unlike the other single-object methods in this class, dest is ByVal. A new object
            ' created by the second step reaches the caller only through the return value, not
            ' through the caller's variable.
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertItem(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>トラッキング認証の動作設定情報</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV40.Device.UserAuth.Parameter.CTrackSetting
            ' The setting converter and both counter converters repeat the same chain. The V3.0
            ' step starts from Nothing, and only the ByRef dest is passed to the V4.0 step.
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTrackSetting(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>種類別カウンター制限情報</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertTypeCounter(retItemV30, dest)
            Return retItem
        End Function

        ''' <summary>用紙サイズ別カウンター制限情報</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            Dim retItemV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Dim retItem As v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.UserAuth.CTrack.ConvertSizeCounter(retItemV30, dest)
            Return retItem
        End Function

    End Class
End Namespace
