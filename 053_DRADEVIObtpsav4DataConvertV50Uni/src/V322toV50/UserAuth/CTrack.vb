' Converts user-authentication track records from the V322 data objects into their V50
' counterparts. CreateCollection builds a new V50 collection, while MoveCollection writes
' converted items into existing V50 entries flagged as modified or appended. Both go through
' ConvertItem, which rebuilds the track setting with ConvertTrackSetting and copies each counter
' list with ConvertTypeCounter and ConvertSizeCounter. Each Convert helper reuses the destination
' it is given or creates one when it is Nothing, copies fields across and returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common


Namespace V322toV50.UserAuth
Public Class CTrack

#Region " Convert To Area List "

  ''' <summary>
  ''' Each item is converted into a newly created object because Nothing is passed as the
  ''' destination. A Nothing source entry adds a Nothing entry, since ConvertItem returns Nothing
  ''' for it.
  ''' </summary>
  Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection) As DataObjectV50.Device.UserAuth.CTrackInfoCollection
    Dim list As DataObjectV50.Device.UserAuth.CTrackInfoCollection = New DataObjectV50.Device.UserAuth.CTrackInfoCollection

    For Each item As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
      list.Add(ConvertItem(item, Nothing))
    Next
    Return list

  End Function

#End Region

  ''' <summary>
  ''' Overwrites destination entries in place, pairing the n-th qualifying source item with the n-th
  ''' qualifying slot at or after intStartIndex. Example: with intStartIndex 1 and flags from index
  ''' 1 of Modified, another flag, Appended, Appended, slots 1, 3 and 4 are collected. Four
  ''' qualifying source items then fill those three slots, and the fourth hits the limit. The
  ''' function returns 3.
  ''' </summary>
  Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CTrackInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
    Dim i As Integer
    ' Grows by one per qualifying slot through ReDim Preserve and stays Nothing when none qualify,
    ' which is why the second pass is guarded by intIndex > 0.
    Dim objList() As Integer = Nothing
    Dim intIndex As Integer = 0     ' トラックリストCollectionのPoint
    Dim intCount As Integer = 0     ' ToTalChangeトラックデータ のPoint
    With destList
      ' Returns 0 without touching destList when intStartIndex is past its last index. A start on
      ' the final entry is still converted.
      If intStartIndex > .Count - 1 Then
      Else
        '================================================================================
        ' ToUnityトラックデータ
        ' トラックリストCollection から、ToTalChange トラックデータ を検索（編集あり）
        '================================================================================
        For i = intStartIndex To .Count - 1
          ' Only slots marked Modified or Appended are targets; other destination entries are
          ' never overwritten.
          Select Case .Item(i).EditFlag
            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
              ReDim Preserve objList(intIndex)
              objList(intIndex) = i
              intIndex += 1
          End Select
        Next

        If intIndex > 0 Then
          For Each fromItem As DataObjectV322.Device.UserAuth.CTrackInfo In sourceList
            Select Case fromItem.EditFlag
              ' Registered source items qualify alongside appended and modified ones; items with
              ' any other flag are skipped and use up no slot.
              Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered
                ' Once every collected slot is filled, the remaining source items are left out.
                If intCount >= intIndex Then Exit For
                Call ConvertItem(fromItem, .Item(objList(intCount)))
                intCount += 1
            End Select
          Next
        End If
      End If
    End With
    ' Equals the smaller of the qualifying slot count and the qualifying source item count.
    Return intCount

  End Function

  ''' <summary>
  ''' When dest is supplied, its fields are overwritten and the same object is returned.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CTrackInfo, ByVal dest As DataObjectV50.Device.UserAuth.CTrackInfo) As DataObjectV50.Device.UserAuth.CTrackInfo
    Dim intIndex As Integer
    If source Is Nothing Then
      Return Nothing
    End If
    If dest Is Nothing Then
      dest = New DataObjectV50.Device.UserAuth.CTrackInfo
    End If
    With dest
      ' Passing Nothing makes ConvertTrackSetting build a new object, so a setting already held by
      ' dest is replaced, not updated.
      .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

      ' With no source counter, dest keeps whatever TrackCounter it held; otherwise a new counter
      ' replaces it.
      If source.TrackCounter IsNot Nothing Then
        .TrackCounter = New DataObjectV50.Device.UserAuth.Parameter.CTrackCounter()
        With .TrackCounter
          .TrackID = source.TrackCounter.TrackID
          .TrackType = source.TrackCounter.TrackType
          '-------------------------------------------------------
          ' CTrackCounter カウンター
          '-------------------------------------------------------
          intIndex = 0
          ' Each of the five lists is rebuilt from empty in source order, so no stale entries from
          ' dest survive.
          .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
          For intIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intIndex), Nothing))
          Next
          .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
          For intIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intIndex), Nothing))
          Next
          .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
          For intIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intIndex), Nothing))
          Next
          .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
          For intIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intIndex), Nothing))
          Next
          .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
          For intIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intIndex), Nothing))
          Next
        End With
      End If

      ' The shared helper translates the V322 edit flag to the V50 enumeration.
      .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V322toV50.Common.CCommon.GetEditFlag(source.EditFlag)

      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With

    Return dest

  End Function

#Region "TrackSetting"
  ''' <summary>
  ''' Because dest is ByRef, a setting created here also reaches the caller's variable. Nested
  ''' groups such as TotalPrint are written into sub-objects that dest already holds.
  ''' </summary>
  Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting) As DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
    If dest Is Nothing Then
      dest = New DataObjectV50.Device.UserAuth.Parameter.CTrackSetting
    End If
    With dest
      .TrackID = source.TrackID
      .TrackType = source.TrackType
      .TrackName = source.TrackName
      .TrackInfo = source.TrackInfo
      .EnableTrackPassword = source.EnableTrackPassword
      .TrackPassword = source.TrackPassword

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

      With .FunctionLimit
        ' Copy, print and print-send are always fully enabled. Only fax send and scan follow the
        ' source's colour-send permission.
        .EnableCopy2 = "All"      ' Black/Color
        .EnablePrint2 = "All"     ' Black/Color
        .EnablePrintSend2 = "All" ' Black/Color
        ' Example: IsSend True gives All for both fax send and scan, and False restricts both to
        ' BlackOnly.
        If source.ColorSend.IsSend = True Then
          .EnableFaxSend2 = "All"     ' Black/Color
          .EnableScan2 = "All"    ' Black/Color
        Else
          .EnableFaxSend2 = "BlackOnly"     ' Black
          .EnableScan2 = "BlackOnly"    ' Black
        End If
      End With
      ' Custom patterns are always switched off in converted settings.
      With .CopyCustomPattern
        .IsEnable = False
      End With

      With .ScanCustomPattern
        .IsEnable = False
      End With

    End With

    Return dest

  End Function
#End Region

  ''' <summary>
  ''' Because dest is ByRef, a counter created here is also returned through it.
  ''' </summary>
  Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
    If dest Is Nothing Then
      dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
    End If
    With dest
      .CounterType = source.CounterType
      .Count = source.Count
    End With

    Return dest

  End Function

  Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
    If dest Is Nothing Then
      dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
    End If
    With dest
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With

    Return dest

  End Function

End Class
End Namespace
