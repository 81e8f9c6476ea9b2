' Carries v2.0 user-tracking data up to v3.0 without holding any state: single track records,
' their collections, track settings, and type and size counters. Every method runs the same two
' steps. The V20toV23 converter rebuilds the input as a v2.3 object or collection. The matching
' V23toV30 method under bt.psa.v4.DataConvertV69 then produces the v3.0 result, which is returned
' unchanged. Single-object methods give the first step Nothing as destination, and the caller's
' dest or destList is seen only by the second step.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V20toV30.UserAuth
    Public Class CTrack
        Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(objV23)

        End Function

        ''' <summary>
        ''' Even for a move, the first step is CreateCollection over the whole sourceList, so every
        ''' element is converted to v2.3 first. destList and intStartIndex then go unchanged to the
        ''' v2.3 to v3.0 MoveCollection, whose integer result is returned.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(objV23, destList, intStartIndex)

        End Function
        ''' <summary>
        ''' Unlike the other single-object converters here, dest is ByVal, so only the returned
        ''' object reaches the caller; if the second step replaced its dest reference, the caller's
        ''' variable would not change.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(objV23, dest)

        End Function
        Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objV23, dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objV23, dest)
        End Function
        ''' <summary>
        ''' Size counters use the same route as type counters, with dest ByRef and passed only to
        ''' the second step.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objV23 As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return bt.psa.v4.DataConvertV69.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objV23, dest)
        End Function

    End Class

End Namespace
