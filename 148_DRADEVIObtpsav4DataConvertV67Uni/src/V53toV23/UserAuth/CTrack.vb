' Converts tracking data from the V53 object model to V23 by passing each object through V30
' first. Every method calls the V53-to-V30 converter with a Nothing destination to get an
' intermediate V30 object. It then gives that object, along with the caller's destination or start
' index, to the matching V30-to-V23 converter. Collections, single track records, and the track
' setting, type counter and size counter parameters all follow this pattern. None of the mapping
' is done here.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.UserAuth
Imports PV2 = DRADEVIO.bt.psa.v2
Imports PV3 = DRADEVIO.bt.psa.v3
Imports PV4 = DRADEVIO.bt.psa.v4
Imports PV2Auth = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports PV3Auth = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports PV4Auth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V53toV23.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As PV4Auth.CTrackInfoCollection) As PV2Auth.CTrackInfoCollection
            Dim pv3Src As PV3Auth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return V30toV23.UserAuth.CTrack.CreateCollection(pv3Src)
        End Function
        ''' <summary>
        ''' Returns the Integer that the V30-to-V23 MoveCollection returns for the caller's
        ''' destList.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As PV4Auth.CTrackInfoCollection, ByRef destList As PV2Auth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is built into a new V30 collection with CreateCollection, not
            ' moved, so intStartIndex only affects the second stage's placement in destList.
            Dim pv3Src As PV3Auth.CTrackInfoCollection = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return V30toV23.UserAuth.CTrack.MoveCollection(pv3Src, destList, intStartIndex)
        End Function
        ''' <summary>
        ''' Unlike the parameter converters below, dest is ByVal here, so if the second stage swaps
        ''' in another object the caller's variable is not updated; callers should use the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As PV4Auth.CTrackInfo, ByVal dest As PV2Auth.CTrackInfo) As PV2Auth.CTrackInfo
            Dim pv3Src As PV3Auth.CTrackInfo = V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return V30toV23.UserAuth.CTrack.ConvertItem(pv3Src, dest)
        End Function

        ''' <summary>
        ''' ByRef dest is forwarded to the second stage, so a replacement object assigned there
        ''' reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As PV4Auth.Parameter.CTrackSetting, ByRef dest As PV2Auth.Parameter.CTrackSetting) As PV2Auth.Parameter.CTrackSetting
            Dim pv3Src As PV3Auth.Parameter.CTrackSetting = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return V30toV23.UserAuth.CTrack.ConvertTrackSetting(pv3Src, dest)
        End Function
        ''' <summary>
        ''' Type and size counters use the V53toV30 CTrack converters here, not the CUser ones.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As PV4Auth.Parameter.CTypeCounter, ByRef dest As PV2Auth.Parameter.CTypeCounter) As PV2Auth.Parameter.CTypeCounter
            Dim pv3Src As PV3Auth.Parameter.CTypeCounter = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return V30toV23.UserAuth.CTrack.ConvertTypeCounter(pv3Src, dest)
        End Function
        Public Shared Function ConvertSizeCounter(source As PV4Auth.Parameter.CSizeCounter, ByRef dest As PV2Auth.Parameter.CSizeCounter) As PV2Auth.Parameter.CSizeCounter
            Dim pv3Src As PV3Auth.Parameter.CSizeCounter = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return V30toV23.UserAuth.CTrack.ConvertSizeCounter(pv3Src, dest)
        End Function

    End Class

End Namespace
