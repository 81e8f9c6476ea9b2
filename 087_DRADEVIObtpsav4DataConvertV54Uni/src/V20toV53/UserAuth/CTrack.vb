' Lifts v2 usage-tracking data to the V53 model by running each item through the V20toV23,
' V23toV30 and V30toV53 converters in turn. This covers track collections, single track entries,
' track settings, and per-type and per-size counters. Every method is a shared, stateless
' pass-through: the innermost v2 call runs first and its result feeds the next stage. Only the
' final stage sees the caller's destination or start index. Moving a collection differs in one
' way: the first two stages only create collections, and only the last stage moves anything into
' the caller's list.
Namespace V20toV53.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Three nested CreateCollection calls, with no destination at any stage. The result is
        ''' whatever collection the V30toV53 stage returns.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection) As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
                                       sourceList _
                                      ) _
                                    ) _
                    )
        End Function

        ''' <summary>
        ''' The v2 list is first turned into a V30 collection by two CreateCollection calls. That
        ''' collection, with destList and intStartIndex, goes to the final stage's MoveCollection.
        ''' The Int32 returned is that stage's result, passed back untouched.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As System.Int32) As Int32
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection( _
                                       sourceList _
                                      ) _
                                    ), _
                                      destList, _
                                      intStartIndex _
                    )
        End Function

        ''' <summary>
        ''' dest is ByVal here, unlike the other methods, so the caller's own variable is never
        ''' replaced, whatever the final stage does with its parameter. Read the returned object
        ''' instead.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v4.DataObjectV53.Device.UserAuth.CTrackInfo) As v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem( _
                                       source, Nothing _
                                        ), _
                                        Nothing _
                                      ), _
                                       dest _
                    )
        End Function

        ''' <summary>
        ''' The intermediate stages get Nothing as destination; dest is handed only to the V30toV53
        ''' stage's ConvertTrackSetting.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting( _
                                       source, Nothing _
                                     ), Nothing _
                                   ), _
                                   dest _
                    )
        End Function

        ''' <summary>
        ''' Same chain pattern, using the CTrack type-counter converter of each stage rather than
        ''' the CUser ones that convert the same types.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter( _
                                      source, Nothing _
                                     ), Nothing _
                                   ), _
                                   dest _
                    )
        End Function

        ''' <summary>
        ''' The size counter follows the same chain, and only the final stage receives dest.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Return v4.DataConvertV54.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter( _
                                       source, Nothing _
                                     ), Nothing _
                                   ), _
                                   dest _
                    )
        End Function

    End Class
End Namespace
