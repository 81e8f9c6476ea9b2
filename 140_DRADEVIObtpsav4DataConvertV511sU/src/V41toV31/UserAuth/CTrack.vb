' Converts v4.1 user-authentication track data to the v3.1 data objects by passing each call
' unchanged to the same-named shared method of UnityToUnity.V41toV31.UserAuth.CTrack and returning
' its result. The class holds no state, and no method adds checks of its own. Empty, Nothing or
' out-of-range input therefore behaves exactly as in that class. The collection methods work on
' whole track lists, ConvertItem on one entry, and the remaining converters on the setting and
' counter parts of an entry.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports blts = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Imports v3 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports v31blts = DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine
Imports v4 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports v41blts = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Namespace V41toV31.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As v3.Device.UserAuth.CTrackInfoCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CTrack.CreateCollection(sourceList)
    End Function
    ''' <summary>
    ''' intStartIndex and destList are forwarded as given. Because destList is ByRef, a list that
    ''' the delegated method assigns to it replaces the caller's variable. The Integer result is
    ''' returned untouched.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                          ByRef destList As v3.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function
    ''' <summary>
    ''' dest is ByVal here, unlike in the other converters, so a new object created by the delegated
    ''' call reaches the caller only through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                       ByVal dest As v3.Device.UserAuth.CTrackInfo) As v3.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CTrack.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' dest is ByRef, so if the delegated conversion assigns it a new instance, the caller's
    ''' variable is updated as well as receiving the return value.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As Parameter.CTrackSetting, _
                                               ByRef dest As v3.Device.UserAuth.Parameter.CTrackSetting) As v3.Device.UserAuth.Parameter.CTrackSetting
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CTrack.ConvertTrackSetting(source, dest)
     End Function

    ''' <summary>
    ''' This follows the same ByRef pass-through pattern as ConvertTrackSetting, applied to the
    ''' per-type counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, _
                                              ByRef dest As v3.Device.UserAuth.Parameter.CTypeCounter) As v3.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function
    ''' <summary>
    ''' This follows the same ByRef pass-through pattern, applied to the size counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, _
                                              ByRef dest As v3.Device.UserAuth.Parameter.CSizeCounter) As v3.Device.UserAuth.Parameter.CSizeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function

End Class
End Namespace
