' Converts V55 track data (item collections, single items, track settings, and type and size
' counters) to the V20 object model. Every method sends its input through the same fixed chain:
' m_NV (V55 to V30), then klst (V30 to V23), then ksdy (V23 to V20). Each intermediate type feeds
' the next call, so the stages cannot be reordered. No state is kept between calls, and only the
' last stage ever sees a caller's destination.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports m_NV = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV30.UserAuth

Imports kcmn = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity
Imports klst = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V30toV23.UserAuth
Imports ksdy = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.UserAuth

Namespace V55toV20.UserAuth

  ''' <summary>
  '''     A. CTrack( ) => v20
  ''' </summary>
Public Class CTrack

#Region "convert CTrackInfo Collection"

  ''' <summary>
  ''' A. Copy CListTrackInfo To CListTrackInfo : Create CListTrackInfo with list TrackInfo
  ''' </summary>
  Public Shared Function CreateCollection(ByVal sourceList As CTrackInfoCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection
    ' The first two stages turn sourceList into V30 and then V23 collections; the final stage
    ' makes the V20 collection from the V23 one.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfoCollection = klst.CTrack.CreateCollection(m_NV.CTrack.CreateCollection(sourceList))
    Return ksdy.CTrack.CreateCollection(o)
  End Function ' CreateCollection

  ''' <summary>
  ''' B. Copy CListTrackInfo To CListTrackInfo : Add List
  ''' </summary>
  Public Shared Function MoveCollection(ByVal sourceList As CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
    ' Unlike CreateCollection, the last stage appends into the caller's destList starting at
    ' intStartIndex, and its integer result is returned unchanged. The earlier stages still go
    ' through CreateCollection, because only the V23-to-V20 step writes into an existing list.
    Return ksdy.CTrack.MoveCollection(klst.CTrack.CreateCollection(m_NV.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
  End Function ' MoveCollection

#End Region 'convert CTrackInfo Collection

#Region "convert CTrackInfo Item"
  ''' <summary>
  ''' A. Convert => v20: convert a Track Info object
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo
    ' Both inner stages get Nothing as their destination. Here dest is ByVal, so if the final
    ' stage replaces it, the caller sees the new object only through the return value.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CTrackInfo = klst.CTrack.ConvertItem(m_NV.CTrack.ConvertItem(source, Nothing), Nothing)
    Return ksdy.CTrack.ConvertItem(o, dest)
  End Function ' ConvertItem

#End Region 'convert CTrackInfo Item

#Region "convert CTrackSetting"
  ''' <summary>
  ''' A. Convert => v20: CTrackSetting
  ''' </summary>
  Public Shared Function ConvertTrackSetting(ByVal source As Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting
    ' Here dest is ByRef, and it is handed on only to the final V23-to-V20 step; the V30 and V23
    ' intermediates are built with Nothing as their destination.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = klst.CTrack.ConvertTrackSetting(m_NV.CTrack.ConvertTrackSetting(source, Nothing), Nothing)
    Return ksdy.CTrack.ConvertTrackSetting(o, dest)
  End Function ' ConvertTrackSetting

#End Region 'convert CTrackSetting

#Region "convert CTypeCounter"
  ''' <summary>
  ''' A. Convert ConvertTypeCounter v20
  ''' </summary>
  Public Shared Function ConvertTypeCounter(ByVal source As Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter
    ' Same chain for the type counter. CUser has a method with the same parameter types that runs
    ' through the CUser converters of each stage instead of the CTrack ones.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = klst.CTrack.ConvertTypeCounter(m_NV.CTrack.ConvertTypeCounter(source, Nothing), Nothing)
    Return ksdy.CTrack.ConvertTypeCounter(o, dest)
  End Function ' ConvertTypeCounter

#End Region 'convert CTypeCounter

#Region "ConvertSizeCounter"
  ''' <summary>
  ''' A. Convert ConvertSizeCounter v20
  ''' </summary>
  Public Shared Function ConvertSizeCounter(ByVal source As Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter
    ' Same pattern for the size counter: the caller's dest reaches only the last stage, and the
    ' inner stages receive Nothing.
    Dim o As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = klst.CTrack.ConvertSizeCounter(m_NV.CTrack.ConvertSizeCounter(source, Nothing), Nothing)
    Return ksdy.CTrack.ConvertSizeCounter(o, dest)
  End Function ' ConvertSizeCounter

#End Region 'ConvertSizeCounter

End Class ' CTrack

End Namespace
