' Converts V2.0 track information, its collection, and its track setting, type counter and size
' counter parameters to V3.0. Every method first runs the V20toV23 converter and then feeds that
' V2.3 result to the V23toV30 converter, so V2.3 is the only bridge between the two models. The
' collection methods convert the whole V2.0 list before the V3.0 step sees it. The single-object
' methods pass the caller's V3.0 destination only to the second step, and no state is shared
' between calls.
Option Explicit On
Option Strict On

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23


Namespace V20toV30.UserAuth
    ''' <summary>
    ''' Track情報に関連するクラス
    ''' </summary>
    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV30.Device.UserAuth.CTrackInfoCollection

            Dim destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection
            destList = DataConvertUnityV23V30.UserAuth.CTrack.CreateCollection(DataConvertUnityV20V23.UserAuth.CTrack.CreateCollection(sourceList))

            Return CType(destList, DataObjectV30.Device.UserAuth.CTrackInfoCollection)
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV30.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' All of sourceList is converted before the move, so intStartIndex and destList matter
            ' only to the V23toV30 move, whose Integer result is returned as it is.
            Dim src As DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
                DataConvertUnityV20V23.UserAuth.CTrack.CreateCollection(CType(sourceList, DataObjectV20.Device.UserAuth.CTrackInfoCollection))

            Return (DataConvertUnityV23V30.UserAuth.CTrack.MoveCollection(src, destList, intStartIndex))
        End Function

        ''' <summary>
        ''' dest is taken ByVal here, unlike the other converters in this class. If the V23toV30
        ''' step replaces it, the caller's variable keeps its old reference, and the returned object
        ''' is the only way the replacement reaches the caller.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV30.Device.UserAuth.CTrackInfo) _
                                              As DataObjectV30.Device.UserAuth.CTrackInfo

            ' Nothing is passed directly as the V2.3 destination, and the first stage's result is
            ' cast to the V2.3 track type before the second stage receives it.
            Dim tmpTrack As DataObjectV30.Device.UserAuth.CTrackInfo = _
                    DataConvertUnityV23V30.UserAuth.CTrack.ConvertItem(CType(DataConvertUnityV20V23.UserAuth.CTrack.ConvertItem(source, Nothing), DataObjectV23.Device.UserAuth.CTrackInfo), dest)

            Return tmpTrack
        End Function

        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting) _
                  As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            Dim src As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting = CType(source, DataObjectV20.Device.UserAuth.Parameter.CTrackSetting)
            ' The V2.3 destination starts as Nothing and is not read again, so only the first
            ' stage's return value reaches the second stage.
            Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            ' If the first stage returned an object that is not a V2.3 track setting, the CType
            ' would throw InvalidCastException before the V23toV30 call.
            Dim tmpData As DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                DataConvertUnityV23V30.UserAuth.CTrack.ConvertTrackSetting( _
                            CType(DataConvertUnityV20V23.UserAuth.CTrack.ConvertTrackSetting(src, destTemp), _
                            DataObjectV23.Device.UserAuth.Parameter.CTrackSetting), dest)

            Return CType(tmpData, DataObjectV30.Device.UserAuth.Parameter.CTrackSetting)

        End Function

        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) _
                  As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Dim src As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter = CType(source, DataObjectV20.Device.UserAuth.Parameter.CTypeCounter)
            ' Type counters follow the track setting pattern: a Nothing V2.3 destination, a cast
            ' of the first result, and then the caller's dest given to the second stage.
            Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpData As DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                DataConvertUnityV23V30.UserAuth.CTrack.ConvertTypeCounter( _
                            CType(DataConvertUnityV20V23.UserAuth.CTrack.ConvertTypeCounter(src, destTemp), _
                            DataObjectV23.Device.UserAuth.Parameter.CTypeCounter), dest)

            Return CType(tmpData, DataObjectV30.Device.UserAuth.Parameter.CTypeCounter)

        End Function

        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) _
          As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim src As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter = CType(source, DataObjectV20.Device.UserAuth.Parameter.CSizeCounter)
            ' Size counters use the same sequence, and a Nothing returned by the first stage
            ' passes through the cast to the second stage unchanged.
            Dim destTemp As DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpData As DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                DataConvertUnityV23V30.UserAuth.CTrack.ConvertSizeCounter( _
                            CType(DataConvertUnityV20V23.UserAuth.CTrack.ConvertSizeCounter(src, destTemp), _
                            DataObjectV23.Device.UserAuth.Parameter.CSizeCounter), dest)


            Return CType(tmpData, DataObjectV30.Device.UserAuth.Parameter.CSizeCounter)

        End Function

    End Class
End Namespace
