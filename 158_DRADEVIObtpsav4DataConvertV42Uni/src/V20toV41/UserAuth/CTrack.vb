' Hands v2 track records, and their track settings and type and size counters, to V4.1 objects by
' passing every call to the class of the same name under the namespace aliased as
' ConvDataConvertV41. Nothing is converted or stored here. Arguments go through unchanged and each
' result comes straight back, so behaviour on empty or Nothing input is decided by the aliased
' class.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports ConvDataConvertV41 = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.UserAuth

Namespace V20toV41.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DataObjectV41.Device.UserAuth.CTrackInfoCollection
            Return ConvDataConvertV41.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' intStartIndex and sourceList pass through unchanged, and the returned integer is
        ''' whatever the aliased MoveCollection returns. destList is ByRef, so if that call swaps in
        ''' another collection, the caller sees the new one.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                       ByRef destList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Return ConvDataConvertV41.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other item methods here, dest is ByVal, so reassigning it further down never
        ''' reaches the caller. Use the returned object instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV41.Device.UserAuth.CTrackInfo) As DataObjectV41.Device.UserAuth.CTrackInfo
            Return ConvDataConvertV41.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' The counter and setting methods below pass dest ByRef to the aliased class, so a
        ''' replacement object assigned there can reach the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting
            Return ConvDataConvertV41.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            Return ConvDataConvertV41.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            Return ConvDataConvertV41.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
