' Converts user-authentication track data, its collections, track settings and type and size
' counters from V30 objects to V20 objects. Every method chains the V66 library's V30-to-V23
' CTrack converter with the V23-to-V20 CTrack converter, feeds the V23 result of the first into
' the second and returns the second's result. The short type names in signatures, such as
' CTrackInfoCollection and CTrackSetting, resolve through the Imports to the V20 data objects.
' Only the second step receives the caller's destination, and the first step always gets Nothing
' or no destination.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter

Namespace V30toV20.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' ?R???N?V?????I?u?W?F?N?g?쐬
        ''' </summary>
        ''' <param name="sourceList">??l?R???N?V????</param>
        ''' <returns>?ߋ?list</returns>
        ''' <remarks></remarks>

        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

            ' The whole V30 collection is turned into a temporary V23 collection, and the
            ' V23-to-V20 step builds the returned collection from it.
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.CreateCollection(listV23)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e?????ꏄ??
        ''' </summary>
        ''' <param name="sourceList">??l?R???N?V????</param>
        ''' <param name="destList">?ړI?̃R???N?V??????GREF???߂ŕԂ߂邱??</param>
        ''' <param name="intStartIndex">?ړI?̃R???N?V?????ɓZ???ނƂ???index(?P?J?n?ł??邱??)?A-?P???w?肳?ꂽ?ꍇ?A?ړI?̃R???N?V?????Ɂu?ǉ??v?A0?ȉ??A?R???N?V???????g?ɂ????index?l???A?w?肳?ꂽ?ꍇ?A?w??index?ʒu??Ƀ??[?U?[?̃R???N?V?????Ɂu?}???v?AVB?????_??p?????[?^?w??t???ŌĂяo??</param>
        ''' <returns>?z???Ƀ??[?U?[?ǉ??̊J?nIndex</returns>
        ''' <remarks></remarks>

        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' Moving also starts by building a complete V23 collection. destList (ByRef) and
            ' intStartIndex go unchanged to the V23-to-V20 MoveCollection, and the Integer it
            ' returns is passed back as is.
            Dim listV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.CreateCollection(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.MoveCollection(listV23, destList, intStartIndex)

        End Function

        ''' <summary>
        ''' ?f?[?^?A?C?e?????ꏄ??
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo

            ' dest is ByVal here, while the other single-object methods take it ByRef, so a
            ' destination replaced during the second step reaches the caller only through the
            ' return value.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertItem(sourceV23, dest)

        End Function

        ''' <summary>
        ''' Track?F?ؐݒ?Convert
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l(?o?͕p)</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting

            ' The caller's ByRef dest is forwarded to the V23-to-V20 step, and the V23 setting
            ' built by the first step is not kept after the call.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTrackSetting(sourceV23, dest)

        End Function

        ''' <summary>
        ''' ?@?]??/?J?E???^?[
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l(?o?͕p)</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            ' Type counters take the same two steps; the first step gets Nothing as its
            ' destination and returns the V23 counter itself.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertTypeCounter(sourceV23, dest)

        End Function

        ''' <summary>
        ''' ?T?C?Y?J?E???^?[
        ''' </summary>
        ''' <param name="source">??l</param>
        ''' <param name="dest">?ړI?̒l(?o?͕p)</param>
        ''' <returns>?ړI?̒l</returns>
        ''' <remarks></remarks>

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            ' Size counters follow the same path, and dest reaches only the V23-to-V20 step.
            Dim sourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth.CTrack.ConvertSizeCounter(sourceV23, dest)

        End Function

    End Class

End Namespace
