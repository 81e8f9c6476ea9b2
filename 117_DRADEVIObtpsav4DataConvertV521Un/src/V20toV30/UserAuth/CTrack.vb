' Converts V20 track objects to V30 by chaining two converters. Each method maps its V20 input to
' V23 through DataObj232.CTrack and holds the result in wkV70. It then passes wkV70 and any caller
' destination to DataObj30_2.CTrack for the V23-to-V30 step. There is no shared state, and the
' order is fixed because the second converter takes only V23 types.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports DataObj23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth
Imports DataObj232 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth
Imports DataObj30_2 = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV30.UserAuth

Namespace V20toV30.UserAuth
Public Class CTrack
#Region "CreateCollection"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObj20.CTrackInfoCollection) As DataObj30.CTrackInfoCollection
        ' The whole V20 collection becomes a new V23 collection before any V30 work starts; the
        ' V30 collection returned is whatever the second stage builds from it.
        Dim wkV70 As DataObj23.CTrackInfoCollection = DataObj232.CTrack.CreateCollection(sourceList)
        Return DataObj30_2.CTrack.CreateCollection(wkV70)
    End Function

    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' 0Åiç≈èâÇÕ 0 ÇèáãLÇ∑ÇÈÅj 
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObj20.CTrackInfoCollection, _
                                    ByRef destList As DataObj30.CTrackInfoCollection, _
                                    ByVal intStartIndex As Int32) As Int32
        ' The move path also uses CreateCollection for the first hop, because the V23toV30
        ' MoveCollection takes a whole V23 collection as its source.
        Dim wkV70 As DataObj23.CTrackInfoCollection = DataObj232.CTrack.CreateCollection(sourceList)
        ' destList is ByRef and forwarded as is, so whatever the V23toV30 stage assigns to it
        ' reaches the caller; intStartIndex and the returned Int32 pass through unchanged, so
        ' their meaning is set entirely by the second stage.
        Return DataObj30_2.CTrack.MoveCollection(wkV70, destList, intStartIndex)
    End Function

#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObj20.CTrackInfo, ByVal dest As DataObj30.CTrackInfo) As DataObj30.CTrackInfo
        ' Unlike the ByRef dest elsewhere in this class, dest here is ByVal: an object the second
        ' stage assigns to its parameter cannot replace the caller's variable, so callers should
        ' take the return value.
        Dim wkV70 As DataObj23.CTrackInfo = DataObj232.CTrack.ConvertItem(source, Nothing)
        Return DataObj30_2.CTrack.ConvertItem(wkV70, dest)
    End Function

#End Region

#Region "ConvertTrackSetting"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObj20.Parameter.CTrackSetting, ByRef dest As DataObj30.Parameter.CTrackSetting) As DataObj30.Parameter.CTrackSetting
        ' Track settings follow the same V20, V23, V30 order; Nothing goes to the V23 stage and
        ' the caller's ByRef dest only to the last.
        Dim wkV70 As DataObj23.Parameter.CTrackSetting = DataObj232.CTrack.ConvertTrackSetting(source, Nothing)
        Return DataObj30_2.CTrack.ConvertTrackSetting(wkV70, dest)
    End Function
#End Region


#Region "ConvertTypeCounter"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObj20.Parameter.CTypeCounter, ByRef dest As DataObj30.Parameter.CTypeCounter) As DataObj30.Parameter.CTypeCounter
        Dim wkV70 As DataObj23.Parameter.CTypeCounter = DataObj232.CTrack.ConvertTypeCounter(source, Nothing)
        Return DataObj30_2.CTrack.ConvertTypeCounter(wkV70, dest)
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' V20->V30
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObj20.Parameter.CSizeCounter, ByRef dest As DataObj30.Parameter.CSizeCounter) As DataObj30.Parameter.CSizeCounter
        Dim wkV70 As DataObj23.Parameter.CSizeCounter = DataObj232.CTrack.ConvertSizeCounter(source, Nothing)
        Return DataObj30_2.CTrack.ConvertSizeCounter(wkV70, dest)
    End Function
#End Region

End Class
End Namespace
