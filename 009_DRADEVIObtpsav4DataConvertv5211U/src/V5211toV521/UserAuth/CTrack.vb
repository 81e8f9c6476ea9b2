' Converts user-auth track records from the V5211 object model into V521 objects. It can either
' build a new destination collection or overwrite chosen entries of an existing one.
' CreateCollection and MoveCollection both send each record through ConvertItem. ConvertItem
' builds the track setting with ConvertTrackSetting and rebuilds the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. IsMonochrome and the application option are passed
' down unchanged to ConvertTrackSetting, where they decide whether copy and print limits are
' narrowed to black only.
Option Strict On
Option Explicit On

Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V5211toV521.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V5211toV521.UserAuth
  Public Class CTrack

    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    ''' <param name="sourceList">元コレクション</param>
    ''' <returns>変換後コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfoCollection

      Dim newCollection As New DestUserAuth.CTrackInfoCollection()

      ' Each source item gives exactly one destination entry, in source order. ConvertItem
      ' receives Nothing as the target, so it makes a fresh CTrackInfo each time, and a Nothing
      ' source item adds a Nothing entry.
      For Each sourceItem As SrcUserAuth.CTrackInfo In sourceList
        newCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
      Next

      Return newCollection
    End Function

    ''' <summary>
    ''' アイテム移行
    ''' </summary>
    ''' <param name="sourceList">移行元コレクション</param>
    ''' <param name="destList">移行先コレクション</param>
    ''' <param name="intStartIndex">移行開始インデックス</param>
    ''' <returns>作成リストの件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CTrackInfoCollection, _
                              ByRef destList As DestUserAuth.CTrackInfoCollection, _
                              ByVal intStartIndex As Integer, _
                              ByVal oAppOption As CAppOption, _
                              ByVal IsMonochrome As Boolean) As Integer

      ' SearchIndex holds the destination positions that may be overwritten, and cnt is its
      ' length. idx counts the source items written so far and is also the return value.
      Dim i As Integer = 0
      Dim cnt As Integer = 0
      Dim SearchIndex() As Integer = Nothing
      Dim idx As Integer = 0

      With destList
        ' Scanning happens only if at least one item remains from intStartIndex. Otherwise nothing
        ' changes and 0 is returned.
        If intStartIndex < .Count Then
          ' Collects, in ascending order, the indexes whose EditFlag is Appended or Modified.
          ' Example: Count 6, start 2, and flags at 2 to 5 of Appended, other, Modified, Appended
          ' give SearchIndex {2, 4, 5} and cnt 3.
          For i = intStartIndex To .Count - 1
            Select Case CType(.Item(i), DestUserAuth.CTrackInfo).EditFlag
              Case DestCommon.CEnumDefine.EEditFlag.Appended
                ' 作成時

              Case DestCommon.CEnumDefine.EEditFlag.Modified
                ' 既存編集時

              Case Else
                Continue For

            End Select

            ' ReDim Preserve grows the array by one slot per hit and keeps the earlier entries,
            ' because the number of hits is not known before the scan.
            ReDim Preserve SearchIndex(cnt)
            SearchIndex(cnt) = i

            cnt += 1
          Next

          If cnt > 0 Then

            ' Matching source items consume the collected slots in order, one each. Once the slots
            ' are used up, the remaining matching sources are skipped.
            For Each sourceItem As SrcUserAuth.CTrackInfo In sourceList
              ' Continuing the example, sources Registered, other, Deleted, Modified, Registered
              ' fill slots 2, 4 and 5. The last Registered source is skipped and 3 is returned.
              Select Case sourceItem.EditFlag
                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
                  If idx >= cnt Then Exit For
                  ' ConvertItem writes into the destination object already at that slot, so its
                  ' return value is not needed here.
                  ConvertItem(sourceItem, .Item(SearchIndex(idx)), oAppOption, IsMonochrome)
                  idx += 1

                Case Else
                  '処理なし

              End Select
            Next

          End If

        End If

      End With

      ' The result is 0 when intStartIndex is at or past Count, when no slot qualifies, or when no
      ' source item matches.
      Return idx
    End Function


    ''' <summary>
    ''' エレメント変換
    ''' </summary>
    ''' <param name="source">変換元エレメント</param>
    ''' <param name="dest">変換先エレメント</param>
    ''' <returns>変換後エレメント</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CTrackInfo, _
                                       ByVal dest As DestUserAuth.CTrackInfo, _
                                       ByVal oAppOption As CAppOption, _
                                       ByVal IsMonochrome As Boolean) As DestUserAuth.CTrackInfo

      ' A Nothing source yields Nothing without touching dest.
      If source Is Nothing Then

        Return Nothing

      End If

      ' A supplied dest, as from MoveCollection, is filled and returned. Otherwise a new one is
      ' created.
      If dest Is Nothing Then
        dest = New DestUserAuth.CTrackInfo()
      End If

      Dim i As Integer

      With dest
        ' The track setting is always a new object, because Nothing is passed as its target. It
        ' replaces whatever TrackSetting dest held.
        .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

        ' Without a source counter block, dest.TrackCounter is left as it was, so an existing
        ' destination keeps its old counters.
        If source.TrackCounter IsNot Nothing Then
          .TrackCounter = New DestParameter.CTrackCounter()

          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType

            i = 0

            ' The list is replaced by a new collection, not merged, and each entry is a new
            ' counter object because counter starts as Nothing on each pass. An empty source list
            ' gives an empty collection, and the lists below follow the same pattern.
            .TotalCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), counter))
            Next

            .CopyCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), counter))
            Next

            .PrintCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), counter))
            Next

            .ScanFaxCounterList = New DestParameter.CTypeCounterCollection()
            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              Dim counter As DestParameter.CTypeCounter = Nothing
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), counter))
            Next

            .TotalSizeCounterList = New DestParameter.CSizeCounterCollection()
            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              Dim counter As DestParameter.CSizeCounter = Nothing
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), counter))
            Next

          End With

        End If

        ' CCommon.GetEditFlag translates the edit flag between the two enum sets.
        .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest
    End Function


    ''' <summary>
    ''' トラック設定変換
    ''' </summary>
    ''' <param name="source">変換前</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTrackSetting(ByVal source As SrcParameter.CTrackSetting, _
                                   ByRef dest As DestParameter.CTrackSetting, _
                                   ByVal oAppOption As CAppOption, _
                                   ByVal IsMonochrome As Boolean) As DestParameter.CTrackSetting

      ' Because dest is ByRef, a caller passing a Nothing variable also receives the new object.
      If dest Is Nothing Then
        dest = New DestParameter.CTrackSetting
      End If

      With dest
        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword
        .AccountStop = source.AccountStop

        ' ColorSend, BoxNumberLimit and FunctionLimit are written into sub-objects that dest
        ' already exposes; none of them is created here.
        With .ColorSend
          .IsSend = source.ColorSend.IsSend
        End With

        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

        With .FunctionLimit
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          ' "All" becomes "BlackOnly" for copy and print only when IsMonochrome is True and
          ' BulkFunctionConvertTrueIsColor is False. Every other value is copied as is. Because of
          ' AndAlso, oAppOption is not read when IsMonochrome is False.
          If IsMonochrome AndAlso _
              oAppOption.BulkFunctionConvertTrueIsColor = False Then
            If source.FunctionLimit.EnableCopy2 = "All" Then
              .EnableCopy2 = "BlackOnly"
            Else
              .EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If

            If source.FunctionLimit.EnablePrint2 = "All" Then
              .EnablePrint2 = "BlackOnly"
            Else
              .EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If
          Else
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
          End If
          ' Scan and fax-send limits are copied unchanged whatever the color mode.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With

      End With

      Return dest
    End Function


    ''' <summary>
    ''' Copies CounterType and Count, and creates dest first when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                              ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter

      If dest Is Nothing Then
        dest = New DestParameter.CTypeCounter
      End If

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern for size counters, copying SizeCode and Count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                              ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter

      If dest Is Nothing Then
        dest = New DestParameter.CSizeCounter
      End If

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest
    End Function

  End Class
End Namespace
