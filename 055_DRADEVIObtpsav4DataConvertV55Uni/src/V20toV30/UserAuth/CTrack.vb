Imports DeviceV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DeviceV20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DeviceV202 = DRADEVIO.bt.psa.v2.DataObjectV23.Device

Namespace V20toV30.UserAuth
    Public Class CTrack

#Region "20->23->30"

        ''' <summary>
        ''' Builds a 3.0 collection in two steps: the whole 2.0 list is first turned into a 2.3
        ''' collection, which then becomes the source for the 3.0 CreateCollection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Dim _listV22 As DeviceV202.UserAuth.CTrackInfoCollection
            _listV22 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return V23toV30.UserAuth.CTrack.CreateCollection(_listV22)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Dim _listV22 As DeviceV202.UserAuth.CTrackInfoCollection
            ' The 2.0 list goes through CreateCollection rather than a move, so the 2.3 side is a
            ' temporary collection. The actual move into destList from intStartIndex, and the
            ' integer returned, come from the 2.3-to-3.0 MoveCollection.
            _listV22 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return V23toV30.UserAuth.CTrack.MoveCollection(_listV22, destList, intStartIndex)
        End Function
#End Region

        ''' <summary>
        ''' dest is taken ByVal here, so if the 3.0 converter replaces the object, the caller sees
        ''' the new one only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DeviceV20.UserAuth.CTrackInfo, ByVal dest As DeviceV30.UserAuth.CTrackInfo) As DeviceV30.UserAuth.CTrackInfo
            Dim _objSource As DeviceV202.UserAuth.CTrackInfo
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(DirectCast(source, DeviceV20.UserAuth.CTrackInfo), Nothing)
            Return V23toV30.UserAuth.CTrack.ConvertItem(_objSource, dest)
        End Function

        ''' <summary>
        ''' ConvertTrackSetting
        ''' </summary>
        ''' <param name="source">source</param>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DeviceV30.UserAuth.Parameter.CTrackSetting) As DeviceV30.UserAuth.Parameter.CTrackSetting
            Dim _objSource As DeviceV202.UserAuth.Parameter.CTrackSetting
            ' As in the other wrappers, the 2.3 step gets Nothing as destination; the caller's
            ' dest is used only in the 2.3-to-3.0 call.
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(DirectCast(source, DeviceV20.UserAuth.Parameter.CTrackSetting), Nothing)
            Return V23toV30.UserAuth.CTrack.ConvertTrackSetting(_objSource, dest)
        End Function

        ''' <summary>
        ''' The counter conversions go through the CTrack converters of both version pairs, not
        ''' those of CUser, even though the parameter types are the same.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DeviceV30.UserAuth.Parameter.CTypeCounter) As DeviceV30.UserAuth.Parameter.CTypeCounter
            Dim _objSource As DeviceV202.UserAuth.Parameter.CTypeCounter
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(DirectCast(source, DeviceV20.UserAuth.Parameter.CTypeCounter), Nothing)
            Return V23toV30.UserAuth.CTrack.ConvertTypeCounter(_objSource, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DeviceV30.UserAuth.Parameter.CSizeCounter) As DeviceV30.UserAuth.Parameter.CSizeCounter
            Dim _objSource As DeviceV202.UserAuth.Parameter.CSizeCounter
            _objSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(DirectCast(source, DeviceV20.UserAuth.Parameter.CSizeCounter), Nothing)
            Return V23toV30.UserAuth.CTrack.ConvertSizeCounter(_objSource, dest)
        End Function

    End Class

End Namespace
