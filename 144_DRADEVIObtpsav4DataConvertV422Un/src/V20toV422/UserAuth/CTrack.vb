' Converts V2 tracking data to V4.2.2: CTrackInfo items and collections, CTrackSetting,
' CTypeCounter and CSizeCounter. It does so by chaining three UserAuth.CTrack converters:
' V20toV23, V23toV30 and V30toV422. Each method nests the calls, so the V2 object is converted
' innermost first and the V3.0 result is fed to the final V4.2.2 stage, whose return value is
' passed back. The intermediate stages always get Nothing as their destination, so only the last
' stage sees the caller's dest or destList. The class holds no state; its methods are independent
' and need no call order.
Option Strict On
Option Explicit On
Option Infer On

Namespace V20toV422.UserAuth
  Public Class CTrack
#Region "UPGRADE V4.2.2"
    ''' <summary>CTrackInfoCollectionをV4.2.2に変換</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection
      ' The list passes whole through each stage's CreateCollection, and the result is whatever
      ' the V30toV422 CreateCollection returns.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.CreateCollection( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)))
    End Function

    ''' <summary>CTrackInfoCollectionをV4.2.2に変換</summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfoCollection _
                                         , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfoCollection _
                                         , ByVal intStartIndex As Integer) As Integer
      ' Every item of sourceList is converted to V3.0 through the CreateCollection chain before
      ' intStartIndex is used. Only the final V30toV422 MoveCollection sees destList and the start
      ' index, and its Integer result is returned as is.
      Return DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.MoveCollection( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(sourceList)), destList, intStartIndex)
    End Function

    ''' <summary>CTrackInfoをV4.2.2バージョンのCTrackInfoに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.CTrackInfo _
                                               , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo _
                                               ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CTrackInfo
      ' Unlike the other methods here, dest is ByVal. If the last stage replaces the object rather
      ' than filling it, the caller's variable is not updated, so callers must use the return
      ' value.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertItem( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>CTrackSettingをV4.2.2バージョンのCTrackSettingに変換</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTrackSetting _
                                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting _
                                                       ) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTrackSetting
      ' Same chain for CTrackSetting; the caller's dest is given only to the V30toV422 stage.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertTrackSetting( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTrackSetting(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>CTypeCounterをV4.2.2バージョンのCTypeCounterに変換</summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
      ' Same chain for CTypeCounter, going through the CTrack converter at each version stage.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertTypeCounter( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertTypeCounter(source, Nothing), Nothing), dest)
    End Function

    ''' <summary>CSizeCounterをV4.2.2バージョンのCSizeCounterに変換</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As bt.psa.v2.DataObject.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
      ' CSizeCounter goes through the same three stages; a Nothing source is passed straight on to
      ' V20toV23, which decides how it is handled.
      Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV422.UserAuth.CTrack.ConvertSizeCounter( _
               V3.DataConvertV30.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter( _
                 V2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.ConvertSizeCounter(source, Nothing), Nothing), dest)
    End Function
#End Region
  End Class
End Namespace
