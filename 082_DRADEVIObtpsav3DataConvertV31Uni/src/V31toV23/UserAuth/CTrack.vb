' Converts V3.1 user-authentication track data into V2.3 form: track collections, single track
' entries, track settings, and per-function count and size limits. Every method runs the same two
' steps. It converts the V3.1 input to its V3.0 equivalent with the V3.1-to-V3.0 converter, then
' passes that intermediate and any caller-supplied target to the V3.0-to-V2.3 converter and
' returns its result. No fields are mapped in this class, so changes to the mapping belong in
' those two converters.
Imports DRADEVIO.bt.psa.v2

Namespace V31toV23.UserAuth

#Region "CTrack"

    Public Class CTrack

#Region "Public Methods"

        Public Shared Function CreateCollection(ByVal sourceList As V3.DataObjectV31.Device.UserAuth.CTrackInfoCollection) _
        As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection

            ' The V3.0 collection is temporary and exists only to feed the second step.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(objV30Data)

        End Function

        Public Shared Function MoveCollection(ByVal sourceList As V3.DataObjectV31.Device.UserAuth.CTrackInfoCollection, _
                            ByRef destList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                            ByVal intStartIndex As Integer) As Integer

            ' The whole source is first turned into a new V3.0 collection, and moving into
            ' destList happens only in the second step.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.CreateCollection(sourceList)
            ' destList and intStartIndex are handed unchanged to the V3.0-to-V2.3 step, and its
            ' integer result is returned as is.
            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.MoveCollection(objV30Data, destList, intStartIndex)

        End Function

        Public Shared Function ConvertItem(ByVal source As V3.DataObjectV31.Device.UserAuth.CTrackInfo, _
                    ByVal dest As V2.DataObjectV23.Device.UserAuth.CTrackInfo) As V2.DataObjectV23.Device.UserAuth.CTrackInfo

            ' dest is taken ByVal here, so if the second step replaces the object, the caller's
            ' variable is not updated and only the return value carries the result.
            Dim objTarget As V3.DataObjectV30.Device.UserAuth.CTrackInfo = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertItem(source, Nothing)

            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(objTarget, dest)

        End Function

        ''' <summary>
        ''' トラック情報>トラック情報設定を変換する
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting) _
                                                    As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting

            ' The V3.0 setting is built from source alone and dropped after the call, so only dest
            ' crosses into the second step.
            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)

            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(objV30Data, dest)
        End Function

        ''' <summary>
        ''' ユーザー情報>機能回数上限を変換する
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter) _
                                As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter

            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)

            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(objV30Data, dest)

        End Function

        ''' <summary>
        ''' ユーザー情報>サイズ上限を変換する
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                ByRef dest As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter) _
                                As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter

            Dim objV30Data As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = _
                V3.DataConvertV31.UnityToUnity.V31toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)

            Return V3.DataConvertV31.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(objV30Data, dest)

        End Function

#End Region
    End Class

#End Region

End Namespace
