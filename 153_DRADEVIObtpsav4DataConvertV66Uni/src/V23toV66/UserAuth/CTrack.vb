' Converts user-authentication track data from V23 objects to V66 objects by chaining two
' converters. Every method first turns its V23 input into the V30 form, then hands that V30 value
' to the same-named V30-to-V66 method and returns whatever it returns. All methods are Shared and
' keep no state, and the V30 intermediate lives only for one call. The first step is always given
' Nothing as its destination, so the caller's destination is seen only by the second step.
Namespace V23toV66.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection

            ' The whole V23 collection is rebuilt as a new V30 collection, and the V30-to-V66 step
            ' then builds the returned V66 collection from it.
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.CreateCollection(listV30)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Even when moving, the first step builds a complete separate V30 collection with
            ' CreateCollection. Only the second step writes into destList at intStartIndex, and
            ' its Integer result is returned unchanged.
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.MoveCollection(listV30, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfo

            ' dest is ByVal here, unlike in the setting and counter methods, so a replacement
            ' object made downstream reaches the caller only through the return value.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertItem(sourceV30, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTrackSetting

            ' The setting method and both counter methods take dest ByRef and forward it only to
            ' the second step.
            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertTrackSetting(sourceV30, dest)

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertTypeCounter(sourceV30, dest)

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV66.UserAuth.CTrack.ConvertSizeCounter(sourceV30, dest)

        End Function

    End Class

End Namespace
