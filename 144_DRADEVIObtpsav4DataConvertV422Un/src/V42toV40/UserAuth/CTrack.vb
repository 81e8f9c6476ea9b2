' Exposes, under the V42toV40.UserAuth namespace, conversion of V42 track information and its
' track-setting, type-counter and size-counter parameters into the V40 object model that the Vb
' alias names. Each shared function holds no state. It passes its arguments straight to the
' same-named function of the UnityToUnity V42toV40 CTrack class and returns that result unchanged,
' so all conversion rules, including what happens on empty or null input, live there.
Imports Vb = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V42toV40.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection) As Vb.Device.UserAuth.CTrackInfoCollection

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    ''' <summary>
    ''' Because destList is ByRef, the called conversion may replace the caller's collection
    ''' reference as well as fill it, and the Integer it returns is passed back as is.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                   ByRef destList As Vb.Device.UserAuth.CTrackInfoCollection, _
                                   ByVal intStartIndex As Integer) As Integer

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Unlike the other converters here, dest is ByVal, so only the returned object reaches the
    ''' caller; a dest replaced inside the delegate does not.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, _
                                        ByVal dest As Vb.Device.UserAuth.CTrackInfo) As Vb.Device.UserAuth.CTrackInfo

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                                     ByRef dest As Vb.Device.UserAuth.Parameter.CTrackSetting) As Vb.Device.UserAuth.Parameter.CTrackSetting

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As Vb.Device.UserAuth.Parameter.CTypeCounter) As Vb.Device.UserAuth.Parameter.CTypeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                     ByRef dest As Vb.Device.UserAuth.Parameter.CSizeCounter) As Vb.Device.UserAuth.Parameter.CSizeCounter

        Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V42toV40.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
