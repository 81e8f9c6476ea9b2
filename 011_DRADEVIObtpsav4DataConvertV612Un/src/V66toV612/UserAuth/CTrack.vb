' Converts tracking-account records from the DataObjectV66 model into the DataObjectV612 model.
' CreateCollection appends a freshly converted target for each source item. MoveCollection
' overwrites selected existing target items in place and reports how many it wrote. ConvertItem
' combines ConvertTrackSetting for the settings with ConvertTypeCounter and ConvertSizeCounter for
' the counter lists. The IsMonochrome flag reaches only ConvertTrackSetting, where it adjusts
' black-only function limits.
Imports DRADEVIO.bt.psa.v4
Namespace V66toV612.UserAuth
Public Class CTrack

  ''' <summary>
  ''' Each source item is converted into a new target, because ConvertItem gets Nothing as its
  ''' destination, and added in source order. A Nothing source item yields Nothing for Add.
  ''' </summary>
  Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal IsMonochrome As Boolean) _
            As DataObjectV612.Device.UserAuth.CTrackInfoCollection
    Dim objTerminal As New DataObjectV612.Device.UserAuth.CTrackInfoCollection()
    For Each target As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
      objTerminal.Add(ConvertItem(target, Nothing, IsMonochrome))
    Next
    Return objTerminal
  End Function

  ''' <summary>
  ''' Returns the number of target items overwritten. It first collects the indexes of target items
  ''' flagged Appended or Modified, from intStartIndex onward. It then converts matching source
  ''' items into those slots one by one, stopping when the slots run out. Example: with
  ''' intStartIndex 0 and three target items flagged Registered, Modified, Modified, aryIndex
  ''' becomes {1, 2}. A single matching source item then fills index 1, and 1 is returned.
  ''' </summary>
  Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CTrackInfoCollection, _
                                         ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                         ByVal intStartIndex As Integer, _
                                         ByVal IsMonochrome As Boolean) As Integer
    Dim i As Integer
    Dim intProjectCount As Integer
    Dim aryIndex As Integer()
    Dim intDestCount As Integer = 0

    With destList
      ' Slots are matched only when intStartIndex is below .Count. Otherwise destList is left
      ' untouched and 0 is returned.
      If intStartIndex <= .Count - 1 Then
        'PSAデータ側のコレクション状態を設定
        intProjectCount = 0
        For i = intStartIndex To .Count - 1 Step 1
          Select Case .Item(i).EditFlag
            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
              ' ReDim Preserve extends the index array by one element per match, which keeps
              ' aryIndex and intProjectCount in step.
              ReDim Preserve aryIndex(intProjectCount)
              aryIndex(intProjectCount) = i
              intProjectCount = intProjectCount + 1
          End Select
        Next
        If intProjectCount > 0 Then
          For Each objFrom As DataObjectV66.Device.UserAuth.CTrackInfo In sourceList
            Select Case objFrom.EditFlag
              ' Source items flagged Appended, Registered or Modified are eligible here, so a
              ' Registered source item also uses up a target slot.
              Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                If intDestCount >= intProjectCount Then Exit For
                ' The existing target object is filled in place, so the returned reference is not
                ' kept. Inside ConvertItem its TrackSetting is replaced by a new object, and so is
                ' its TrackCounter when the source has one.
                ConvertItem(objFrom, .Item(aryIndex(intDestCount)), IsMonochrome)
                intDestCount = intDestCount + 1
            End Select
          Next
        End If
      End If
    End With
    Return intDestCount
  End Function

  ''' <summary>
  ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating one when Nothing. The
  ''' settings are rebuilt as a new object. The counter block is rebuilt only when the source
  ''' carries one; otherwise dest.TrackCounter is untouched. The edit flag and counter-clear flag
  ''' are copied last.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CTrackInfo, _
                                     ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, _
                                     ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
    Dim i As Integer
    If source Is Nothing Then Return Nothing
    If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CTrackInfo()
    With dest
      .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)
      If Not source.TrackCounter Is Nothing Then
        ' Each of the five counter lists is a new collection filled in source order, so counters
        ' already present on dest are discarded rather than merged.
        .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter
        With .TrackCounter
          .TrackID = source.TrackCounter.TrackID
          .TrackType = source.TrackCounter.TrackType
          i = 0
          'カウンタ情報の取得
          .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
          For i = 0 To source.TrackCounter.TotalCounterList.Count - 1 Step 1
            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
          Next
          .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
          For i = 0 To source.TrackCounter.CopyCounterList.Count - 1 Step 1
            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
          Next
          .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
          For i = 0 To source.TrackCounter.PrintCounterList.Count - 1 Step 1
            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
          Next
          .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection()
          For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1 Step 1
            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
          Next
          .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection()
          For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1 Step 1
            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
          Next
        End With
      End If
      ' The two models declare separate EEditFlag enums, so the value is mapped through
      ' Common.CCommon.GetEditFlag instead of being assigned directly.
      .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Copies identity, password, usage limits, box limits and function limits into dest, creating
  ''' dest when it is Nothing. The ByRef parameter also returns a newly created object through the
  ''' caller's variable. Only the function-limit flags assigned below are set; on a new object, any
  ''' others keep the values a new CTrackSetting starts with.
  ''' </summary>
  Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTrackSetting, _
                                             ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting
    If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting()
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
        .IsEnableBox = source.FunctionLimit.IsEnableBox
        .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
        .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
        .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
        .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
        .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
        .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
        .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
        ' On a colour device, the copy, print and print-send limits are copied unchanged. On a
        ' monochrome device, each "BlackOnly" becomes "All" and other values pass through. For
        ' example, EnablePrint2 = "BlackOnly" with IsMonochrome True becomes "All".
        If Not IsMonochrome Then
          .EnableCopy2 = source.FunctionLimit.EnableCopy2
          .EnablePrint2 = source.FunctionLimit.EnablePrint2
          .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
        Else
          If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
            .EnableCopy2 = "All"
          Else
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
          End If
          If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
            .EnablePrint2 = "All"
          Else
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
          End If
          If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
            .EnablePrintSend2 = "All"
          Else
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          End If
        End If
        ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
        .EnableScan2 = source.FunctionLimit.EnableScan2
        .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
      End With
    End With

    Return dest
  End Function

  ''' <summary>
  ''' Copies the counter type and count into dest, creating a new counter when dest is Nothing.
  ''' </summary>
  Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
                                            ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
    If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter()
    With dest
      .CounterType = source.CounterType
      .Count = source.Count
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Copies the size code and its count into dest, creating a new size counter when dest is
  ''' Nothing.
  ''' </summary>
  Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
                                            ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
    If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter()
    With dest
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With
    Return dest
  End Function

End Class
End Namespace
