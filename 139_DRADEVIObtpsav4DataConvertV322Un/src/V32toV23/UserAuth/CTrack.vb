' Converts V3.2 tracking data into V2.3 user-auth objects by forwarding every call to
' DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack. The data covered is the track info
' collection, single track entries, and their track-setting, type-counter and size-counter
' parameters. Types are written with full namespaces instead of import aliases, and Option Strict
' On rules out implicit narrowing on every return. The methods keep no state, so no call order is
' required.
Option Strict On

Namespace V32toV23.UserAuth
''' <summary>
''' Every member is Shared and only forwards its arguments, so the class is never instantiated for
''' its work.
''' </summary>
Public Class CTrack
    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection) _
        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

        ' The collection returned is built by the delegate from sourceList alone.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                             ByVal intStartIndex As Integer) As Integer

        ' destList goes on by reference, and the delegate's Integer is returned unchanged.
        ' intStartIndex is not range-checked here.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) _
        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo

        ' dest is ByVal, so the delegate can fill in the object dest points to but cannot replace
        ' the caller's reference. A new object would be visible only through the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) _
        As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

        ' dest is ByRef for the track setting, unlike ConvertItem, so a replacement the delegate
        ' stores through a ByRef parameter reaches the caller.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

        ' Same by-reference pass-through, for the type counter.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    ''' <summary>
    '''V2.3への変換
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
        ' Same by-reference pass-through, for the size counter; null handling is the delegate's.
        Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV23.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
