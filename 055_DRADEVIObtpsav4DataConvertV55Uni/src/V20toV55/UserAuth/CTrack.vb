' Converts usage-tracking data from V20 to V55. This covers whole collections of track records,
' single records, and the track setting and counter parameters. Every method runs the V20 input
' through the V20-to-V23 and V23-to-V30 CTrack converters and hands the V30 result to the matching
' V30-to-V55 method. MoveCollection is the chunked form: on each call it rebuilds the full V30
' list, then lets the V55 step copy from a caller-supplied start index and return the next index
' or -1. The class keeps no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth


Namespace V20toV55.UserAuth
    ''' <summary>
    ''' Every function is Shared. The intermediate V23 and V30 objects are created and dropped
    ''' within a single call.
    ''' </summary>
    Public Class CTrack

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List generation process                                                                 *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  sourceList  - Original list                                                       *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     List generated                                                                          *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                                                                    As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection

            ' Holds the V30 collection. It is never given a destination object; each collection
            ' step's return value is used directly.
            Dim oListOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The nested V20-to-V23 CreateCollection runs first, and its V23 collection is the
            ' argument to the V23-to-V30 CreateCollection.
            oListOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                           DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' The V55 collection returned here comes straight from the V30-to-V55
            ' CreateCollection. This method adds no filtering or ordering of its own.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.CreateCollection(oListOut)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     List generation process                                                                 *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  sourceList    - List before contents change                                       *
        '*     [OUT] destList      - List after contents change                                        *
        '*           Nothing       - when copy source do not exist                                     *
        '*     [IN]  intStartIndex - Get the index to start reading with source list                   *
        '*                                                                                             *
        '* Return value                                                                                *
        '*           0 or more     - Index to read next time                                           *
        '*           -1            - End of reading                                                    *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Built in full on every call, whatever intStartIndex is. A caller that moves a large
            ' list in several chunks therefore repeats the V20-to-V23 and V23-to-V30 conversion of
            ' the whole list for each chunk.
            Dim oListOut As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' Both collection conversions run on the entire sourceList, not just the part starting
            ' at intStartIndex.
            oListOut = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(
                           DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' intStartIndex is applied only here, against the V30 list built above, so it counts
            ' positions in that list. For example, a caller starts with 0, receives the next index
            ' back, calls again with that index and the same sourceList, and stops when -1 is
            ' returned. destList is ByRef here and is forwarded as is, so the V55 step decides how
            ' it is filled.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.MoveCollection(oListOut, destList, intStartIndex)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo

            ' Receives the V30 track record, the only intermediate passed to the V55 step.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Nothing destination for the V20-to-V23 record conversion. The return value is what
            ' gets kept.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = Nothing

            ' First hop for a single track record, V20 to V23.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, backVersionObj)
            ' Destination for the V23-to-V30 hop. It is not read after the call.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing

            ' Second hop, producing the V30 record.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(backVersionObj, currentVersionObj2)
            ' In this method dest is declared ByVal, unlike most others here. If the V55 converter
            ' replaces the object through a ByRef parameter, only this local copy changes, so
            ' callers must use the returned value rather than their own variable.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertItem(currentVersionObj3, dest)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting

            ' The track setting parameter takes the same three-hop chain, with every stage calling
            ' ConvertTrackSetting.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' Starts as Nothing and is passed as the first hop's destination.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' First hop, V20 to V23. Its return value replaces backVersionObj.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, backVersionObj)
            ' Destination for the second hop. It is not used afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing

            ' Second hop, V23 to V30.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(backVersionObj, currentVersionObj2)
            ' The caller's ByRef dest is forwarded to the V55 step, and that step's result is
            ' returned.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertTrackSetting(currentVersionObj3, dest)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter


            ' Routes through the CTrack converters at every stage. CUser has a ConvertTypeCounter
            ' with identical parameter types that routes through the CUser converters instead, so
            ' the class chosen decides which chain runs.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Nothing destination for the V20-to-V23 counter hop.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' First hop for the type counter. Only its return value is kept.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, backVersionObj)
            ' Destination for the V23-to-V30 hop. It is not read afterwards.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing

            ' Second hop, producing the V30 counter.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(backVersionObj, currentVersionObj2)
            ' Final hop. The caller's ByRef dest is forwarded and the result is returned
            ' unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertTypeCounter(currentVersionObj3, dest)

        End Function

        '*---------------------------------------------------------------------------------------------*
        '* Functional classification                                                                   *
        '*     Convert process                                                                         *
        '*                                                                                             *
        '* Arguments                                                                                   *
        '*     [IN]  obj  - DataObject before change                                                   *
        '*     [OUT] obj  - DataObject after change                                                    *
        '*           NULL - When there is not a copy origin                                            *
        '*                                                                                             *
        '* Return value                                                                                *
        '*     Same as  [OUT]  in arguments                                                            *
        '*                                                                                             *
        '* Restrictions                                                                                *
        '*     None                                                                                    *
        '*---------------------------------------------------------------------------------------------*
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter

            ' Like ConvertTypeCounter, this uses the CTrack chain. CUser.ConvertSizeCounter takes
            ' the same types but calls the CUser converters.
            Dim currentVersionObj3 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Initial Nothing destination for the first size-counter hop.
            Dim backVersionObj As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' First hop, V20 to V23.
            backVersionObj = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, backVersionObj)
            ' Destination for the second hop. It is not read after the call.
            Dim currentVersionObj2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' Second hop, V23 to V30.
            currentVersionObj3 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(backVersionObj, currentVersionObj2)
            ' Final hop to V55 with the caller's dest. The returned object is passed straight
            ' back.
            Return DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV55.UserAuth.CTrack.ConvertSizeCounter(currentVersionObj3, dest)

        End Function

    End Class
End Namespace
