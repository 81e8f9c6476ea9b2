' Converts tracking data from DataObjectV41 to DataObjectV401 at several levels: the track-info
' collection (built new or moved into an existing one), single track entries, and their setting,
' type-counter and size-counter parts. Each method forwards its arguments unchanged to the
' same-named class in DataConvertV41.UnityToUnity.V41toV401.UserAuth. Each returns that class's
' result, and this class holds nothing between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter

Namespace V41toV401.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection _
        (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' destList is ByRef and is forwarded with intStartIndex, and the Integer returned is the
        ''' delegate's result.
        ''' </summary>
        Public Shared Function MoveCollection( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the part converters below, dest is taken ByVal, so this call cannot rebind the
        ''' caller's variable. The converted CTrackInfo is obtained through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The setting, type-counter and size-counter converters all take dest ByRef and return the
        ''' V401 object produced by the matching UnityToUnity method.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function


    End Class

End Namespace
