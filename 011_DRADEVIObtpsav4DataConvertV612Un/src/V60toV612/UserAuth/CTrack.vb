' Converts user-auth track records from the V60 data objects into their V612 counterparts,
' including each track's settings and its usage counters. CreateCollection builds a new V612
' collection with one converted item per source item. MoveCollection instead writes changed source
' items over Registered items already in a destination collection. Both rely on ConvertItem, which
' delegates to ConvertTrackSetting, ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome
' flag passes down unchanged to ConvertTrackSetting, the only place it alters values.
Imports DRADEVIO.bt.psa.v4

Namespace V60toV612.UserAuth
  Public Class CTrack
    'CreateCollection
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfoCollection

      ' The result always gets a new collection, so sourceList itself is never changed.
      Dim result As New DataObjectV612.Device.UserAuth.CTrackInfoCollection

      For Each tempItem As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList
        ' Passing Nothing as dest makes ConvertItem create a new item. A Nothing entry in
        ' sourceList comes back as Nothing and is still added, so the result has the same count as
        ' the source.
        result.Add(ConvertItem(tempItem, Nothing, IsMonochrome))
      Next

      Return result
    End Function

    'MoveCollection
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV612.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, IsMonochrome As Boolean) As Integer
      Dim i As Integer
      Dim count As Integer = 0
      ' maps holds destination indexes in ascending order. It grows one slot at a time with ReDim
      ' Preserve, so maps(k) is the k-th matching index.
      Dim maps As Integer() = Nothing
      Dim j As Integer = 0

      'find & mapping new or update item
      With destList
        ' If intStartIndex is past the last index, nothing is scanned or copied and the function
        ' returns 0.
        If intStartIndex <= (.Count - 1) Then
          For i = intStartIndex To .Count - 1

            ' Only destination items flagged Registered become write targets. Items with other
            ' flags are skipped and keep their data.
            Select Case .Item(i).EditFlag

              Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered

                ReDim Preserve maps(count)
                maps(count) = i

                count += 1

            End Select

          Next

          'look to mapping, then copy all data
          If count > 0 Then

            ' Source items are paired with targets in order. The j-th Appended, Modified or
            ' Deleted source item overwrites destList.Item(maps(j)). Example: destList has 5 items
            ' and intStartIndex is 2. If items 2 and 4 are Registered, maps is {2, 4}. Three
            ' changed source items then fill indexes 2 and 4, and the third one stops the loop.
            For Each tempItem As DataObjectV60.Device.UserAuth.CTrackInfo In sourceList

              Select Case tempItem.EditFlag

                Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted

                  ' Changed source items beyond the number of Registered targets are dropped
                  ' instead of being appended.
                  If j >= count Then Exit For
                  ' The converted values are written into the existing destination object, so the
                  ' collection keeps its reference and position.
                  ConvertItem(tempItem, destList.Item(maps(j)), IsMonochrome)
                  j += 1

              End Select
            Next

          End If

        End If
      End With

      ' j counts the destination items actually overwritten, never more than the number of
      ' Registered targets found.
      Return j
    End Function

    'ConvertItem
    Public Shared Function ConvertItem(ByVal source As DataObjectV60.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV612.Device.UserAuth.CTrackInfo, _
                                       IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CTrackInfo
      ' A Nothing source returns Nothing, and any dest passed in is left untouched.
      If source Is Nothing Then Return Nothing

      ' With no dest, a new item is built; an existing dest from MoveCollection is updated in
      ' place. Either way, TrackSetting is replaced by a new object, because Nothing is passed to
      ' ConvertTrackSetting.
      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CTrackInfo

      With dest

        'Configs
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

        'UpdateCounter
        If source.TrackCounter Is Nothing = False Then

          ' A new TrackCounter replaces any existing one, and all five lists below are rebuilt
          ' from scratch, so no old counts are kept. If the source has no TrackCounter, the dest
          ' keeps whatever TrackCounter it already held.
          .TrackCounter = New DataObjectV612.Device.UserAuth.Parameter.CTrackCounter

          With .TrackCounter

            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType

            Dim i As Integer = 0

            'total counter
            .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            ' The loops copy counters by index, keeping the source order. An empty source list
            ' gives an empty V612 list.
            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(i), Nothing))
            Next

            'copy counter
            .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(i), Nothing))
            Next

            'print counter
            .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(i), Nothing))
            Next

            'scan fax counter
            .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(i), Nothing))
            Next

            'sizecounter
            .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(i), Nothing))
            Next

          End With

        End If

        'Flags
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        ' EditFlag goes through GetEditFlag to map between the two versions' enums, while
        ' IsExecuteCounterClear is copied as is.
        .IsExecuteCounterClear = source.IsExecuteCounterClear


      End With

      Return dest

    End Function

    '*************************************************Begin : TrackSetting ****************************************************

    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTrackSetting, _
                                                ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting, _
                                                IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

      ' dest is ByRef, so a new setting created here is also handed back to the caller's variable,
      ' as well as being returned.
      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTrackSetting

      With dest
        .TrackID = source.TrackID
        .TrackType = source.TrackType
        .TrackName = source.TrackName
        .TrackInfo = source.TrackInfo
        .EnableTrackPassword = source.EnableTrackPassword
        .TrackPassword = source.TrackPassword
        .AccountStop = source.AccountStop

        ' Values are copied into the sub-objects dest already holds, such as TotalPrint and
        ' BwPrint; no new sub-objects are created for them.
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

          ' On colour devices, the three colour-mode permissions are copied unchanged.
          If IsMonochrome = False Then
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          Else

            ' On monochrome devices, "BlackOnly" becomes "All", and any other value passes
            ' through. Example: EnableCopy2 = "BlackOnly" gives "All", while another value stays
            ' the same. The same rule applies to print and print-send below.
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


          ' Scan and fax-send permissions are copied whatever the IsMonochrome flag says.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With

      End With

      Return dest
    End Function

    '*********************************************************************************************************************
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) _
                                                                    As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

      ' Only CounterType and Count are copied into the V612 counter. The same dest is returned,
      ' and through ByRef it also reaches the caller's variable.
      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

      With dest

        .CounterType = source.CounterType
        .Count = source.Count

      End With

      Return dest

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) _
                                                                    As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

      ' A size counter keeps its SizeCode and Count. ConvertItem always passes Nothing, so each
      ' call produces a new object.
      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

      With dest

        .SizeCode = source.SizeCode
        .Count = source.Count

      End With

      Return dest

    End Function

  End Class
End Namespace
