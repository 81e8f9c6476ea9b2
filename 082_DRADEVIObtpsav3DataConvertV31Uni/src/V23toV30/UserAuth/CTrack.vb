' Passes V2.3-to-V3.0 conversion of track records to the same-named CTrack class in the
' DataConvertV30 UnityToUnity library, along with their track settings and their type and size
' counters. No method adds logic of its own: each hands its arguments through unchanged and
' returns the underlying method's result. Behaviour on null, empty or out-of-range input is
' therefore whatever that library does.
Namespace V23toV30.UserAuth
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        ''' <summary>
        ''' Both the returned integer and the use of intStartIndex come entirely from the underlying
        ''' MoveCollection. destList is passed on by reference, so a collection that method assigns
        ''' reaches the caller only if its parameter is ByRef as well.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' dest is taken ByVal here, so even if the underlying method replaced it, the caller's
        ''' variable would stay unchanged; the converted item is the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) As DataObjectV30.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this wrapper and the two counter wrappers take dest ByRef, so a
        ''' replacement object can flow back to the caller.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
