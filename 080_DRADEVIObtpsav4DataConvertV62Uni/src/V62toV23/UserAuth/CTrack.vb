' Converts V62 job-tracking data to the V23 model. Each object runs first through the V62→V30
' track converter and then through the V30→V23 one. Collections, single tracking records, the
' tracking setting and the type and size counters each have their own method, and all follow that
' order. The V30 step is always given Nothing as destination, so a caller-supplied destination
' only reaches the V30→V23 step.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter

Namespace  V62toV23.UserAuth
Public Class CTrack

#Region "Track"
    ''' <summary>
    ''' Returns the V23 collection built from a V30 collection that is itself a fresh conversion of
    ''' sourceList.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.UserAuth.CTrackInfoCollection) As _
                            DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Dim TrackCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(TrackCollection)
    End Function
    ''' <summary>
    ''' The whole source list is converted first with CreateCollection. Only then does the V30→V23
    ''' MoveCollection place the items into destList from intStartIndex, and its integer result is
    ''' returned as it is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As _
                        DataObjectV62.Device.UserAuth.CTrackInfoCollection, ByRef destList As _
                        DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim TrackCollection As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CTrack.CreateCollection(sourceList)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(TrackCollection, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal here, unlike in the other item methods, so if the V30→V23 step replaces it,
    ''' the caller sees the new object only through the return value.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV62.Device.UserAuth.CTrackInfo, ByVal dest As _
        DataObjectV23.Device.UserAuth.CTrackInfo) As DataObjectV23.Device.UserAuth.CTrackInfo
        Dim TrackItem As DataObjectV30.Device.UserAuth.CTrackInfo = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(TrackItem, dest)
    End Function
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As _
      DataObjectV62.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As _
      DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Dim V30Item As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(V30Item, dest)
    End Function
    ''' <summary>
    ''' The type and size counters use each version's CTrack converters, while CUser converts the
    ''' same V62 counter types through its own CUser converters.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As _
      DataObjectV62.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As _
      DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Dim V30Item As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(V30Item, dest)
    End Function
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As _
      DataObjectV62.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As _
      DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Dim V30Item As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DataConvertV62.UnityToUnity.V62toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(V30Item, dest)
    End Function
#End Region

End Class
End Namespace
