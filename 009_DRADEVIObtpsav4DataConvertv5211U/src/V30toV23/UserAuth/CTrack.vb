' Forwards V30-to-V23 conversion of track records, track collections, the track setting and its
' type and size counters to the same-named methods of the V30toV23 track converter in
' DataConvertV30. Each method is one pass-through call that hands its arguments on unchanged,
' ByRef destinations included, and returns the delegate's result. Nothing is created, checked or
' kept here.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV23.UserAuth
	Public Class CTrack
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' The returned Integer comes straight from the delegate; because destList is ByRef, a
        ''' collection the delegate assigns to it replaces the caller's reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal, so only changes to the object passed in are visible to the caller, not a
        ''' replacement; read the return value for the converted record.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' A Nothing dest is not replaced here; it reaches the delegate unchanged.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function
    End Class
End Namespace
