' Converts user-authentication track data from the V34 object model down to V20 by chaining three
' converters: V34 to V30 and V30 to V23 from DataConvertV422, then V23 to V20 from the v2
' DataConvertV23 library. Every public method has the same shape. The first two stages get Nothing
' as their destination, so they build new intermediate objects, and only the last stage sees the
' caller's destination. The class keeps no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter

Namespace V34toV20.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' Produces a new V20 collection. The V30 and V23 collections built along the way are
        ''' temporaries and are dropped once the final stage returns.
        ''' </summary>
        Public Shared Function CreateCollection( _
                ByVal sourceList As CTrackInfoCollection) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection

            ' The nested calls run from the inside out: the V34-to-V30 conversion runs first, and
            ' its V30 collection goes straight into the V30-to-V23 call.
            Dim destList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
                DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                    DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack.CreateCollection( _
                        sourceList))

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(destList)

        End Function

        ''' <returns>count of converted item</returns>
        Public Shared Function MoveCollection( _
                ByVal sourceList _
                    As CTrackInfoCollection, _
                ByRef destList _
                    As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                ByVal intStartIndex As Integer) _
            As Integer

            ' The whole source list is converted to V23 before intStartIndex is used, because only
            ' the final stage receives the start index. Every item therefore goes through the
            ' first two stages, whatever the index.
            Dim destListInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = _
                DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection( _
                    DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack.CreateCollection( _
                        sourceList))

            ' destList is passed on ByRef. If the V23-to-V20 converter also takes it ByRef and
            ' replaces it, the caller sees the new collection. The number returned is whatever
            ' that converter reports.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection( _
                destListInternal, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' dest is taken ByVal here, so a destination object created by the final stage reaches the
        ''' caller only through the return value, not through the argument.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As CTrackInfo, _
                ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo

            ' Both intermediate stages get Nothing as their destination, so each builds its own
            ' V30 or V23 item instead of filling an existing one.
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = _
                DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem( _
                    DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertItem( _
                        source, Nothing), Nothing)

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem( _
                destInternal, dest)

        End Function


        ''' <summary>
        ''' Runs the same three-stage chain for a track setting parameter. Unlike ConvertItem, dest
        ''' is ByRef here, so a replacement made by a final stage that also takes it ByRef flows
        ''' back to the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTrackSetting( _
                ByVal source As CTrackSetting, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim sourceTemp As CTrackSetting = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertTrackSetting(sourceTemp, Nothing)
            destInternal = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(sourceInternal, Nothing)

            destTemp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting( _
                destInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Converts a type counter through the identical chain, using the CTrack converters of each
        ''' stage, not the CUser ones, although CUser has a method with the same signature.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
                ByVal source As CTypeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceTemp As CTypeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertTypeCounter(sourceTemp, Nothing)
            destInternal = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(sourceInternal, Nothing)


            destTemp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter( _
                destInternal, dest)

            Return destTemp

        End Function

        ''' <summary>
        ''' Converts a size counter exactly like the type counter, including the Nothing
        ''' destinations for the two intermediate stages.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
                ByVal source As CSizeCounter, _
                ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) _
            As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceTemp As CSizeCounter = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter

            Dim sourceInternal As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destInternal As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            sourceInternal = DataConvertV422.UnityToUnity.V34toV30.UserAuth.CTrack.ConvertSizeCounter(sourceTemp, Nothing)
            destInternal = DataConvertV422.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(sourceInternal, Nothing)


            destTemp = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter( _
                destInternal, dest)

            Return destTemp

        End Function

    End Class

End Namespace
