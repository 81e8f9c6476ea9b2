' Converts V345 user-tracking data, both lists and single settings or counters, to V23. Each
' method runs the V345-to-V30 converter first and feeds its V30 result straight into the matching
' V30-to-V23 converter. The class holds no state and maps no fields of its own. Single-object
' conversions pass Nothing as the intermediate target and give the caller's dest only to the
' second step.
Imports DRADEVIO.bt.psa.v4
Namespace V345toV23.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection) As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CTrack.CreateCollection(sourceList))
    End Function

    ''' <summary>
    ''' The whole source list is turned into a V30 collection first. That collection, destList and
    ''' intStartIndex then go to the V30-to-V23 move, and its Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CTrackInfoCollection, ByRef destList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Here dest is taken ByVal, unlike the setting and counter methods. Any replacement object
    ''' that the second step builds reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.UserAuth.CTrackInfo, ByVal dest As v2.DataObjectV23.Device.UserAuth.CTrackInfo) As v2.DataObjectV23.Device.UserAuth.CTrackInfo
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                    v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), dest)
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        Return v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(v4.DataConvertV345.UnityToUnity.V345toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), dest)
    End Function
End Class
End Namespace
