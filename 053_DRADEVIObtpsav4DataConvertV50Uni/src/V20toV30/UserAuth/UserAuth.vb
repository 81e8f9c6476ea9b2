' Converts v2 user-authentication data, namely tracking info, counters and authentication
' settings, to v3.0. Every method makes a v2.3 intermediate with the matching V20toV23 converter
' and hands it to the matching V23toV30 converter. Item conversions give the first stage Nothing
' as destination, so the intermediate is always new, and only the second stage sees the caller's
' destination. Collection methods convert the entire source list in the first stage before the
' second stage runs.
Option Strict Off
Option Explicit On

Namespace V20toV30.UserAuth
''' <summary>
''' Groups the tracking conversions: track-info collections, single track items, track settings and
''' type and size counters.
''' </summary>
Public Class CTrack

    ''' <summary>
    ''' The v2.3 collection is created from the whole source list and passed on. The returned
    ''' collection is the one the second stage builds.
    ''' </summary>
    Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        Dim v23Coll As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        v23Coll = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v23Coll)
    End Function

    ''' <summary>
    ''' The entire source list is converted first, even when intStartIndex skips part of it in the
    ''' second stage. The second stage's Integer result is returned as is.
    ''' </summary>
    Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                   ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
        destV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(destV23, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' Unlike the other item methods, dest is taken ByVal. If the second stage replaces the
    ''' reference, that does not reach the caller; only changes made to the object itself are
    ''' visible, along with the returned item.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(v23down, dest)
    End Function

    ''' <summary>
    ''' Nothing goes to the first stage, so a fresh v2.3 track setting is built, and dest is filled
    ''' or returned by the second stage.
    ''' </summary>
    Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
                                         As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(v23down, dest)
    End Function

    ''' <summary>
    ''' The type counter follows the same two-stage path, with dest reaching only the V23toV30
    ''' converter.
    ''' </summary>
    Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                                        As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(v23down, dest)
    End Function

    ''' <summary>
    ''' The size counter follows the same two-stage path as the type counter, with Nothing passed to
    ''' the first stage.
    ''' </summary>
    Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
                                        As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(v23down, dest)
    End Function

End Class


''' <summary>
''' Groups the authentication-setting conversion and the conversion of its domain-information part.
''' </summary>
Public Class CAuthSetting
    ''' <summary>
    ''' The v2.3 authentication setting is rebuilt from source on every call before the second stage
    ''' converts it into dest.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                     ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting) _
                                      As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CAuthSetting
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertItem(v23down, dest)
    End Function

    ''' <summary>
    ''' Despite its name, it converts a single domain-info object. The first stage gets Nothing and
    ''' builds a new v2.3 object, then dest is passed to the second stage.
    ''' </summary>
    Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                               ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertList(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.UserAuth.CAuthSetting.ConvertList(v23down, dest)
    End Function
End Class
End Namespace
