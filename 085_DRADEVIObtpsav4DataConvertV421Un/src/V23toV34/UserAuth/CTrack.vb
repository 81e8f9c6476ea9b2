' Converts V23 track data to V34 by running each value through the V23toV30 CTrack converter and
' then the V30toV34 one. Collections go through CreateCollection and single track entries through
' ConvertItem. The track-setting, type-counter and size-counter parameters each go through their
' own method. MoveCollection differs from the rest: it builds a fresh V30 collection from the
' source, then moves it into the caller's existing V34 list from a start index and returns the
' count the second stage reports. No state is shared between calls.
Namespace V23toV34.UserAuth
  Public Class CTrack
    ''' <summary>
    ''' 指定されたCTrackInfoCollectionオブジェクトをもとに、新しいCTrackInfoCollectionオブジェクトを作成する。
    ''' </summary>
    ''' <param name="sourceList">移送元CTrackInfoCollectionオブジェクト</param>
    ''' <returns>作成されたCTrackInfoCollectionオブジェクト</returns>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection) As V4.DataObjectV34.Device.UserAuth.CTrackInfoCollection
      'v2 -> v30
      Dim coll30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
      ' The V30 collection is only a bridge: it is built from sourceList and handed straight to
      ' the V30toV34 CreateCollection, whose new V34 collection is returned.
      coll30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
      'v30 -> v34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.CreateCollection(coll30)


    End Function

    ''' <summary>
    ''' 移送元にあるオブジェクトを移送先で置換する（オブジェクトがない場合は追加する）
    ''' </summary>
    ''' <param name="sourceList">移送元オブジェクト</param>
    ''' <param name="destList"> [OUT]移送先オブジェクト</param>
    ''' <param name="intStartIndex">開始インデックス（既定値:0）</param>
    ''' <returns>移送されたアイテム数</returns>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V2.DataObjectV23.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As V4.DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
                                                        ByVal intStartIndex As Integer) _
                                                        As Integer
      'v2 -> v30
      Dim coll30 As V3.DataObjectV30.Device.UserAuth.CTrackInfoCollection
      ' The first stage uses CreateCollection rather than a move because there is no V30
      ' destination to move into; only the second stage works on the caller's destList.
      coll30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.CreateCollection(sourceList)
      'v30 -> v34
      Dim lv_ret As Integer = V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.MoveCollection(coll30, destList, intStartIndex)
      ' The count is the value the V30toV34 MoveCollection returns for the given destList and
      ' intStartIndex, passed back unchanged.
      Return lv_ret
    End Function

    ''' <summary>
    ''' Unlike the parameter converters, dest here is ByVal, so the caller's variable is never
    ''' reassigned. A different object returned by the second stage reaches the caller only through
    ''' the return value.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.UserAuth.CTrackInfo, _
                                                 ByVal dest As V4.DataObjectV34.Device.UserAuth.CTrackInfo) _
                                                        As V4.DataObjectV34.Device.UserAuth.CTrackInfo

      'v2 -> v30
      Dim coll30 As V3.DataObjectV30.Device.UserAuth.CTrackInfo
      ' Passing Nothing gives the first stage no V30 target; the V30 entry it returns is the
      ' source for the second stage.
      coll30 = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertItem(source, Nothing)
      'v30 -> v34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertItem(coll30, dest)

    End Function

    Public Overloads Shared Function ConvertTrackSetting(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting, _
                                                      ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CTrackSetting
      ' The CType to the same declared type only copies the reference into p_src.
      Dim p_src As V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CTrackSetting)
      Dim p_dst As V3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting = Nothing
      '下位→V30
      p_dst = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTrackSetting(p_src, p_dst)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTrackSetting(p_dst, dest)
    End Function

    ''' <summary>
    ''' Follows the same two-step route as ConvertTrackSetting, for the type-counter parameter. dest
    ''' is ByRef and is handed unchanged to the V30toV34 stage.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter, _
                                                         ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
      Dim p_src As V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CTypeCounter)
      Dim p_dst As V3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter = Nothing
      '下位→V30
      p_dst = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertTypeCounter(p_src, p_dst)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertTypeCounter(p_dst, dest)

    End Function

    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) _
                                                        As V4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
      Dim p_src As V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter = CType(source, V2.DataObjectV23.Device.UserAuth.Parameter.CSizeCounter)
      Dim p_dst As V3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter = Nothing
      '下位→V30
      p_dst = V4.DataConvertV421.UnityToUnity.V23toV30.UserAuth.CTrack.ConvertSizeCounter(p_src, p_dst)
      'V30→V34
      Return V4.DataConvertV421.UnityToUnity.V30toV34.UserAuth.CTrack.ConvertSizeCounter(p_dst, dest)
    End Function
  End Class
End Namespace
