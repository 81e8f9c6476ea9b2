' Converts V2.3 track data for user authentication into V5.3 form by chaining two converters. Each
' method hands its input to the V2.3-to-V3.0 converter of the same name. It then passes that V3.0
' result, with the caller's destination, to the V3.0-to-V5.3 converter. No state is kept between
' calls, so the methods are independent and may be called in any order. What happens on Nothing,
' empty or invalid input is decided by those two converters, not here.
Option Strict On
Option Explicit On
Option Compare Binary

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V23toV53.UserAuth
    ''' <summary>
    ''' Holds only shared functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CTrack
        ''=============================================================================
        ''/**
        '' * @brief   CTrackInfoCollectionの生成
        '' * @param   [in]CTrackInfoCollection
        '' * @return  作成したCTrackInfoCollection
        '' */
        Public Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' The whole V2.3 collection becomes a V3.0 collection first, and the second stage
            ' builds the returned V5.3 collection from it; no destination is involved.
            Return V30toV53.UserAuth.CTrack.CreateCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList))
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CTrackInfoCollectionの移動
        '' * @param   [in]CTrackInfoCollection
        '' * @return  V30toV53変換の戻り値
        '' */
        Public Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As V4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' The whole source collection is converted to V3.0 before anything reaches destList.
            ' The second stage then places it into destList starting at intStartIndex, and its
            ' Integer result is passed back unchanged. destList is taken by reference here, but
            ' the caller's variable can be replaced only if the second stage also takes it by
            ' reference.
            Return V30toV53.UserAuth.CTrack.MoveCollection(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CTrackInfoの変換
        '' * @param   [in]CTrackInfo(v2desc)
        '' * @return  変換後CTrackInfo
        '' */
        Public Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As V4.DataObjectV53.Device.UserAuth.CTrackInfo) As V4.DataObjectV53.Device.UserAuth.CTrackInfo
            ' The intermediate V3.0 item is built with Nothing as its destination, so only dest,
            ' taken by value here, is offered to the second stage as the object to fill.
            Return V30toV53.UserAuth.CTrack.ConvertItem(V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing), dest)
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CTrackSettingの変換
        '' * @param   [in]CTrackSetting
        '' * @return  変換後CTrackSetting
        '' */
        Public Shared Function ConvertTrackSetting( _
             ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting _
            , ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting _
            ) As V4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            Dim _source = source
            ' Same two-stage path for the track setting parameter: the first stage gets no
            ' destination, and the caller's dest is forwarded only to the V5.3 stage.
            Return V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                        _source, Nothing _
                                    ) _
                            , dest _
                )
        End Function


        ''=============================================================================
        ''/**
        '' * @brief   CTypeCounterの変換
        '' * @param   [in]CTypeCounter
        '' * @return  変換後CTypeCounter
        '' */
        Public Shared Function ConvertTypeCounter( _
             ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter _
            , ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter _
            ) As V4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            Dim _source = source
            ' Converts the per-type counter through V3.0; the value returned is whatever the V5.3
            ' stage returns.
            Return V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                        _source, Nothing _
                                    ) _
                            , dest _
                )
        End Function

        ''=============================================================================
        ''/**
        '' * @brief   CSizeCounterの変換
        '' * @param   [in]CSizeCounter
        '' * @return  変換後CSizeCounter
        '' */
        Public Shared Function ConvertSizeCounter( _
             ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter _
            , ByRef dest As V4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter _
            ) As V4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            Dim _source = source
            ' Converts the per-size counter the same way, with dest reaching only the second stage
            ' and its result returned unchanged.
            Return V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
                V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                        _source, Nothing _
                                    ) _
                            , dest _
                )
        End Function
    End Class
End Namespace
