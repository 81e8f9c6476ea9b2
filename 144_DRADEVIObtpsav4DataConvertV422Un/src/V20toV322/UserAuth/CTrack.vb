'----2018/02/27----
Namespace V20toV322.UserAuth
    ''' <summary>
    ''' Converts v2 user tracking information into the V322 model by chaining three converters.
    ''' V20toV23 from the v2 library runs first, then V23toV40, then V40toV322. The nesting fixes
    ''' the order, since each stage accepts only the type the previous one returns. The class holds
    ''' no state.
    ''' </summary>
    Public Class CTrack
        ''' <summary>
        ''' The two inner stages each return a new collection, and the V40toV322 CreateCollection
        ''' result is what the caller gets.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CtrackinfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.CreateCollection(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' The first two stages only create intermediate collections. Only the final V40toV322
        ''' MoveCollection places items in the ByRef destList from intStartIndex, and its integer
        ''' result is passed back unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CtrackinfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.MoveCollection(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' dest is passed ByVal here, so a reassignment inside the final stage does not reach the
        ''' caller's variable. Use the returned object. The inner stages receive Nothing as
        ''' destination.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertItem(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' Track settings take the same three stages; only the last one gets the ByRef dest.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTrackSetting(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' Type counters are converted on their own, inner stages first, with dest reaching only
        ''' the outermost call.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertTypeCounter(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
        ''' <summary>
        ''' Size counters follow the same order, and the final stage may replace the caller's ByRef
        ''' dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.parameter.CSIzeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter
            '----2015/10/28----
            Return DataConvertV422.UnityToUnity.V40toV322.UserAuth.CTrack.ConvertSizeCounter(DataConvertV422.UnityToUnity.V23toV40.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
            '----2015/10/28----
        End Function
    End Class
End Namespace
'----2018/02/27----
