' Converts tracking data from V23 to V32 data objects: the track info collection, single track
' entries, and the track setting, type counter and size counter parameters. Every method runs the
' V23-to-V30 converter of the same member name first and passes its V30 result to the V30-to-V32
' converter. The V30 objects therefore exist only inside each call, and the order cannot be
' swapped. Single-object methods give the first stage a Nothing destination and hand the caller's
' dest only to the second stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3


Namespace V23toV32.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' The whole source collection is converted to a V30 collection before the second stage
        ''' builds the V32 collection from it, so both stages run over the full list before anything
        ''' is returned.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV32.Device.UserAuth.CTrackInfoCollection

            Dim ret32 As DataObjectV32.Device.UserAuth.CTrackInfoCollection
            Dim objTmp30List As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(objTmp30List)

            Return ret32
        End Function

        ''' <summary>
        ''' Converts the full source to V30 with CreateCollection, then hands it, destList and
        ''' intStartIndex to the V30-to-V32 MoveCollection, whose integer result is passed back
        ''' unchanged. Because destList is ByRef, that stage may replace the caller's collection
        ''' reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim ret As Integer
            Dim objTmp30List As DataObjectV30.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)

            ret = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(objTmp30List, destList, intStartIndex)

            Return ret
        End Function

        ''' <summary>
        ''' Unlike the other single-object methods, dest is ByVal here. If the second stage replaces
        ''' it, the caller's variable keeps its old reference, so rely on the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV32.Device.UserAuth.CTrackInfo) As DataObjectV32.Device.UserAuth.CTrackInfo

            Dim ret32 As DataObjectV32.Device.UserAuth.CTrackInfo
            Dim obj30 As DataObjectV30.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(obj30, dest)

            Return ret32
        End Function

        ''' <summary>
        ''' Track setting, type counter and size counter all follow the ConvertItem pattern, calling
        ''' the identically named members of the stage CTrack converters.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(obj30, dest)

            Return ret32
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' CUser has a member with this same signature that goes through the CUser stage
            ' converters instead, so the two are not interchangeable without checking that both
            ' stages behave alike.
            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(obj30, dest)

            Return ret32
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter

            Dim tmp23 As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = source
            Dim ret32 As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            Dim obj30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim objTmp30 As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            obj30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tmp23, objTmp30)
            ret32 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(obj30, dest)

            Return ret32
        End Function

    End Class

End Namespace
