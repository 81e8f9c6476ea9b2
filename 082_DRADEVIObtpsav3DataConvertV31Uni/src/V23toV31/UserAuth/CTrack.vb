' Converts user-authentication track data from the v2.3 model to the v3.1 model by chaining two
' converters: each method first turns its v2.3 input into a v3.0 object, then passes that
' intermediate to the matching v3.0-to-v3.1 converter and returns that converter's result. The
' v3.0 object lives only in a local variable and is never handed back to the caller. The class
' keeps no fields, so its shared methods do not depend on the order in which they are called.
Imports DBv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DBv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DBv31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Imports DVParameter31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V23toV31.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection( _
                ByVal sourceList As DBv23.CTrackInfoCollection) As DBv31.CTrackInfoCollection

            ' The whole v2.3 list is converted to a v3.0 collection first, and the v3.1 collection
            ' is then built from that intermediate rather than from the v2.3 list.
            Dim dest30 As DBv30.CTrackInfoCollection = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.CreateCollection(dest30)
        End Function

        Public Shared Function MoveCollection( _
                ByVal sourceList As DBv23.CTrackInfoCollection, _
                ByRef destList As DBv31.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            ' A fresh v3.0 collection is still built here; only the second step writes into the
            ' caller's existing destList from intStartIndex. Its integer result is returned
            ' unchanged, and because destList is ByRef, any replacement that step makes reaches
            ' the caller.
            Dim dest30 As DBv30.CTrackInfoCollection = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.MoveCollection(dest30, destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As DBv23.CTrackInfo, ByVal dest As DBv31.CTrackInfo) As DBv31.CTrackInfo
            Dim dest30 As DBv30.CTrackInfo
            ' Passing Nothing leaves creation of the v3.0 item to the first step, and the caller's
            ' dest is used only in the second step. Since dest is ByVal here, callers should use
            ' the returned object rather than their own variable.
            dest30 = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertItem(dest30, dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DBv23.Parameter.CTrackSetting, ByRef dest As DVParameter31.CTrackSetting) As DVParameter31.CTrackSetting

            ' The three parameter converters follow the same two-step pattern, and the caller's
            ' ByRef dest is forwarded only to the v3.0-to-v3.1 step.
            Dim dest30 As DBv30.Parameter.CTrackSetting = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertTrackSetting(dest30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DBv23.Parameter.CTypeCounter, ByRef dest As DVParameter31.CTypeCounter) As DVParameter31.CTypeCounter

            Dim dest30 As DBv30.Parameter.CTypeCounter = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertTypeCounter(dest30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DBv23.Parameter.CSizeCounter, ByRef dest As DVParameter31.CSizeCounter) As DVParameter31.CSizeCounter

            Dim dest30 As DBv30.Parameter.CSizeCounter = DataConvertV31.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DataConvertV31.UnityToUnity.V30toV31.UserAuth.CTrack.ConvertSizeCounter(dest30, dest)
        End Function

    End Class
End Namespace
