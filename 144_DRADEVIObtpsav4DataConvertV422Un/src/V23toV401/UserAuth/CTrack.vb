' Converts V23 usage-tracking data to V401: whole track-info collections, single entries, and the
' track setting, type counter and size counter parts. Every method is a one-line pass-through to
' the DataConvertV401 V23toV401 CTrack converter of the same name, so conversion rules, validation
' and null handling all belong there. No state is shared between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401
Namespace V23toV401.UserAuth
    Public Class CTrack


        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.CreateCollection(sourceList)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' intStartIndex and the returned Integer pass through untouched; this method adds no
            ' index arithmetic of its own.
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the other methods, so if the converter replaces it the
        ''' caller's variable is unchanged; use the return value to get the converted entry.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As v4.DataObjectV401.Device.UserAuth.CTrackInfo) As v4.DataObjectV401.Device.UserAuth.CTrackInfo
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTrackSetting(source, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertTypeCounter(source, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV401.UnityToUnity.V23toV401.UserAuth.CTrack.ConvertSizeCounter(source, dest)
        End Function

    End Class
End Namespace
