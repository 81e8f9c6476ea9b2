' Converts V30 user-authentication tracking data to V20, running every value through V23 first.
' The data covers track collections, single track records, track settings, and type and size
' counters. Collections and single items nest the two calls in one expression, while the setting
' and counter methods keep the V23 result in a local first. The caller's destination objects are
' used only in the V23-to-V20 step.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Convert Collection from V30 to V20
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' The full V30 list is converted to a V23 collection before the V20 step sees any of
            ' it.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(V30toV23.UserAuth.CTrack.CreateCollection(sourceList))

        End Function

        ''' <summary>
        ''' Convert from V30 to V20
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection,
                                              intStartIndex As Integer) As Integer

            ' destList and intStartIndex go only to the V20 step, whose integer result is returned
            ' unchanged.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(V30toV23.UserAuth.CTrack.CreateCollection(sourceList), destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Convert Item from V30 to V20
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, _
                                           dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
                                           As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Nothing is given as the V23 destination, so the V20 step works on the item the V23
            ' stage returns; because dest is ByVal, a new object created by that step reaches the
            ' caller only through the return value.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' Convert TrackSetting from V30 to V20
        ''' </summary>
        Public Shared Function ConvertTrackSetting(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' The V23 setting is taken from the return value, which overwrites the Nothing placed
            ' in destTemp.
            destTemp = V30toV23.UserAuth.CTrack.ConvertTrackSetting(sourceTemp, destTemp)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(destTemp, dest)

        End Function

        ''' <summary>
        ''' Convert TypeCounter from V30 to V20
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            'V30 -> V23
            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' The counter is converted to V23 through the UnityToUnity.V30toV23 path, and the
            ' return value replaces the Nothing in destTemp.
            destTemp = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(sourceTemp, destTemp)

            'V23 -> V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(destTemp, dest)

        End Function

        ''' <summary>
        ''' Convert SizeCounter from V30 to V20
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter


            'V30 -> V23
            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Size counters follow the same pattern: only the V23 result feeds the V20 step, and
            ' dest is not read before then.
            destTemp = UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(sourceTemp, destTemp)

            'V23 -> V20
            Return v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(destTemp, dest)

        End Function

    End Class
End Namespace
