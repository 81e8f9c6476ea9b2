' Forwards track information conversions from the V322 user-auth objects to the v2 ones. It covers
' building a collection, moving into an existing collection from a start index, single items,
' track settings, and the type and size counters. Every method passes its arguments to the
' same-named method of DataConvertV322's UnityToUnity.V322toV20.UserAuth.CTrack and returns that
' method's result unchanged.
Namespace V322toV20.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Returns the collection built by the delegated method.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CTrack.CreateCollection(sourceList)

        End Function

        ''' <summary>
        ''' The returned count and the ByRef destList both come straight from the delegated method,
        ''' so any list replacement it makes reaches the caller.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection _
                                                                                    , ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                                                                    , ByVal intStartIndex As Integer _
                                                                                    ) As Integer

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the other forwards here, dest is ByVal. If the target creates a new destination
        ''' object, the caller's variable does not change, and the object is reachable only through
        ''' the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CTrack.ConvertItem(source, dest)

        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                               ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)

        End Function

        ''' <summary>
        ''' dest is ByRef, so a counter that the target creates for a Nothing destination is stored
        ''' back into the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)

        End Function
        ''' <summary>
        ''' Uses the same ByRef pass-through as the type counter forward, but for size counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)

        End Function


    End Class

End Namespace
