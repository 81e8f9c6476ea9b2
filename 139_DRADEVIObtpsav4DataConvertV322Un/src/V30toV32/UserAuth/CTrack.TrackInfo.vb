' Converts V30 track information for user authentication into V32 objects. Each method forwards
' its arguments as given to the same-named CTrack method under DataConvertV32.UnityToUnity and
' returns that result. The bare type names are the imported V32 ones, and the V30 types are
' qualified in full to keep the two apart.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter

Namespace V30toV32.UserAuth
Partial Public Class CTrack
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection
        ' The target needs its full name, since an unqualified CTrack here is this wrapper class
        ' and the call would recurse.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(sourceList)
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                   ByRef destList As CTrackInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    ''' With dest passed ByVal, a replacement CTrackInfo from the target is visible to the caller
    ''' only through the returned value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)
    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)
    End Function
End Class
End Namespace
