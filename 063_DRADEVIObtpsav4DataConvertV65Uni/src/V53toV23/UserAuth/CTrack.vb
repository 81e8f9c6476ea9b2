' Converts V53 tracking data to V23 by chaining the V53toV30 converter into the V30toV23
' converter. The data covers track records, their collections, track settings, and type and size
' counters. Each method runs the first step with a Nothing destination. It then hands that V30
' result and the caller's destination to the second step.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V53toV23.UserAuth
Public Class CTrack
#Region "CreateCollection"

    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The whole source is first built into a new V30 collection with CreateCollection. Only that
    ''' collection is moved into destList, starting at intStartIndex, and the integer returned is
    ''' whatever the V30toV23 MoveCollection returns.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Unlike the other methods here, dest is ByVal. If the second step replaces it, the caller
    ''' sees the new object only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function
    ''' <summary>
    ''' Settings and counters take dest ByRef, so the V30toV23 step can hand a replaced destination
    ''' back through the caller's variable.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DataConvertV65.UnityToUnity.V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
#End Region
End Class
End Namespace
