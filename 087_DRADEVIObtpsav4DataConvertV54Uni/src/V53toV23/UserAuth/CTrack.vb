' Converts V53 usage-tracking data (track info collections, single entries, track settings, and
' type and size counters) to V23. Each conversion chains a V53toV30 converter with its V30toV23
' counterpart. Every method builds a V30 intermediate first and then passes that intermediate to
' the second stage, together with the caller's destination where there is one. MoveCollection
' differs from the others: the caller supplies the V23 destination list and receives an Integer
' back.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DataConvert = DRADEVIO.bt.psa.v4.DataConvertV54

Namespace V53toV23.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' The whole source list becomes a new V30 collection, which the V30toV23 step then turns
        ''' into a new V23 collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection
            'VersionUp copy+paste
            Dim tempListV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            tempListV30 = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(tempListV30))
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            'VersionUp copy+paste
            Dim tempList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            MoveCollection = intStartIndex
            ' The V53 list is first converted into a complete V30 collection with
            ' CreateCollection. Only the second stage works on destList, starting at
            ' intStartIndex, and its Integer result is returned unchanged.
            tempList = V53toV30.UserAuth.CTrack.CreateCollection(sourceList)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(tempList, destList, intStartIndex))
        End Function

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            ' Here dest is ByVal, unlike the setting and counter converters. Any object the second
            ' stage creates therefore reaches the caller only through the return value.
            tempV30 = V53toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(tempV30, dest))
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            ' The track setting conversion takes the caller's ByRef dest and forwards it to the
            ' V30toV23 stage without a Nothing check.
            tempV30 = V53toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(tempV30, dest))
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The type and size counter converters follow the same two-stage pattern. Each passes
            ' Nothing for the V30 target and hands its ByRef dest straight to the V30toV23 stage.
            tempV30 = V53toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(tempV30, dest))
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            'VersionUp copy+paste
            Dim tempV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            tempV30 = V53toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return (DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(tempV30, dest))
        End Function

    End Class
End Namespace
