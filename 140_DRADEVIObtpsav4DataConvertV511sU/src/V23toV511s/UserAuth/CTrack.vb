Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device

Namespace V23toV511s.UserAuth

''' <summary>
''' Provides methods to convert CTrack data objects to V5.11s format.
''' </summary>
Public Class CTrack

#Region "CreateCollection"
    ''' <summary>Creates a new collection and converts the data from V23 to V5.11s format.</summary>
    ''' <param name="sourceList">The collection of V23 items to convert</param>
    ''' <returns>The collection of converted V5.11s items</returns>
    Public Shared Function CreateCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As DataObjectV511s.Device.UserAuth.CTrackInfoCollection
        ' Every method here runs two steps: V2.3 to V3.0 in the v3 converter, then V3.0 to V5.11s
        ' in this library. A field mapping is changed in one of those steps, not in this class.
        Dim destItemCol As DataObjectV511s.Device.UserAuth.CTrackInfoCollection
        Dim tempItemCol As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' The intermediate V3.0 collection is built on every call and dropped once the second step
        ' has copied from it.
        tempItemCol = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        destItemCol = UnityToUnity.V30toV511s.UserAuth.CTrack.CreateCollection(tempItemCol)

        Return destItemCol
    End Function
#End Region

#Region "MoveCollection"
    ''' <summary>Moves the new collection and converts the data from V23 to V5.11s format.</summary>
    ''' <param name="sourceList">The collection of V23 items to convert</param>
    ''' <param name="destList">The collection of converted V5.11s converted items</param>
    ''' <param name="intStartIndex">The source collections start index</param>
    ''' <returns>The position to continue</returns>
    Public Shared Function MoveCollection(ByVal sourceList As v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV511s.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
        Dim intNextIndex As Integer
        Dim tempItemCol As v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection

        ' The whole source is converted before intStartIndex is used, so a later start index does
        ' not reduce the work of this step.
        tempItemCol = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
        ' intStartIndex is applied to the V3.0 collection, not to sourceList. It matches source
        ' positions only while the first step keeps the items in order. The returned index comes
        ' straight from the V3.0-to-V5.11s step.
        intNextIndex = UnityToUnity.V30toV511s.UserAuth.CTrack.MoveCollection(tempItemCol, destList, intStartIndex)
        Return intNextIndex
    End Function
#End Region

#Region "Item"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CTrackInfo item.</summary>
    ''' <param name="source">The V23 item to convert</param>
    ''' <param name="dest">The converted V5.11s item</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV511s.Device.UserAuth.CTrackInfo) As DataObjectV511s.Device.UserAuth.CTrackInfo
        Dim destParam As DataObjectV511s.Device.UserAuth.CTrackInfo
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.CTrackInfo

        ' The first step gets Nothing because dest is a V5.11s object and cannot hold the V3.0
        ' result.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
        ' dest reaches only this final step, and that step decides whether dest is filled or
        ' replaced.
        destParam = UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertItem(tempParam, dest)

        Return destParam
    End Function
#End Region

#Region "Track-Setting"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CTrackSetting item.</summary>
    ''' <param name="source">The V23 item to convert.</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertTrackSetting(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
        Dim destParam As DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting

        ' dest is passed unchanged to the final step. The result comes from that step's return
        ' value, so callers should use the return value rather than rely on dest.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(source, Nothing)
        destParam = UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertTrackSetting(tempParam, dest)

        Return destParam
    End Function
#End Region

#Region "CTypeCounter"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CTypeCounter item.</summary>
    ''' <param name="source">The V23 item to convert.</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        Dim destParam As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter

        ' As with the other converters here, the V2.3-to-V3.0 step gets Nothing, and only the
        ' final step sees dest.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(source, Nothing)
        destParam = UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertTypeCounter(tempParam, dest)

        Return destParam
    End Function
#End Region

#Region "CSizeCounter"
    ''' <summary>Converts the data from V23 to V5.11s format of a single CSizeCounter item.</summary>
    ''' <param name="source">The V23 item to convert.</param>
    ''' <returns>The converted V5.11s item</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        Dim destParam As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
        Dim tempParam As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter

        ' The same two-step chain as the other counters. dest belongs only to the V3.0-to-V5.11s
        ' call.
        tempParam = v3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(source, Nothing)
        destParam = UnityToUnity.V30toV511s.UserAuth.CTrack.ConvertSizeCounter(tempParam, dest)

        Return destParam
    End Function
#End Region

End Class
End Namespace
