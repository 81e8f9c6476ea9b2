' Converts track records from the V34 data objects into the V66 data objects, either as a fresh
' collection or by overwriting entries already in a V66 list. CreateCollection and MoveCollection
' both funnel each record through ConvertItem. ConvertItem copies the settings through
' ConvertTrackSetting and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. Edit flags are translated by GetEditFlag from the imported Common module,
' and no state is kept between calls.
Option Strict On
Option Explicit On
Option Infer On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V34toV66.Common.CCommon

Namespace V34toV66.UserAuth
  Public Class CTrack
    ''' <summary>
    ''' Converts every source item into a new V66 object, keeping the source order; an empty source
    ''' gives an empty collection, and a Nothing item adds Nothing because ConvertItem returns it.
    ''' </summary>
    Public Shared Function CreateCollection( _
    ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CTrackInfoCollection) _
    As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CTrackInfoCollection
      Dim destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection = New DataObjectV66.Device.UserAuth.CTrackInfoCollection()
      Dim item As DataObjectV34.Device.UserAuth.CTrackInfo
      For Each item In sourceList
        destList.Add(ConvertItem(item, Nothing))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Pairs the j-th source item flagged Appended, Deleted or Modified with the j-th destination
    ''' entry at or after intStartIndex flagged Appended or Modified, and overwrites that entry in
    ''' place. For example, if entries 5 and 7 qualify and entry 6 has another flag, three flagged
    ''' source items fill 5 and 7, the third is dropped, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
    ByVal sourceList As DataObjectV34.Device.UserAuth.CTrackInfoCollection, _
    ByRef destList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
    ByVal intStartIndex As Integer) As Integer
      Dim i As Integer
      Dim j As Integer = 0
      Dim index As Integer
      Dim countNewItem As Integer = 0
      ' Stays Nothing when no destination entry qualifies; the countNewItem check keeps it from
      ' being read in that case.
      Dim targetList As Object() = Nothing
      With destList
        ' A start index past the end leaves destList untouched and returns 0.
        If (intStartIndex <= .Count - 1) Then
          For i = intStartIndex To .Count - 1
            Select Case (.Item(i).EditFlag)
              Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
              DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                ' Grows the index array by one slot per qualifying entry; the indexes are stored
                ' as Object and read back with CInt.
                ReDim Preserve targetList(countNewItem)
                targetList(countNewItem) = i
                countNewItem += 1
            End Select
          Next
          If (countNewItem > 0) Then
            Dim item As DataObjectV34.Device.UserAuth.CTrackInfo
            For Each item In sourceList
              Select Case (item.EditFlag)
                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                  ' Stops once every qualifying destination slot has been filled, so any extra
                  ' flagged source items are ignored.
                  If j >= countNewItem Then Exit For
                  index = CInt(targetList(j))
                  ' The return value is not needed because the existing destination object is
                  ' updated in place, including its edit flag, which is taken from the source
                  ' item.
                  ConvertItem(item, .Item(index))
                  j += 1
              End Select
            Next
          End If
        End If
      End With
      Return j
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source without touching dest; otherwise it fills dest,
    ''' creating it if needed, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem( _
    ByVal source As DataObjectV34.Device.UserAuth.CTrackInfo, _
    ByVal dest As DataObjectV66.Device.UserAuth.CTrackInfo) _
    As DataObjectV66.Device.UserAuth.CTrackInfo
      Dim index As Integer
      If (source Is Nothing) Then Return Nothing
      If (dest Is Nothing) Then
        dest = New DataObjectV66.Device.UserAuth.CTrackInfo()
      End If
      With dest
        ' Passing Nothing makes TrackSetting a new object each time rather than updating the one
        ' dest already holds.
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing)
        ' When the source has no counter, dest keeps whatever TrackCounter it already had.
        If (source.TrackCounter IsNot Nothing) Then
          .TrackCounter = New DataObjectV66.Device.UserAuth.Parameter.CTrackCounter()
          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType
            index = 0
            ' Each counter list is rebuilt from empty, so its length and order match the source
            ' list exactly.
            .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
            For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
            Next
            .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
            For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
            Next
            .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
            For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
            Next
            .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
            For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
            Next
            .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
            For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
            Next
          End With
        End If
        .EditFlag = GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Reads source members directly, so source must not be Nothing. The nested With blocks write
    ''' into sub-objects that dest already holds, so those must exist.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
    ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTrackSetting, _
    ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting) _
    As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting
      If (dest Is Nothing) Then
        dest = New DataObjectV66.Device.UserAuth.Parameter.CTrackSetting()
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
          ' Maps the two print flags to one level: both on gives All, black-and-white only gives
          ' BlackOnly, color only gives All, and neither gives Off. For example,
          ' ColorPrint.IsPrint False with BwPrint.IsPrint True sets all three fields to BlackOnly.
          If (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = True) Then
            .EnableCopy2 = "All"
            .EnablePrintSend2 = "All"
            .EnablePrint2 = "All"
          ElseIf (source.ColorPrint.IsPrint = False AndAlso source.BwPrint.IsPrint = True) Then
            .EnableCopy2 = "BlackOnly"
            .EnablePrintSend2 = "BlackOnly"
            .EnablePrint2 = "BlackOnly"
          ElseIf (source.ColorPrint.IsPrint = True AndAlso source.BwPrint.IsPrint = False) Then
            .EnableCopy2 = "All"
            .EnablePrintSend2 = "All"
            .EnablePrint2 = "All"
          Else
            .EnableCopy2 = "Off"
            .EnablePrintSend2 = "Off"
            .EnablePrint2 = "Off"
          End If
          ' Fax and scan can only be All or BlackOnly, never Off.
          If (source.ColorSend.IsSend = True) Then
            .EnableFaxSend2 = "All"
            .EnableScan2 = "All"
          Else
            .EnableFaxSend2 = "BlackOnly"
            .EnableScan2 = "BlackOnly"
          End If
        End With
        ' Custom patterns are always disabled, whatever the source holds.
        With .CopyCustomPattern
          .IsEnable = False
        End With
        With .ScanCustomPattern
          .IsEnable = False
        End With
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. dest is ByRef, so a caller passing a variable receives
    ''' the object created here; the callers in this class pass Nothing and use the return value.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
    ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
    ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
    As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
      If (dest Is Nothing) Then
        dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
      End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but copies the size code and count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
    ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
    ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
    As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
      If (dest Is Nothing) Then
        dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
      End If
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function

  End Class
End Namespace
