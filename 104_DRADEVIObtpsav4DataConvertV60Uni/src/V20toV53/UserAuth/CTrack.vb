' Converts V2.0 track info collections, single track info items, track settings, and type and size
' counters to V5.3. Every method builds its result the same way. The V2.0 value is carried to V2.3
' and then V3.0 by the existing stage converters, and the V3.0 value is handed, with the caller's
' destination, to the matching V3.0-to-V5.3 method. No method here reads or sets fields itself, so
' all field mapping happens inside those stage converters. The two collection methods differ only
' in whether the last stage returns a list or moves items into one the caller supplies.
Option Explicit On
Option Strict On

Imports DRADEVIO.BT.PSA.v4

Namespace V20toV53.UserAuth
    Public Class CTrack

        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <returns>Destination list.</returns>
        Public Shared Function CreateCollection(ByVal sourceList As BT.PSA.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As BT.PSA.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim destList As BT.PSA.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' sourceList goes through each earlier stage's CreateCollection in turn, so the final
            ' stage receives a single V3.0 collection built from it.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' destList is exactly what the V3.0-to-V5.3 CreateCollection returns; this method adds
            ' nothing to it.
            destList = DataConvertV60.UnityToUnity.V30toV53.UserAuth.CTrack.CreateCollection(v3_data)
            Return destList
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="sourceList">Source list.</param>
        ''' <param name="destList">Destination list.</param>
        ''' <param name="intStartIndex">StartIndex</param>
        ''' <returns>Count.</returns>
        Public Shared Function MoveCollection(ByVal sourceList As BT.PSA.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                                               ByRef destList As BT.PSA.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

            ' The earlier stages use CreateCollection, not MoveCollection, so the source becomes a
            ' standalone V3.0 collection. Only the last stage places items into destList starting
            ' at intStartIndex.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList))

            ' The count returned and the contents of destList both come from the final stage;
            ' intStartIndex is passed through unchanged.
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CTrack.MoveCollection(v3_data, destList, intStartIndex)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertItem(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.CTrackInfo) _
                                         As BT.PSA.v4.DataObjectV53.Device.UserAuth.CTrackInfo
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.CTrackInfo

            ' Passing Nothing as the destination at both earlier stages means no caller object is
            ' reused there; dest is offered only to the final stage.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing)
            ' dest is ByVal in this method, unlike its siblings. If the final stage replaces the
            ' object, the caller's variable keeps the old reference, so callers should use the
            ' return value.
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertItem(v3_data, dest)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertTrackSetting(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting) _
                                                 As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

            ' Same chain for a single track setting; the V2.3 and V3.0 intermediates live only for
            ' the length of this call.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
            ' dest is ByRef here, so if the final stage's parameter is also ByRef and it swaps in
            ' a new object, the caller's variable receives it.
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTrackSetting(v3_data, dest)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                               ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                            As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

            ' Type counters follow the same three-step path, with each earlier step starting from
            ' a Nothing destination.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertTypeCounter(v3_data, dest)

        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V5.3.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As BT.PSA.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                               ByRef dest As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                            As BT.PSA.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters use the same path as type counters; only the types at each stage
            ' differ.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
            Return DataConvertV60.UnityToUnity.V30toV53.UserAuth.CTrack.ConvertSizeCounter(v3_data, dest)

        End Function

    End Class
End Namespace
