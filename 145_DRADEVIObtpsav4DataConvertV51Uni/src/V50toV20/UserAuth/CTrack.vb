' Converts V5.0 tracking data (track lists, single entries, track settings, and type and size
' counters) to V2.0. Each method nests three converters: V5.0 to V3.0, V3.0 to V2.3, and V2.3 to
' V2.0. The two inner stages always get Nothing as their destination. Only the outermost stage
' sees the caller's destination, so any reuse of an existing V2.0 object happens there alone.
Imports DataObject20UserAuth = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObject50UserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Imports DataObject30UserAuth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23UserAuth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth

Imports DataConvert30UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.UserAuth
Imports DataConvertV23UserAuth = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Imports DataConvert53UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.UserAuth
Imports DataConvert50UserAuth = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.UserAuth

Namespace V50toV20.UserAuth
    Public Class CTrack
        ''' <summary>コレクションのデータオブジェクトの変換</summary>
        ''' <remarks>List(of CTrackInfoV50) --> List(of CTrackInfo)</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObject50UserAuth.CTrackInfoCollection) As DataObject20UserAuth.CTrackInfoCollection
            ' The whole list is converted twice into new intermediate collections before the final
            ' V2.0 collection is produced.
            Return DataConvertV23UserAuth.CTrack.CreateCollection(DataConvert30UserAuth.CTrack.CreateCollection(DataConvert53UserAuth.CTrack.CreateCollection(sourceList)))
        End Function

        '2009.08.05 for UserList Bug No.1019　START
        Public Shared Function MoveCollection(ByVal sourceList As DataObject50UserAuth.CTrackInfoCollection, ByRef destList As DataObject20UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' All of sourceList is first converted to a V2.3 collection, however large
            ' intStartIndex is. Only the last step moves entries, calling the V2.3 to V2.0
            ' MoveCollection with destList and intStartIndex. Its Integer result is passed back
            ' unchanged.
            Return DataConvertV23UserAuth.CTrack.MoveCollection(DataConvert30UserAuth.CTrack.CreateCollection(DataConvert53UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
        End Function
        '2009.08.05 for UserList Bug No.1019　END

        Public Shared Function ConvertItem(ByVal source As DataObject50UserAuth.CTrackInfo, ByVal dest As DataObject20UserAuth.CTrackInfo) As DataObject20UserAuth.CTrackInfo
            ' Here dest is ByVal, unlike the setting and counter methods. Even if the final stage
            ' replaces the object, the caller's variable is not changed, so callers must use the
            ' returned value.
            Return DataConvertV23UserAuth.CTrack.ConvertItem(DataConvert30UserAuth.CTrack.ConvertItem(DataConvert53UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DataObject50UserAuth.Parameter.CTrackSetting, ByRef dest As DataObject20UserAuth.Parameter.CTrackSetting) As DataObject20UserAuth.Parameter.CTrackSetting
            ' The caller's ByRef dest reaches only the V2.3 to V2.0 stage. The V5.0 and V3.0
            ' stages run with Nothing.
            Return DataConvertV23UserAuth.CTrack.ConvertTrackSetting(DataConvert30UserAuth.CTrack.ConvertTrackSetting(DataConvert53UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObject50UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject20UserAuth.Parameter.CTypeCounter) As DataObject20UserAuth.Parameter.CTypeCounter
            ' The counter follows the same three steps; only the final step gets the caller's
            ' destination.
            Return DataConvertV23UserAuth.CTrack.ConvertTypeCounter(DataConvert30UserAuth.CTrack.ConvertTypeCounter(DataConvert53UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObject50UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject20UserAuth.Parameter.CSizeCounter) As DataObject20UserAuth.Parameter.CSizeCounter
            ' Size counters use the same chain and destination rule as the type counters above.
            Return DataConvertV23UserAuth.CTrack.ConvertSizeCounter(DataConvert30UserAuth.CTrack.ConvertSizeCounter(DataConvert53UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function
    End Class
End Namespace
