' Converts version 2.0 track data (track-info collections, single track-info items, track
' settings, and type and size counters) into version 3.2. Each value passes through the V20toV23,
' V23toV30 and V30toV32 converters in that order, because each stage accepts only the previous
' stage's type under Option Strict. The methods share no state: intermediates live in locals, and
' each method returns whatever the last stage returns. Collections are always rebuilt through the
' first two stages with CreateCollection, so MoveCollection differs from CreateCollection only in
' its final call. Names are fully qualified because CTrack and the data types appear under several
' imported namespaces.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth


Namespace V20toV32.UserAuth
    Public Class CTrack
        Public Shared Function CreateCollection( _
                            ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) _
                    As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection
            ' This builds a V23 collection from sourceList and converts it to a V30 collection.
            ' The V30toV32 stage then creates the V32 collection that is returned, so no
            ' caller-supplied destination is involved at any stage.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList _
                   ))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.CreateCollection(tmp)
        End Function


        Public Shared Function MoveCollection( _
                        ByVal sourceList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, _
                        ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfoCollection, _
                        ByVal intStartIndex As Integer) As Integer
            ' Only the final stage touches destList. The first two stages produce a new V30
            ' collection in tmp, and V30toV32 MoveCollection places its contents into destList
            ' starting at intStartIndex. The Integer result comes straight from that stage.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
            ' The intermediates are created fresh on every call, so each call converts the whole
            ' of sourceList before anything reaches destList.
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList _
                   ))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.MoveCollection(tmp, destList, intStartIndex)
        End Function


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CTrackInfo
            ' Unlike the settings converters, dest is ByVal here, so a replacement object made by
            ' the last stage reaches the caller only through the return value. The V20toV23 call
            ' gets Nothing cast to the V23 CTrackInfo type, which fixes the argument's type for
            ' overload resolution. The V23toV30 call gets a bare Nothing as its destination.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, _
                    CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo)), Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertItem(tmp, dest)
        End Function


        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            ' This converts a CTrackSetting through the three stages. destV23 and destV30 start as
            ' Nothing and are separate from dest, which is passed only to the V30toV32 call.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTrackSetting(tmp, dest)
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' This is the same chain for CTypeCounter, routed through the CTrack class of each
            ' stage; CUser has a counterpart with identical types that goes through the CUser
            ' converters instead.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertTypeCounter(tmp, dest)
        End Function


        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) _
        As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' This is the same chain for CSizeCounter. The V32 result is whatever the V30toV32
            ' CTrack.ConvertSizeCounter returns for tmp and dest.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV32.UserAuth.CTrack.ConvertSizeCounter(tmp, dest)
        End Function

    End Class
End Namespace
