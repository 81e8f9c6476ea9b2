Imports System
Imports System.Collections.Generic


Imports DRADEVIO.bt.psa.v4.DataObjectV322

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV32 = DRADEVIO.bt.psa.v3.DataObjectV32

Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DataConvertV32 = DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity

Namespace V20toV32.UserAuth
    ''' <summary>
    ''' Track class converting from version [2.20] to [3.22]
    ''' [GUI only]
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CTrack
        ''' <summary>
        ''' Convert list of Track info collection: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">collection [2.20] need convert</param>
        ''' <returns>collection [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection) As DataObjectV32.Device.UserAuth.CTrackInfoCollection
            ' The [2.20] to [3.22] conversion happens in one step in the v3 converter, and this
            ' class adds nothing to the mapping.
            Dim destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection = DataConvertV32.V20toV32.UserAuth.CTrack.CreateCollection(sourceList)
            Return destList
        End Function

        ''' <summary>
        ''' Move collection: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="sourceList">Collection [2.20] need load data</param>
        ''' <param name="destList">Collection [3.22] need save data</param>
        ''' <param name="intStartIndex">start location index in collection [3.22]</param>
        ''' <returns>Lastest location index of collection [3.22]</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV20.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV32.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' destList is ByRef and forwarded, so a replaced collection reaches the caller. The
            ' index is returned unchanged.
            Dim abc As Integer = DataConvertV32.V20toV32.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)
            Return abc
        End Function

        ''' <summary>
        ''' Convert Track Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">Track Info [2.20] need convert</param>
        ''' <param name="dest">Track Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>Track Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV20.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV32.Device.UserAuth.CTrackInfo) As DataObjectV32.Device.UserAuth.CTrackInfo
            ' dest is ByVal here, unlike in the other methods, so an object the converter assigns
            ' to its own parameter does not reach the caller's variable. Use the return value, not
            ' dest, when dest was Nothing.
            Dim abc As DataObjectV32.Device.UserAuth.CTrackInfo = DataConvertV32.V20toV32.UserAuth.CTrack.ConvertItem(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' Convert Track Info track settings Info: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">track settings Info [2.20] need convert</param>
        ''' <param name="dest">track settings Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>track settings Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting
            ' dest is ByRef and forwarded to the v3 CTrack converter.
            Dim abc As DataObjectV32.Device.UserAuth.Parameter.CTrackSetting = DataConvertV32.V20toV32.UserAuth.CTrack.ConvertTrackSetting(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' TypeCounter: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">TypeCounter Info [2.20] need convert</param>
        ''' <param name="dest">TypeCounter Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>TypeCounter Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Uses the v3 CTrack converter for the counter, while CUser in this namespace converts
            ' the same counter types through a [3.0] step. The two wrappers therefore go through
            ' different converters.
            Dim abc As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter = DataConvertV32.V20toV32.UserAuth.CTrack.ConvertTypeCounter(source, dest)
            Return abc
        End Function

        ''' <summary>
        ''' SizeCounter: Object version [2.20] -> [3.22]
        ''' </summary>
        ''' <param name="source">SizeCounter Info [2.20] need convert</param>
        ''' <param name="dest">SizeCounter Info [3.22] return value(nothing -> new object; instance -> input  instance)</param>
        ''' <returns>SizeCounter Info [3.22] </returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV20.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same path as the type counter: one call into the v3 CTrack converter,
            ' with dest forwarded ByRef.
            Dim abc As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter = DataConvertV32.V20toV32.UserAuth.CTrack.ConvertSizeCounter(source, dest)
            Return abc
        End Function
    End Class
End Namespace
