' Converts track-related user-authentication data from the v2 object model to the V50 object model
' by passing every value through three converters in a fixed order: V20toV23, then V23toV30, then
' V30toV50. Every method is shared and keeps no state between calls. Each method builds the v2.3
' and v3.0 intermediates itself and gives the caller's destination only to the last step.
' Collections, single track records and the nested track-setting, type-counter and size-counter
' parameters each have an entry point, and all use the same chain.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObject

Namespace V20toV50.UserAuth
    Public Class CTrack
        ''' <summary>
        ''' Each inner call's result is the next call's input, so a change to one stage's return
        ''' type must be matched by the next stage's parameter type; the caller gets whatever
        ''' collection the V30toV50 stage returns.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList _
                                                           As v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                                                As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CTrack.CreateCollection(v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
        End Function
        Public Shared Function MoveCollection(ByVal sourceList _
                                                           As v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                                           ByRef destList As v4.DataObjectV50.Device.UserAuth.CTrackInfoCollection, _
                                                           ByVal intStartIndex As Integer) _
                                                As Integer

            ' s3Col is a complete v3.0 collection built before the move starts; only the last
            ' stage knows about destList.
            Dim s3Col As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection = _
                            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                                         v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' destList is ByRef, so the V30toV50 stage can replace the caller's collection
            ' reference; the Integer returned is that stage's own result for a move starting at
            ' intStartIndex.
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CTrack.MoveCollection(s3Col, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' Unlike the setting and counter converters below, dest is ByVal here, so the caller sees
        ''' changes made to the object dest points at but never a replacement reference.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As v4.DataObjectV50.Device.UserAuth.CTrackInfo) _
                                        As v4.DataObjectV50.Device.UserAuth.CTrackInfo

            ' The first stage gets Nothing and s3Dest starts as Nothing, so neither intermediate
            ' stage writes into an object the caller owns; only the final stage sees dest.
            Dim s3Dest As v3.DataObjectV30.Device.UserAuth.CTrackInfo = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertItem( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), s3Dest), dest)
        End Function

        Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) _
                                                As v4.DataObjectV50.Device.UserAuth.Parameter.CTrackSetting

            ' s4Dest holds the v3.0 type and starts as Nothing, so the V23toV30 stage gets no
            ' caller-owned target; dest is ByRef and reaches only the V30toV50 stage.
            Dim s4Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTrackSetting( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), s4Dest), dest)

        End Function

        ''' <summary>
        ''' Same three-stage chain as ConvertTrackSetting, applied to the type counter; the result
        ''' is exactly what the V30toV50 stage returns.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) _
                                                As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            Dim s4Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertTypeCounter( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), s4Dest), dest)

        End Function

        ''' <summary>
        ''' Same three-stage chain for the size counter; dest is ByRef and is handed only to the
        ''' last stage.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) _
                                                As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            Dim s4Dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV50.UserAuth.CTrack.ConvertSizeCounter( _
            v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
            v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), s4Dest), dest)

        End Function


End Class
End Namespace
