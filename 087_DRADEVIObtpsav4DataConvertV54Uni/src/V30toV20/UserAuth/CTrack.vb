' Converts user-authentication tracking data from V3.0 to V2.0 through V2.3: track info items and
' collections, track settings, and type and size counters. Each method calls this project's
' V30toV23.UserAuth.CTrack and passes the V2.3 result to the matching CV23.V23toV20 method,
' returning its result. The single-object methods pass Nothing as the first step's destination. No
' state is kept between calls.
Imports D20DO = DRADEVIO.bt.psa.v2.DataObject
Imports D20DOC = DRADEVIO.bt.psa.v2.DataObject.Collection
Imports D20DOE = DRADEVIO.bt.psa.v2.DataObject.Enum
Imports D23DO = DRADEVIO.bt.psa.v2.DataObjectV23
Imports D23DOE = DRADEVIO.bt.psa.v2.DataObjectV23.Enum
Imports D30DO = DRADEVIO.bt.psa.v3.DataObjectV30
Imports [DO] = DRADEVIO.bt.psa.v4.DataObjectV54
Imports CV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V30toV20.UserAuth

    Public Class CTrack

        ''' <summary>CTrackInfoCollectionの作成</summary>
        Public Shared Function CreateCollection(ByVal sourceList As D30DO.Device.UserAuth.CTrackInfoCollection) As D20DO.Device.UserAuth.CTrackInfoCollection
            Dim tmp23 = V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return CV23.V23toV20.UserAuth.CTrack.CreateCollection(tmp23)
        End Function

        ''' <summary>CTrackInfoCollectionを分割する</summary>
        Public Shared Function MoveCollection(ByVal sourceList As D30DO.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As D20DO.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source list is converted to V2.3 before splitting, so intStartIndex
            ' indexes that intermediate collection and the Integer result comes from the CV23
            ' step.
            Dim tmp23 = V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return CV23.V23toV20.UserAuth.CTrack.MoveCollection(tmp23, destList, intStartIndex)
        End Function

        ''' <summary>CTrackInfoオブジェクトの変換</summary>
        Public Shared Function ConvertItem(ByVal source As D30DO.Device.UserAuth.CTrackInfo, ByVal dest As D20DO.Device.UserAuth.CTrackInfo) As D20DO.Device.UserAuth.CTrackInfo
            ' Unlike the setting and counter methods, dest is ByVal here, so an object created for
            ' it downstream does not reach the caller's variable; use the return value.
            Dim tmp23 = V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return CV23.V23toV20.UserAuth.CTrack.ConvertItem(tmp23, dest)
        End Function

        ''' <summary>CTrackSettingオブジェクトの変換</summary>
        Public Shared Function ConvertTrackSetting(ByVal source As D30DO.Device.UserAuth.Parameter.CTrackSetting, _
                                           ByRef dest As D20DO.Device.UserAuth.Parameter.CTrackSetting) As D20DO.Device.UserAuth.Parameter.CTrackSetting
            ' The ByRef dest is forwarded unchanged to the CV23 step; the V2.3 step never sees it.
            Dim tmp23 = V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return CV23.V23toV20.UserAuth.CTrack.ConvertTrackSetting(tmp23, dest)
        End Function

        ''' <summary>CTypeCounterオブジェクトの変換</summary>
        Public Shared Function ConvertTypeCounter(ByVal source As D30DO.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As D20DO.Device.UserAuth.Parameter.CTypeCounter) As D20DO.Device.UserAuth.Parameter.CTypeCounter
            ' Counters go through the CTrack converters in both steps, matching the class rather
            ' than any shared counter converter.
            Dim tmp23 = V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return CV23.V23toV20.UserAuth.CTrack.ConvertTypeCounter(tmp23, dest)
        End Function

        ''' <summary>CSizeCounterオブジェクトの変換</summary>
        Public Shared Function ConvertSizeCounter(ByVal source As D30DO.Device.UserAuth.Parameter.CSizeCounter, _
                                           ByRef dest As D20DO.Device.UserAuth.Parameter.CSizeCounter) As D20DO.Device.UserAuth.Parameter.CSizeCounter
            Dim tmp23 = V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return CV23.V23toV20.UserAuth.CTrack.ConvertSizeCounter(tmp23, dest)
        End Function

    End Class

End Namespace
