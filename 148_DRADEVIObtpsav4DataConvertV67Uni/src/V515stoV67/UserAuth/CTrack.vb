' Converts user-auth track records from V515s data objects into V67 data objects. CreateCollection
' builds a new destination collection by running ConvertItem on each source track. MoveCollection
' instead writes source tracks onto destination entries that are already flagged Appended or
' Modified. ConvertItem copies the track setting through ConvertTrackSetting, rebuilds every
' counter list through ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag through
' CCommon.GetEditFlag. All members are Shared and keep no state between calls.
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DestParam = DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports CommonDefineV67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V515stoV67.Common
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter
Imports CommonDefineV515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace V515stoV67.UserAuth

Public Class CTrack

  Public Shared Function CreateCollection(sourceList As SrcAuth.CTrackInfoCollection, _
                                          IsMonochrome As Boolean) As DestAuth.CTrackInfoCollection
    Dim ret As New DestAuth.CTrackInfoCollection()
    For Each trackSource As SrcAuth.CTrackInfo In sourceList
      ' ConvertItem gets Nothing as dest, so every entry is a new object; a Nothing source item
      ' adds a Nothing entry.
      ret.Add(ConvertItem(trackSource, Nothing, IsMonochrome))
    Next
    Return ret
  End Function

  ''' <summary>
  ''' Pairs the n-th source track flagged Appended, Deleted or Modified with the n-th destination
  ''' entry, at or after intStartIndex, that is flagged Appended or Modified, and returns how many
  ''' pairs it wrote. Example: start 0, destination flags [Registered, Modified, Appended] give
  ''' slots [1, 2]; source flags [Registered, Appended, Modified, Deleted] write Appended into entry
  ''' 1 and Modified into entry 2, then stop before Deleted, returning 2.
  ''' </summary>
  Public Shared Function MoveCollection(sourceList As SrcAuth.CTrackInfoCollection, _
                                        ByRef destList As DestAuth.CTrackInfoCollection, _
                                        intStartIndex As Integer, _
                                        IsMonochrome As Boolean) As Integer
    Dim intIndex As Integer
    Dim intArraysIndex As Integer()
    Dim intArraysCount As Integer

    intArraysIndex = Nothing
    intArraysCount = 0
    Dim intArrayNumber As Integer = 0

    With destList
      ' Get the Update/New record index 
      If intStartIndex < .Count Then
        For intIndex = intStartIndex To .Count - 1
          Select Case .Item(intIndex).EditFlag
            Case CommonDefineV67.CEnumDefine.EEditFlag.Appended, CommonDefineV67.CEnumDefine.EEditFlag.Modified
              'Do nothings
            Case Else
              Continue For
          End Select
          ' The index array grows by one per matching entry and stays Nothing when none match,
          ' which is why the second pass is guarded by intArraysCount.
          ReDim Preserve intArraysIndex(intArraysCount)
          intArraysIndex(intArraysCount) = intIndex
          intArraysCount += 1
        Next

        'if have data to update
        If intArraysCount > 0 Then
          For Each trackSource As SrcAuth.CTrackInfo In sourceList
            Select Case trackSource.EditFlag
              Case CommonDefineV515s.CEnumDefine.EEditFlag.Appended, CommonDefineV515s.CEnumDefine.EEditFlag.Deleted, CommonDefineV515s.CEnumDefine.EEditFlag.Modified
                ' Once every collected slot is filled, the remaining source tracks are ignored.
                If intArrayNumber >= intArraysCount Then Exit For
                ' The existing destination object is filled in place, so ConvertItem's return
                ' value is not needed here.
                ConvertItem(trackSource, .Item(intArraysIndex(intArrayNumber)), IsMonochrome)
                intArrayNumber += 1
              ' Registered source tracks use up no destination slot.
              Case CommonDefineV515s.CEnumDefine.EEditFlag.Registered, CommonDefineV515s.CEnumDefine.EEditFlag.Registered
                'Do nothings
            End Select
          Next
        End If
      End If
    End With
    Return intArrayNumber
  End Function

  ''' <summary>
  ''' Returns Nothing for a Nothing source; otherwise fills the given dest or a new one and returns
  ''' it. If the source has no TrackCounter, a reused dest keeps whatever TrackCounter it already
  ''' had.
  ''' </summary>
  Public Shared Function ConvertItem(source As SrcAuth.CTrackInfo, _
                                     dest As DestAuth.CTrackInfo, _
                                     IsMonochrome As Boolean) As DestAuth.CTrackInfo

    If source Is Nothing Then Return Nothing
    If dest Is Nothing Then dest = New DestAuth.CTrackInfo

    With dest
      Dim i As Integer

      ' Passing Nothing gives a new setting object each time. ConvertTrackSetting reads
      ' source.TrackSetting without checking it for Nothing.
      .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

      If source.TrackCounter IsNot Nothing Then
        .TrackCounter = New DestParam.CTrackCounter
        With .TrackCounter
          .TrackID = source.TrackCounter.TrackID
          .TrackType = source.TrackCounter.TrackType

          'Convert Total Counter List
          i = 0
          ' Each counter list is replaced with a new collection, so entries from a reused dest do
          ' not carry over; an empty source list gives an empty list.
          .TotalCounterList = New DestParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
          Next

          'Convert Copy Counter List
          .CopyCounterList = New DestParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
          Next

          'Convert Print Counter List
          .PrintCounterList = New DestParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
          Next

          'Convert Fax/Scan Counter List
          .ScanFaxCounterList = New DestParam.CTypeCounterCollection
          For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
          Next

          'Convert Total Size Counter List
          .TotalSizeCounterList = New DestParam.CSizeCounterCollection
          For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
          Next
        End With
      End If

      ' The V515s edit flag is translated to the V67 enum, so MoveCollection's flag checks see the
      ' converted value.
      .EditFlag = CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With

    Return dest
  End Function

  ''' <summary>
  ''' dest is ByRef, so a caller's Nothing variable is left pointing at the new object. The nested
  ''' groups (TotalPrint, BwPrint and the rest) are written into objects the dest already holds.
  ''' </summary>
  Public Shared Function ConvertTrackSetting(source As SrcParam.CTrackSetting, _
                                             ByRef dest As DestParam.CTrackSetting, _
                                             IsMonochrome As Boolean) As DestParam.CTrackSetting

    If dest Is Nothing Then dest = New DestParam.CTrackSetting

    With dest
      'Common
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
        ' On a colour device, copy, print and print-send become All whenever colour printing is
        ' allowed, BlackOnly when only black-and-white printing is, and Off when neither is. For
        ' example, ColorPrint.IsPrint False with BwPrint.IsPrint True gives BlackOnly.
        If IsMonochrome = False Then
          If source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True Then
            .EnableCopy2 = "All"
            .EnablePrintSend2 = "All"
            .EnablePrint2 = "All"
          ElseIf source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True Then
            .EnableCopy2 = "BlackOnly"
            .EnablePrintSend2 = "BlackOnly"
            .EnablePrint2 = "BlackOnly"
          ElseIf source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False Then
            .EnableCopy2 = "All"
            .EnablePrintSend2 = "All"
            .EnablePrint2 = "All"
          Else
            .EnableCopy2 = "Off"
            .EnablePrintSend2 = "Off"
            .EnablePrint2 = "Off"
          End If

          ' Fax send and scan follow only ColorSend.IsSend: All when colour sending is on,
          ' otherwise BlackOnly.
          If source.ColorSend.IsSend = True Then
            .EnableFaxSend2 = "All"
            .EnableScan2 = "All"
          Else
            .EnableFaxSend2 = "BlackOnly"
            .EnableScan2 = "BlackOnly"
          End If
        Else
          ' On a monochrome device, copy and print are always All whatever the source print flags
          ' say; only fax and scan still depend on ColorSend.
          .EnableCopy2 = "All"
          .EnablePrint2 = "All"
          .EnablePrintSend2 = "All"

          If source.ColorSend.IsSend = True Then
            .EnableFaxSend2 = "All"
            .EnableScan2 = "All"
          Else
            .EnableFaxSend2 = "BlackOnly"
            .EnableScan2 = "BlackOnly"
          End If
        End If
      End With

      ' Custom patterns are always disabled, whatever the source held.
      With .CopyCustomPattern
        .IsEnable = False
      End With

      With .ScanCustomPattern
        .IsEnable = False
      End With

    End With

    Return dest
  End Function

  Public Shared Function ConvertTypeCounter(source As SrcParam.CTypeCounter, _
                                            ByRef dest As DestParam.CTypeCounter) As DestParam.CTypeCounter
    ' Reuses the caller's counter object when given one, else creates one; the ByRef write-back
    ' leaves the caller's variable holding the result. ConvertItem passes Nothing, so it always
    ' gets a new counter.
    Dim rs = dest
    If rs Is Nothing Then rs = New DestParam.CTypeCounter

    With rs
      .CounterType = source.CounterType
      .Count = source.Count
    End With
    dest = rs
    Return rs
  End Function

  Public Shared Function ConvertSizeCounter(source As SrcParam.CSizeCounter, _
                                            ByRef dest As DestParam.CSizeCounter) As DestParam.CSizeCounter
    ' Same reuse-or-create and write-back pattern as ConvertTypeCounter, copying size code and
    ' count.
    Dim rs = dest
    If rs Is Nothing Then rs = New DestParam.CSizeCounter

    With rs
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With
    dest = rs
    Return rs
  End Function

End Class
End Namespace
