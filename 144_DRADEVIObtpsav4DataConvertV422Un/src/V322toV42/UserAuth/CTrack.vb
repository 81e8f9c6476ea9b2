' Provides V322-to-V42 conversion of track records and their setting and counter parameters. Every
' method forwards its arguments unchanged to the same-named CTrack method in the DataConvertV42
' UnityToUnity V322toV42 namespace and returns that result as is. CreateCollection builds a V42
' collection from a V322 one. MoveCollection instead takes an existing destination collection and
' a start index and passes back the library's Integer result. No state is kept here, so calls may
' come in any order.
Namespace V322toV42.UserAuth
Public Class CTrack

    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection) As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection

        CreateCollection = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        MoveCollection = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

    ''' <summary>
    ''' Here dest is ByVal, unlike the parameter converters below. A reassignment made inside the
    ''' library cannot reach the caller's variable, so callers must use the returned object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo, _
                                   ByVal dest As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.CTrackInfo

        ConvertItem = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' Because dest is ByRef, a dest the library replaces is seen by the caller. This wrapper
    ''' itself only forwards.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, _
                                   ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTrackSetting

        ConvertTrackSetting = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

    ''' <summary>
    ''' The two counter converters route to the library's CTrack class, not its CUser class, even
    ''' though CUser offers methods with the same signatures.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                                   ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter

        ConvertTypeCounter = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
                                   ByRef dest As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter) _
                                   As bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter

        ConvertSizeCounter = bt.psa.v4.DataConvertV42.UnityToUnity.V322toV42.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

End Class
End Namespace
