' Converts department-tracking data (item collections, single items, track settings, and type and
' size counters) from the V20 object model to V50 by chaining three converters: V20toV23, then
' V23toV30, then V30toV50. Every method builds the V23 and V30 intermediates itself. It hands only
' the V30 result and the caller's destination to the final V30toV50 step, and returns that step's
' result unchanged. The class keeps no state, so its shared methods can be called in any order.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV50.UserAuth
    Public Class CTrack

        '-------------------------------------------------------------------------
        ' DataVersion2→Version5
        '-------------------------------------------------------------------------
        '項目コレクション用
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
            Dim _D3 As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The nested calls run innermost first: V20toV23 builds a V23 collection, which
            ' V23toV30 then turns into the V30 collection held in _D3.
            _D3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' Only this last step produces the V50 collection type that this method returns.
            Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(_D3)

        End Function
        '項目コレクション用(移し変え)
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim _D3 As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The whole source list is converted into a V30 collection before destList is
            ' involved, so destList is touched only by the final step.
            _D3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
            ' The Integer returned comes straight from the V30toV50 MoveCollection, which receives
            ' destList and intStartIndex unchanged.
            Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(_D3, destList, intStartIndex)

        End Function
        '項目ごと(移し変え)
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CTrackInfo
			Dim _D3 As DataObjectV30.Device.UserAuth.CTrackInfo
			' Both intermediate conversions get Nothing as their destination, so the caller's dest
			' reaches only the V30toV50 step.
			_D3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
			' dest is ByVal in this method, so the converted item reaches the caller only through
			' the return value.
			Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem(_D3, dest)
		End Function

		'部門設定(移し変え)
		Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
            Dim V3 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Same two-hop chain for the track setting alone, with Nothing as each intermediate
            ' destination.
            V3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ' Unlike ConvertItem, dest is ByRef here and is forwarded to the V30toV50 step as is.
            Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting(V3, dest)
        End Function


        '形式別部門カウント(移し変え)
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
			Dim V3 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
			' The type counter follows the same V20 to V23 to V30 path, with no destination at
			' either hop.
			V3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
			' Only this step sees the caller's dest.
			Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter(V3, dest)
		End Function

		'サイズ別部門カウント(移し変え)
		Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
			Dim V3 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
			' The size counter takes the same path as the type counter.
			V3 = DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
			' The result of the V30toV50 step is returned without change.
			Return DataConvertV67.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter(V3, dest)
		End Function


        '-------------------------------------------------------------------------
        ' DataVersion2→Version5
        '-------------------------------------------------------------------------
    End Class

End Namespace
