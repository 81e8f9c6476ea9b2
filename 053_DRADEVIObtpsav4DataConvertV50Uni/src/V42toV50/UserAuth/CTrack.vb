' Converts user-auth track records from the V42 data objects into their V50 counterparts.
' CreateCollection builds a fresh destination collection, while MoveCollection writes into
' existing destination slots whose edit flag marks them as Modified or Deleted. Both route each
' record through ConvertItem, which delegates settings to ConvertTrackSetting and each counter
' entry to ConvertTypeCounter or ConvertSizeCounter. Every method is Shared, and no state is kept
' between calls.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DstAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DstParam = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V42toV50.Common

Namespace V42toV50.UserAuth


Public Class CTrack

#Region "Methods"
  ''' <summary>
  ''' Collection作成
  ''' </summary>
  ''' <param name="sourceList">変換元Collection</param>
  ''' <returns>変換先Collection</returns>
  Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection) As DstAuth.CTrackInfoCollection
    Dim result As New DstAuth.CTrackInfoCollection

    For Each _item As SrcAuth.CTrackInfo In sourceList
      ' Passing Nothing makes ConvertItem allocate a new destination object. A Nothing source item
      ' comes back as Nothing and is still added, so source and result counts match.
      result.Add(ConvertItem(_item, Nothing))
    Next
    Return result
  End Function

  ''' <summary>
  ''' Collectionに上書き
  ''' </summary>
  ''' <param name="sourceList">変換元Collection</param>
  ''' <param name="destList">変換先Collection(ByRef)</param>
  ''' <param name="intStartIndex">更新開始インデックス</param>
  ''' <returns>更新件数</returns>
  Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CTrackInfoCollection, _
                                          ByRef destList As DstAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer) As Integer
    Dim i As Integer
    ' Holds the destination indices that may be overwritten, in ascending order. It stays Nothing
    ' until the first match, and each match grows it by one element through ReDim Preserve.
    Dim Codes() As Integer = Nothing
    Dim intCount As Integer = 0
    Dim intUpdateCount As Integer = 0

    With destList
      ' Runs only when intStartIndex is at or below Count - 1. With a start beyond the last index,
      ' nothing is overwritten and 0 is returned.
      If intStartIndex <= .Count - 1 Then
        For i = intStartIndex To .Count - 1
          Select Case .Item(i).EditFlag
            Case DstCommon.CEnumDefine.EEditFlag.Modified, _
                  DstCommon.CEnumDefine.EEditFlag.Deleted
              ReDim Preserve Codes(intCount)
              Codes(intCount) = i
              intCount = intCount + 1
          End Select
        Next

        If intCount > 0 Then
          ' Qualifying source items are paired in order with the collected slots. For example,
          ' with slots 3 and 5 flagged and three Appended or Modified source items, the first
          ' fills slot 3, the second fills slot 5, and the third ends the loop, so 2 is returned.
          ' Items with any other flag are skipped and use no slot.
          For Each _item As SrcAuth.CTrackInfo In sourceList
            Select Case _item.EditFlag
              Case SrcCommon.CEnumDefine.EEditFlag.Appended, _
                    SrcCommon.CEnumDefine.EEditFlag.Modified, _
                    SrcCommon.CEnumDefine.EEditFlag.Deleted
                ' Stops once every collected slot has been used, so extra source items are ignored
                ' rather than appended.
                If intUpdateCount >= intCount Then Exit For
                ' The return value is discarded because ConvertItem fills the passed instance in
                ' place. Its TrackSetting is still replaced by a new object. Its TrackCounter is
                ' replaced only when the source has one; otherwise the old counter is kept.
                ConvertItem(_item, .Item(Codes(intUpdateCount)))
                intUpdateCount += 1
            End Select
          Next
        End If
      End If
    End With
    Return intUpdateCount
  End Function

  ''' <summary>
  ''' 変換元オブジェクトを変換先オブジェクトへ転記する
  ''' </summary>
  ''' <param name="source">変換元オブジェクト</param>
  ''' <param name="dest">変換先オブジェクト</param>
  ''' <returns>変換先オブジェクト</returns>
  Public Overloads Shared Function ConvertItem(ByVal source As SrcAuth.CTrackInfo, ByVal dest As DstAuth.CTrackInfo) As DstAuth.CTrackInfo
    ' A Nothing source returns Nothing and leaves any supplied dest untouched.
    If source Is Nothing Then Return Nothing
    If dest Is Nothing Then dest = New DstAuth.CTrackInfo

    With dest
      ' ConvertTrackSetting reads members of source.TrackSetting directly, so that value must be
      ' set. Passing Nothing as dest always yields a new settings object.
      .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
      If source.TrackCounter IsNot Nothing Then
        .TrackCounter = New DstParam.CTrackCounter
        With .TrackCounter
          .TrackID = source.TrackCounter.TrackID
          .TrackType = source.TrackCounter.TrackType
          Dim i As Integer = 0
          ' Each counter list is rebuilt from scratch rather than merged. The matching source list
          ' is read through Count, so it must exist.
          .TotalCounterList = New DstParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
          Next
          .CopyCounterList = New DstParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
          Next
          .PrintCounterList = New DstParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
          Next
          .ScanFaxCounterList = New DstParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
          Next
          .TotalSizeCounterList = New DstParam.CSizeCounterCollection
          For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
          Next
        End With
      End If
      ' The two versions use different enum types, so the flag is mapped through CCommon rather
      ' than assigned directly.
      .EditFlag = CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Because dest is ByRef, a Nothing argument leaves the caller's variable pointing at the new
  ''' instance. Nested groups such as TotalPrint are written member by member, so they must already
  ''' exist on dest.
  ''' </summary>
  Public Overloads Shared Function ConvertTrackSetting(ByVal source As SrcParam.CTrackSetting, ByRef dest As DstParam.CTrackSetting) As DstParam.CTrackSetting
    If dest Is Nothing Then dest = New DstParam.CTrackSetting
    With dest
      .TrackID = source.TrackID
      .TrackType = source.TrackType
      .TrackName = source.TrackName
      .TrackInfo = source.TrackInfo
      .EnableTrackPassword = source.EnableTrackPassword
      .TrackPassword = source.TrackPassword
      .AccountStop = source.AccountStop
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
        ' The function limits come from the two print flags: color allowed gives All whatever the
        ' black-and-white flag is, black-and-white only gives BlackOnly, and neither gives Off.
        ' For example, ColorPrint.IsPrint False with BwPrint.IsPrint True sets copy, print-send
        ' and print to BlackOnly.
        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
          .EnableCopy2 = "All"
          .EnablePrintSend2 = "All"
          .EnablePrint2 = "All"
        ElseIf Not (source.ColorPrint.IsPrint) AndAlso source.BwPrint.IsPrint Then
          .EnableCopy2 = "BlackOnly"
          .EnablePrintSend2 = "BlackOnly"
          .EnablePrint2 = "BlackOnly"
        ElseIf source.ColorPrint.IsPrint AndAlso Not (source.BwPrint.IsPrint) Then
          .EnableCopy2 = "All"
          .EnablePrintSend2 = "All"
          .EnablePrint2 = "All"
        Else
          .EnableCopy2 = "Off"
          .EnablePrintSend2 = "Off"
          .EnablePrint2 = "Off"
        End If
        ' Fax-send and scan depend only on ColorSend.IsSend and are never set to Off; False yields
        ' BlackOnly.
        If source.ColorSend.IsSend Then
          .EnableFaxSend2 = "All"
          .EnableScan2 = "All"
        Else
          .EnableFaxSend2 = "BlackOnly"
          .EnableScan2 = "BlackOnly"
        End If
      End With

      With .CopyCustomPattern
        ' Custom patterns read nothing from the source and are always switched off.
        .IsEnable = False
      End With
      With .ScanCustomPattern
        .IsEnable = False
      End With
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Copies the counter type and count; as with the other converters, a Nothing dest is replaced by
  ''' a new instance through the ByRef parameter.
  ''' </summary>
  Public Overloads Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As DstParam.CTypeCounter) As DstParam.CTypeCounter
    If dest Is Nothing Then dest = New DstParam.CTypeCounter
    With dest
      .CounterType = source.CounterType
      .Count = source.Count
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Copies the size code and count the same way, creating the destination when it is Nothing.
  ''' </summary>
  Public Overloads Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As DstParam.CSizeCounter) As DstParam.CSizeCounter
    If dest Is Nothing Then dest = New DstParam.CSizeCounter
    With dest
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With
    Return dest
  End Function

#End Region

End Class
End Namespace
