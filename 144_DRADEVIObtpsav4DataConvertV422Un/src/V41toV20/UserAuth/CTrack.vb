' Converts V41 tracking data into v2 DataObject types by forwarding each call to the same-named
' member of DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack. It covers the tracking
' collection, single entries, track settings, and the per-function and copy-count counters. The
' class keeps no state. CreateCollection returns a new collection, while MoveCollection fills a
' caller-held list from a start index and returns the callee's Integer.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v2

Namespace V41toV20.UserAuth
  '''<summary>
  ''' トラッキング情報を変換します。
  '''</summary>
  Public Class CTrack

#Region "コンストラクタ"

    ''' <summary>
    ''' No fields exist; the constructor only allows an empty instance.
    ''' </summary>
    Public Sub New()

    End Sub

#End Region

#Region "フィビー型への変換"

#Region "トラッキング情報"

#Region "トラッキング情報コレクション"

    '''<summary>
    '''新しいコレクションを作成します。
    '''</summary>
    '''<param name="sourceList">変換対象</param>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection) As DataObject.Device.UserAuth.CTrackInfoCollection

      ' The full DataConvertV41 path is required, since a bare CTrack inside this namespace would
      ' call this method itself.
      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.CreateCollection(sourceList)

    End Function

    '''<summary>
    '''コレクションに変換します。
    '''</summary>
    '''<param name="sourceList">変換対象</param>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObject.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer

      ' With destList ByRef, a list the callee creates or swaps can reach the caller, if the
      ' callee's parameter is also ByRef.
      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.MoveCollection(sourceList, destList, intStartIndex)

    End Function

#End Region

    '''<summary>
    '''アイテムに変換します。
    '''</summary>
    '''<param name="source">変換対象</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CTrackInfo,
                                                 ByVal dest As DataObject.Device.UserAuth.CTrackInfo) As DataObject.Device.UserAuth.CTrackInfo

      ' dest is ByVal, so the caller's variable is never reassigned here; only the returned entry
      ' carries a new object.
      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertItem(source, dest)

    End Function

#End Region

#Region "認証項目情報"

    '''<summary>
    '''パラメータを変換します。
    '''</summary>
    '''<param name="source">変換対象</param>
    '''<param name="dest">変換先</param>
    Public Overloads Shared Function ConvertTrackSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTrackSetting,
                                                         ByRef dest As DataObject.Device.UserAuth.Parameter.CTrackSetting) As DataObject.Device.UserAuth.Parameter.CTrackSetting

      ' Use the returned setting: it is the callee's result, and nothing here guarantees that dest
      ' was changed in place.
      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertTrackSetting(source, dest)

    End Function

#End Region

#Region "機能別カウンター"

    ''' <summary>
    ''' CUser in this namespace offers a ConvertTypeCounter with the same types but a different
    ''' target, so the class called decides the behaviour.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CTypeCounter) As DataObject.Device.UserAuth.Parameter.CTypeCounter

      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertTypeCounter(source, dest)

    End Function

#End Region

#Region "部数情報"

    ''' <summary>
    ''' dest is passed ByRef and the callee's object is returned unchanged.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObject.Device.UserAuth.Parameter.CSizeCounter) As DataObject.Device.UserAuth.Parameter.CSizeCounter

      Return DataConvertV41.UnityToUnity.V41toV20.UserAuth.CTrack.ConvertSizeCounter(source, dest)

    End Function

#End Region

#End Region

  End Class

End Namespace
