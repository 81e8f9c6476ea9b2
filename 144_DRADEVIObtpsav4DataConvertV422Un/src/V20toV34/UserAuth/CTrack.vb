' Converts track records, their collections and the track-related parameters (track setting, type
' counter, size counter) from v2 to v34. Each value runs through the v20-to-v23, v23-to-v30 and
' v30-to-v34 CTrack converters in turn. The first two steps always get Nothing or a fresh
' collection, so the intermediates are new objects and only the last step sees caller-supplied
' targets. The counter methods take the same parameter types as those in CUser but route through
' the CTrack converters. All members are Shared and hold no state.
Namespace V20toV34.UserAuth
    Public Class CTrack

#Region "Concrete Function"

        ''' <summary>
        ''' The v20-to-v23 collection is built inline and passed straight to the v23-to-v30
        ''' converter. The v34 collection returned is whatever the final CreateCollection yields.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            listV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(listV30)
        End Function

        ''' <summary>
        ''' The whole source list is first converted to a v30 collection. destList and intStartIndex
        ''' are applied only at the final v30-to-v34 MoveCollection, whose Integer result is
        ''' returned unchanged.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                              , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection _
                                              , ByVal intStartIndex As Integer) As Integer
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            listV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(listV30, destList, intStartIndex)
        End Function

        ''' <summary>
        ''' Unlike the other item methods here, dest is taken ByVal. If the final converter replaces
        ''' that object, the caller's variable is not updated, and only the return value carries the
        ''' result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                           , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfo
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' CType gives the Nothing destination the v23 CTrackInfo type, so the call binds to
            ' the v20-to-v23 overload that takes that type. The v23 result then feeds the
            ' v23-to-v30 step directly, without a local variable.
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)), Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' The track setting goes through the same three steps, with dest passed only to the last
        ''' one. ConvertTypeCounter and ConvertSizeCounter below follow this pattern unchanged for
        ''' their own parameter types.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                   , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(objV30, dest)
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(objV30, dest)
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(objV30, dest)
        End Function
#End Region

    End Class
End Namespace
