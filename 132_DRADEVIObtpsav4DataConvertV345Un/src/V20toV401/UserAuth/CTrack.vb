' Converts v2.0 track information, its collections, and its track setting, type counter and size
' counter parameters into the v4.01 model. Each method chains the CTrack converters of three
' stages, v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v4.01, and feeds each result to the next. The
' first two stages either receive Nothing as destination or build new collections, so only the
' final stage touches the caller's dest or destList.
Namespace V20toV401.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Nests the v2.0 to v2.3 and v2.3 to v3.0 collection builds in one expression; the v4.01
        ''' collection from the last stage is returned directly.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection

            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
                sourceList))

            Return v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CTrack.CreateCollection(tmpV30)

        End Function

        ''' <summary>
        ''' Builds the v3.0 collection as CreateCollection does, then has the v3.0 to v4.01 stage
        ''' move it into destList from intStartIndex, and returns that stage's Integer unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) As Integer

            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
                sourceList))

            Return v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CTrack.MoveCollection(tmpV30, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other item converters here, this one takes dest ByVal, so the caller's
        ''' variable is not reassigned even if the final stage returns a different object; the
        ''' return value is the result to use.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                    ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo

            ' The inner call's v2.3 result is passed directly as the source of the v2.3 to v3.0
            ' stage, and Nothing is the destination of both.
            Dim tmpV30 As v3.DataObjectV30.Device.UserAuth.CTrackInfo = v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)

            Return v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CTrack.ConvertItem(tmpV30, dest)
        End Function

        ''' <summary>
        ''' Converts the track setting parameter through each stage's CTrack.ConvertTrackSetting.
        ''' tmpV2 and tmpV23 start as Nothing and serve as the intermediate destinations; tmpV23
        ''' holds a v3.0 object despite its name.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
            Dim tmpV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting = source
            Dim tmpV4 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting
            Dim tmpV3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            Dim tmpV2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim tmpV20toV22 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(tmpV20, tmpV2)

            Dim tmpV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            tmpV3 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(tmpV20toV22, tmpV23)

            tmpV4 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CTrack.ConvertTrackSetting(tmpV3, dest)
            Return tmpV4
        End Function

        ''' <summary>
        ''' Type counters go through CTrack.ConvertTypeCounter at each stage;
        ''' CUser.ConvertTypeCounter takes and returns the same types but calls CUser's converters
        ''' at each stage.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter = source
            Dim tmpV4 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpV3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            Dim tmpV2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim tmpV20toV22 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(tmpV20, tmpV2)

            Dim tmpV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            tmpV3 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(tmpV20toV22, tmpV23)

            tmpV4 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CTrack.ConvertTypeCounter(tmpV3, dest)
            Return tmpV4
        End Function

        ''' <summary>
        ''' Size counters follow the same chain through CTrack.ConvertSizeCounter; as with type
        ''' counters, CUser has an identically typed version that uses its own stage converters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV20 As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter = source
            Dim tmpV4 As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter
            Dim tmpV3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            Dim tmpV2 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim tmpV20toV22 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(tmpV20, tmpV2)

            Dim tmpV23 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            tmpV3 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(tmpV20toV22, tmpV23)

            tmpV4 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.UserAuth.CTrack.ConvertSizeCounter(tmpV3, dest)
            Return tmpV4
        End Function
    End Class
End Namespace
