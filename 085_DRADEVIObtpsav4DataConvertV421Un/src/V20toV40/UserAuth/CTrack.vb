' Converts v2.0 user-auth track data, both collections and single objects, to v4.0 by chaining the
' v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v4.0 CTrack converters. No conversion logic lives here:
' each method feeds its input to the first stage and passes each result on to the next. The
' intermediate stages get Nothing as destination. Only the final stage sees the caller's
' destination, and its return value is returned unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Namespace V20toV40.UserAuth
Public Class CTrack

#Region "Convert Method"

    ''' <summary>
    ''' The inner call builds a v2.3 collection from sourceList, the outer call turns that into a
    ''' v3.0 collection, and the v3.0-to-v4.0 step creates the collection that is returned.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        Dim objV30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return V30toV40.UserAuth.CTrack.CreateCollection(objV30List)

    End Function

    ''' <summary>
    ''' The whole source list is converted to v3.0 first. The v4.0 converter then moves it into
    ''' destList starting at intStartIndex, and its Integer result is returned as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim objV30List As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))
        Return V30toV40.UserAuth.CTrack.MoveCollection(objV30List, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Unlike the setting and counter converters, dest is taken ByVal here. Both intermediate
    ''' stages get Nothing as destination, so only the last step uses dest.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = V23toV30.UserAuth.CTrack.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
        Return V30toV40.UserAuth.CTrack.ConvertItem(objV30, dest)

    End Function

    ''' <summary>
    ''' Track setting, type counter and size counter conversions follow the same three-step pattern,
    ''' each with its own local v2.3 and v3.0 destinations set to Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = V23toV30.UserAuth.CTrack.ConvertTrackSetting(objV23, objV30Dest)
        Return V30toV40.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)

    End Function

    ''' <summary>
    ''' Uses the CTrack counter converters at every stage, while CUser routes the same counter types
    ''' through its own CUser converters.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = V23toV30.UserAuth.CTrack.ConvertTypeCounter(objV23, objV30Dest)
        Return V30toV40.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        Dim objV23Dest As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objV23 As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, objV23Dest)
        Dim objV30Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
        Dim objV30 As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = V23toV30.UserAuth.CTrack.ConvertSizeCounter(objV23, objV30Dest)
        Return V30toV40.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)

    End Function

#End Region

End Class
End Namespace
