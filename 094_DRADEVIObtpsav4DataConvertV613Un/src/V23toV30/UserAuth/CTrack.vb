Namespace V23toV30.UserAuth
    ''' <summary>
    ''' CTrack class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' List data convert
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <returns>ConvertList</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' Builds a new V30 track collection from the V23 one by delegating to the existing
            ' converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function
        ''' <summary>
        ''' List data convert
        ''' </summary>
        ''' <param name="sourceList">source List</param>
        ''' <param name="destList">dest List</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <returns>int value</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal intStartIndex As Integer) As Integer
            ' destList is by reference and intStartIndex is passed through untouched. The integer
            ' result comes straight from the existing converter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Object convert
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' dest is taken by value here, unlike the other converters. If the existing converter
            ' replaces the object, only the return value carries the new one, and the caller's
            ' variable still refers to the old object.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Convert TrackSetting
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' Track setting, type counter and size counter each have their own converter method.
            ' ConvertItem is not used for them.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function
        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' Pass-through with dest by reference, so a replaced counter object reaches the
            ' caller.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function
        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source">source object</param>
        ''' <param name="dest">dest object</param>
        ''' <returns>dest object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' Same pass-through as ConvertTypeCounter.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class

End Namespace
