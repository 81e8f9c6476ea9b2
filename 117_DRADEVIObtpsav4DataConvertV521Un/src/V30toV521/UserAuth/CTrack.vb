' Converts user-auth track records, meaning track settings and usage counters, from the v3.0 data
' objects to the v5.2.1 ones. CreateCollection builds a new list by converting every source item.
' MoveCollection instead writes converted source items into existing destination slots from a
' start index onward. ConvertItem does the per-item copy and delegates to ConvertTrackSetting,
' ConvertTypeCounter and ConvertSizeCounter, each of which creates its destination when given
' Nothing and returns it.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter

Namespace V30toV521.UserAuth
Public Class CTrack

 Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection) As CTrackInfoCollection

  Dim destList As New CTrackInfoCollection
  For Each item As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
   ' Passing Nothing makes ConvertItem allocate the destination; a Nothing source item adds
   ' Nothing to the list.
   destList.Add(ConvertItem(item, Nothing))
  Next

  CreateCollection = destList
 End Function

 Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfoCollection, ByRef destList As CTrackInfoCollection, ByVal intStartIndex As Integer) As Integer
  Dim i As Integer
  ' Collects indices of destination slots that may be overwritten, growing by one element per hit
  ' through ReDim Preserve.
  Dim intFreeIndexArray1() As Integer = Nothing
  Dim intFreeIndexArraySize As Integer = 0
  Dim intMoveIndex As Integer = 0

  'now, destList has new area of [intStartIndex]
  'then, search free object to save
  'freeObj means delete object and unused object
  With destList
   ' Nothing is moved and 0 is returned unless at least one slot remains from intStartIndex to the
   ' end of destList.
   If intStartIndex < .Count Then
    For i = intStartIndex To .Count - 1
     Select Case .Item(i).EditFlag
      ' Only Appended or Registered slots count as free; e.g. start 2, Count 5, flags Appended,
      ' Modified, Registered at 2..4 gives free indices {2, 4}.
      Case EEditFlag.Appended, EEditFlag.Registered
       'push index
       ReDim Preserve intFreeIndexArray1(intFreeIndexArraySize)
       intFreeIndexArray1(intFreeIndexArraySize) = i
       intFreeIndexArraySize += 1
     End Select
    Next

    'then push the object to free area
    If intFreeIndexArraySize > 0 Then

     For Each srcItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo In sourceList
      Select Case srcItem.EditFlag
       ' Source items with any other flag are skipped without using up a free slot.
       Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Appended, _
        DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, _
        DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified
       ' Once the free slots run out, the remaining source items are not moved, so the caller
       ' learns from the return value how many were placed.
       If intMoveIndex >= intFreeIndexArraySize Then Exit For
       ' Converts into the existing slot object, overwriting its fields rather than replacing the
       ' reference in destList.
       Call ConvertItem(srcItem, .Item(intFreeIndexArray1(intMoveIndex)))
       intMoveIndex += 1
      End Select
     Next
    End If
   End If
  End With

  ' Number of source items written; 0 when there are no free slots or intStartIndex is past the
  ' end.
  MoveCollection = intMoveIndex

 End Function

 Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.CTrackInfo, ByVal dest As CTrackInfo) As CTrackInfo
  ' A Nothing source yields Nothing and leaves dest untouched.
  If source Is Nothing Then Return Nothing
  If dest Is Nothing Then dest = New CTrackInfo
  Dim i As Integer
  With dest
   ' Nothing is passed, so TrackSetting is always a fresh object, even when dest already held one.
   .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)

   ' Without a source counter, dest keeps whatever TrackCounter it had, which matters when
   ' MoveCollection reuses a slot.
   If source.TrackCounter IsNot Nothing Then
    .TrackCounter = New CTrackCounter
    With .TrackCounter
     .TrackID = source.TrackCounter.TrackID
     .TrackType = source.TrackCounter.TrackType

     'convert Total Counter
     i = 0
     ' Each counter list is replaced by a new collection instead of being appended to, so
     ' converting into a reused dest never duplicates entries.
     .TotalCounterList = New CTypeCounterCollection
     For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
      .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
     Next

     'convert CopyCounterList
     .CopyCounterList = New CTypeCounterCollection
     For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
      .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
     Next

     'convert PrintCounterList
     .PrintCounterList = New CTypeCounterCollection
     For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
      .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
     Next

     'convert ScanFaxCounterList
     .ScanFaxCounterList = New CTypeCounterCollection
     For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
      .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
     Next

     'convert TotalSizeCounterList
     .TotalSizeCounterList = New CSizeCounterCollection
     For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
      .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
     Next

    End With
   End If
   .EditFlag = GetEditFlag(source.EditFlag)
   .IsExecuteCounterClear = source.IsExecuteCounterClear
  End With

  ConvertItem = dest
 End Function


 ''' <summary>
 ''' dest is ByRef, so the caller's variable receives a newly created object; the source's nested
 ''' objects are read without Nothing checks.
 ''' </summary>
 Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As CTrackSetting) As CTrackSetting
  'Beginning check to other method
  If dest Is Nothing Then dest = New CTrackSetting

  With dest
   .TrackID = source.TrackID
   .TrackType = source.TrackType
   .TrackName = source.TrackName
   .TrackInfo = source.TrackInfo
   .EnableTrackPassword = source.EnableTrackPassword
   .TrackPassword = source.TrackPassword
   ' Writes into sub-objects that dest already exposes; none are created here.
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

   'BoxNumberLimit
   With .BoxNumberLimit
    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
    .Limit = source.BoxNumberLimit.Limit
    .LimitOn = source.BoxNumberLimit.LimitOn
    .LimitValue = source.BoxNumberLimit.LimitValue
   End With

   ' Copy, Print and PrintSend share one level taken from the two print flags: "All" when colour
   ' printing is allowed (with or without black), "BlackOnly" when only black is, "Off" when
   ' neither; e.g. ColorPrint.IsPrint False and BwPrint.IsPrint True give "BlackOnly".
   With .FunctionLimit
    'Copy,Print,PrintSend
    If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
     .EnableCopy2 = "All"
     .EnablePrintSend2 = "All"
     .EnablePrint2 = "All"
    ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
     .EnableCopy2 = "BlackOnly"
     .EnablePrintSend2 = "BlackOnly"
     .EnablePrint2 = "BlackOnly"
    ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
     .EnableCopy2 = "All"
     .EnablePrintSend2 = "All"
     .EnablePrint2 = "All"
    Else
     .EnableCopy2 = "Off"
     .EnablePrintSend2 = "Off"
     .EnablePrint2 = "Off"
    End If

    'SendFax, Scan
    If source.ColorSend.IsSend Then
     .EnableFaxSend2 = "All"
     .EnableScan2 = "All"
    Else
     .EnableFaxSend2 = "BlackOnly"
     .EnableScan2 = "BlackOnly"
    End If

   End With


   ' Both custom patterns are disabled whatever the source holds.
   With .CopyCustomPattern
    .IsEnable = False
   End With

   With .ScanCustomPattern
    .IsEnable = False
   End With


  End With

  ConvertTrackSetting = dest
 End Function

 ''' <summary>
 ''' Copies counter type and count; dest is ByRef and is created when Nothing.
 ''' </summary>
 Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
  'Beginning check to other method
  If dest Is Nothing Then dest = New CTypeCounter

  With dest
   .CounterType = source.CounterType
   .Count = source.Count
  End With

  ConvertTypeCounter = dest
 End Function

 ''' <summary>
 ''' Copies size code and count in the same way as ConvertTypeCounter.
 ''' </summary>
 Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
  'Beginning check to other method
  If dest Is Nothing Then dest = New CSizeCounter

  With dest
   .SizeCode = source.SizeCode
   .Count = source.Count
  End With

  ConvertSizeCounter = dest
 End Function

End Class
End Namespace
