' Converts user-authentication track data from the V55 data objects to the V511s ones.
' CreateCollection builds a new destination collection by passing each source item through
' ConvertItem. MoveCollection instead reuses existing destination items, overwriting those flagged
' as appended or deleted. ConvertItem is the shared per-item step: it rebuilds the track setting
' through ConvertTrackSetting, rebuilds every counter list through ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag. Each Convert function creates its destination when
' given Nothing and otherwise writes into the object supplied.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V55tov511s.UserAuth
''' <summary>
''' Track情報の設定値
''' </summary>

Public Class CTrack
  ''' <summary>
  ''' コレクション生成
  ''' </summary>
  ''' <param name="sourceList">変換元コレクションデータ</param>
  ''' <returns>変換後コレクション</returns>
  Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection
    ' Every source item yields one entry, in source order; ConvertItem returns Nothing for a
    ' Nothing item, and that result is added as it is.
    Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection
    For Each info As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
      destList.Add(ConvertItem(info, Nothing))
    Next
    Return destList
  End Function
  ''' <summary>
  ''' コレクション移送
  ''' </summary>
  ''' <param name="sourceList">変換元コレクションデータ</param>
  ''' <param name="destList">変換後コレクションデータ</param>
  ''' <param name="intStartIndex">開始位置</param>
  ''' <returns>作業後のカウント</returns>
  Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfoCollection, _
                                        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfoCollection, _
                                        ByVal intStartIndex As Integer) As Integer
    Dim i As Integer
    Dim intNum As Integer = 0
    Dim arrayIndex() As Integer = Nothing
    Dim intCount As Integer = 0

    With destList
      ' Nothing is moved and 0 is returned when the start index is past the last item; a
      ' start at the final index still moves it.
      If intStartIndex > .Count - 1 Then
        Return intCount
      End If
      ' Collect, in index order from intStartIndex, the positions of destination items marked
      ' Appended or Deleted; these are the only slots that source items may overwrite.
      For i = intStartIndex To .Count - 1
        Select Case .Item(i).EditFlag
          Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
               DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
          Case Else
            Continue For
        End Select

        ' The array grows by one element per matching slot, so intNum ends as the slot count and
        ' arrayIndex(0) to arrayIndex(intNum - 1) hold the slot indices.
        ReDim Preserve arrayIndex(intNum)
        arrayIndex(intNum) = i
        intNum += 1
      Next

      ' With no usable slot, nothing from the source is taken and 0 is returned.
      If intNum <= 0 Then
        Return intCount
      End If

      ' Source items flagged Registered or Modified fill the slots one by one in source order,
      ' each converted into the existing destination object; other source items are skipped.
      ' Example: destination flags [other, Appended, Deleted] give slots 1 and 2; source flags
      ' [Modified, Deleted, Registered, Modified] put item 0 into dest(1) and item 2 into dest(2),
      ' then stop at item 3, returning 2.
      For Each info As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo In sourceList
        Select Case info.EditFlag
          Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
               DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
               DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered
            ' Stops once every slot is used, so surplus source items are left out and the count
            ' never exceeds intNum.
            If intCount >= intNum Then Exit For
            ConvertItem(info, .Item(arrayIndex(intCount)))
            intCount += 1
            Continue For
          Case Else
            Continue For
        End Select
      Next
    End With
    ' The number of destination items overwritten, which is less than intNum when the source has
    ' too few eligible items.
    Return intCount
  End Function
  ''' <summary>
  ''' 変換処理
  ''' </summary>
  ''' <param name="source">変換元データ</param>
  ''' <param name="dest">変換後データ</param>
  ''' <returns>変換後データ</returns>
  Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CTrackInfo, _
                                     ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo) _
                          As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
    ' A Nothing source gives Nothing without touching dest.
    If source Is Nothing Then
      Return Nothing
    End If

    ' A supplied dest is updated in place, which is how MoveCollection reuses its existing slots.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CTrackInfo
    End If
    Dim i As Integer

    With dest
      ' Nothing is passed here, so TrackSetting always gets a new object, replacing any setting
      ' dest already held.
      .TrackSetting = CTrack.ConvertTrackSetting(source.TrackSetting, Nothing)
      ' When the source has no counter, dest.TrackCounter is left unchanged; otherwise a new
      ' counter replaces it and each of its five lists is rebuilt item by item.
      If Not source.TrackCounter Is Nothing Then
        .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackCounter
        With .TrackCounter
          .TrackID = source.TrackCounter.TrackID
          .TrackType = source.TrackCounter.TrackType

          i = 0
          .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
          For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
            .TotalCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
          Next

          .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
          For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
            .CopyCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
          Next

          .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
          For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
            .PrintCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
          Next

          .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
          For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
            .ScanFaxCounterList.Add(CTrack.ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
          Next

          .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
          For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
            .TotalSizeCounterList.Add(CTrack.ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
          Next
        End With
      End If

      ' The edit flag is mapped between the two enum types through CCommon.GetEditFlag rather than
      ' copied directly.
      .EditFlag = V55tov511s.Common.CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With
    Return dest
  End Function
  ''' <summary>
  ''' トラック設定(v5.5 -> v5.11/5.12)
  ''' </summary>
  ''' <param name="source">変換元データ</param>
  ''' <param name="dest">変換後データ</param>
  ''' <returns>変換後データ</returns>
  ''' <remarks>v5.5で追加された項目データは対象外とする</remarks>
  Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
    ' Because dest is ByRef, a setting created here is also stored in the caller's variable.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTrackSetting
    End If

    With dest
      .TrackID = source.TrackID
      .TrackType = source.TrackType
      .TrackName = source.TrackName
      .TrackInfo = source.TrackInfo
      .EnableTrackPassword = source.EnableTrackPassword
      .TrackPassword = source.TrackPassword
      ' Nested objects of dest such as TotalPrint and BwPrint are written into, not created, so
      ' they must already exist on dest.
      With .TotalPrint
        .Limit = source.TotalPrint.Limit
        .IsLimitOn = source.TotalPrint.IsLimitOn
      End With

      With .BwPrint
        .IsLimitOn = source.BwPrint.IsLimitOn
        .IsPrint = source.BwPrint.IsPrint
        .Limit = source.BwPrint.Limit
      End With

      With .ColorPrint
        .IsLimitOn = source.ColorPrint.IsLimitOn
        .IsPrint = source.ColorPrint.IsPrint
        .Limit = source.ColorPrint.Limit
      End With

      With .ColorSend
        .IsSend = source.ColorSend.IsSend
      End With

      With .BoxNumberLimit
        .IsLimitOn = source.BoxNumberLimit.IsLimitOn
        .Limit = source.BoxNumberLimit.Limit
        .LimitOn = source.BoxNumberLimit.LimitOn
        .LimitValue = source.BoxNumberLimit.LimitValue
      End With

      ' The IsPrint values copied above are always replaced here. "All" in any of copy, print-send
      ' or print enables both colour and black-and-white printing; otherwise "BlackOnly" in any of
      ' them enables black-and-white only; else neither is enabled. "All" is checked first, so
      ' EnableCopy2 = "BlackOnly" with EnablePrint2 = "All" gives both True. Calling Equals on the
      ' literal makes a Nothing field compare False.
      With source.FunctionLimit
        If "All".Equals(.EnableCopy2) OrElse _
           "All".Equals(.EnablePrintSend2) OrElse _
           "All".Equals(.EnablePrint2) Then
          dest.ColorPrint.IsPrint = True
          dest.BwPrint.IsPrint = True
        ElseIf "BlackOnly".Equals(.EnableCopy2) OrElse _
               "BlackOnly".Equals(.EnablePrintSend2) OrElse _
               "BlackOnly".Equals(.EnablePrint2) Then
          dest.ColorPrint.IsPrint = False
          dest.BwPrint.IsPrint = True
        Else
          dest.ColorPrint.IsPrint = False
          dest.BwPrint.IsPrint = False
        End If

        ' Colour sending is enabled only when fax send or scan is "All"; any other value,
        ' including "BlackOnly", turns it off, replacing the IsSend copied above.
        If "All".Equals(.EnableFaxSend2) OrElse _
           "All".Equals(.EnableScan2) Then
          dest.ColorSend.IsSend = True
        Else
          dest.ColorSend.IsSend = False
        End If
      End With
    End With
    Return dest
  End Function
  ''' <summary>
  ''' カウンタ設定(v5.5 -> v5.11/5.12)
  ''' </summary>
  ''' <param name="source">変換元データ</param>
  ''' <param name="dest">変換後データ</param>
  ''' <returns>変換後データ</returns>
  Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
    ' A new counter is created when dest is Nothing and handed back through the ByRef parameter;
    ' in either case only the counter type and count are written.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
    End If

    With dest
      .CounterType = source.CounterType
      .Count = source.Count
    End With
    Return dest
  End Function
  ''' <summary>
  ''' カウンタ設定(v5.5 -> v5.11/5.12)
  ''' </summary>
  ''' <param name="source">変換元データ</param>
  ''' <param name="dest">変換後データ</param>
  ''' <returns>変換後データ</returns>
  Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
    ' Same pattern as ConvertTypeCounter, carrying the size code and count into a new or supplied
    ' size counter.
    If dest Is Nothing Then
      dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
    End If

    With dest
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With
    Return dest
  End Function
End Class
End Namespace
