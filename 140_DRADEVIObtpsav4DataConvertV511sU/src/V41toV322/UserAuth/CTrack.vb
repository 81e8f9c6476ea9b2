' Converts v4.1 user-authentication track data to the v3.2.2 data objects by forwarding each call,
' arguments unchanged, to the same-named shared method of UnityToUnity.V41toV322.UserAuth.CTrack.
' No state is kept and nothing is checked here, so empty or Nothing input behaves as that class
' defines. The list methods cover whole track collections, ConvertItem covers one entry, and the
' parameter converters cover the setting and counter objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports blts = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine

Imports v2 = DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V41toV322.UserAuth
Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As v2.Device.UserAuth.CTrackInfoCollection
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CTrack.CreateCollection(sourceList)

    End Function
    ''' <summary>
    ''' destList is ByRef, so a list that the delegated method assigns replaces the caller's. The
    ''' Integer result is returned unchanged.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, _
                                          ByRef destList As v2.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function
    ''' <summary>
    ''' dest is ByVal here, so a new object created by the delegated call reaches the caller only
    ''' through the return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As CTrackInfo, _
                                       ByVal dest As v2.Device.UserAuth.CTrackInfo) As v2.Device.UserAuth.CTrackInfo
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CTrack.ConvertItem(source, dest)
    End Function
    ''' <summary>
    ''' Because dest is ByRef, a replacement created by the delegated method also updates the
    ''' caller's variable. The type and size counter converters below follow the same pattern.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As Parameter.CTrackSetting, _
                                               ByRef dest As v2.Device.UserAuth.Parameter.CTrackSetting) As v2.Device.UserAuth.Parameter.CTrackSetting
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, _
                                              ByRef dest As v2.Device.UserAuth.Parameter.CTypeCounter) As v2.Device.UserAuth.Parameter.CTypeCounter
        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, _
                                              ByRef dest As v2.Device.UserAuth.Parameter.CSizeCounter) As v2.Device.UserAuth.Parameter.CSizeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV322.UserAuth.CTrack.ConvertSizeCounter(source, dest)
    End Function
End Class
End Namespace
