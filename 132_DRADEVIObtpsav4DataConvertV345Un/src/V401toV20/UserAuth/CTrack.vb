' Converts v4.01 track records, their collections and their setting and counter parameters to the
' v2.0 object model. Every method runs the value through three existing converters in turn: v4.01
' to v3.0, v3.0 to v2.3, then v2.3 to v2.0. The calls are nested so that each stage's return
' becomes the next stage's input. Only the last stage ever sees a caller-supplied destination. The
' earlier stages get Nothing or build a new collection, so no intermediate object leaves this
' class.
#Region " Option/Import "
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter
#End Region

Namespace V401toV20.UserAuth

    Public Class CTrack

        Public Shared Function CreateCollection(ByVal sourceList As _
             DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' Each stage returns a collection of its own. The v2.0 collection returned is whatever
            ' the last CreateCollection produces.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CTrack.CreateCollection(sourceList)))

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' The first two stages only create collections. The move into destList at
            ' intStartIndex is done solely by the v2.3 to v2.0 MoveCollection, and its integer
            ' result is returned unchanged.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the parameter conversions below, dest is passed ByVal, so the caller's variable
        ''' is never reassigned here. Read the converted object from the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo _
                                               , ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertTrackSetting( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTrackSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
            ' The intermediate v3.0 and v2.3 settings are dropped once the next stage returns.
            ' dest, received ByRef, is handed only to the final stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertTypeCounter( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
            ' The counter type here is the same one CUser converts. This method routes it through
            ' the CTrack stages, not the CUser ones.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
        End Function
        Public Shared Function ConvertSizeCounter( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters use the same three-stage chain as the type counter above, with Nothing
            ' as each intermediate destination.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
        End Function

    End Class
End Namespace
