' Converts user-authentication track records from the V66 data object model into the V60 model.
' CreateCollection builds a new V60 collection from every source item, while MoveCollection writes
' converted values into existing destination entries flagged Appended or Modified, pairing them in
' order with source items flagged Deleted, Registered or Modified. ConvertItem copies one record:
' it hands the setting to ConvertTrackSetting and each counter list entry to ConvertTypeCounter or
' ConvertSizeCounter. For a monochrome target, unless the app option says otherwise, "All" copy
' and print permissions are narrowed to "BlackOnly".
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V66toV60.UserAuth
  Public Class CTrack
    ''' <summary>
    ''' Returns a collection in the same order as sourceList, with one entry per source item.
    ''' </summary>
    Public Shared Function CreateCollection( _
        ByVal sourceList As V66.Device.UserAuth.CTrackInfoCollection, _
        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
        ByVal IsMonochrome As Boolean) As V60.Device.UserAuth.CTrackInfoCollection

      Dim result As New V60.Device.UserAuth.CTrackInfoCollection

      For Each oSourceInfo As V66.Device.UserAuth.CTrackInfo In sourceList
        ' Passing Nothing as the destination makes ConvertItem create a fresh V60 item. A Nothing
        ' source item comes back as Nothing and is added as such.
        result.Add(ConvertItem(oSourceInfo, Nothing, oAppOption, IsMonochrome))
      Next


      Return result
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries in place and returns how many were written. For
    ''' example, with five destination items, intStartIndex 2 and items 2 and 4 flagged Appended or
    ''' Modified, the first two qualifying source items go into items 2 and 4, any further ones are
    ''' ignored, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
        ByVal sourceList As V66.Device.UserAuth.CTrackInfoCollection, _
        ByRef destList As DataObjectV60.Device.UserAuth.CTrackInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
        ByVal IsMonochrome As Boolean) As Integer

      Dim intIndexTo As Integer
      Dim intDestCount As Integer = 0
      Dim intIndex() As Integer = Nothing

      Dim intSourceCount As Integer = 0


      With destList

        ' A start index past the last destination item leaves destList untouched and returns 0.
        If intStartIndex <= .Count - 1 Then
          For intIndexTo = intStartIndex To .Count - 1
            Select Case .Item(intIndexTo).EditFlag
              ' The empty Appended and Modified cases fall through to record the index. Every
              ' other flag skips the item.
              Case V60.Device.Common.CEnumDefine.EEditFlag.Appended
              Case V60.Device.Common.CEnumDefine.EEditFlag.Modified

              Case Else
                Continue For
            End Select

            ' The array grows by one slot per qualifying item. It stays Nothing when none qualify,
            ' which is why the pairing loop below is guarded by the count.
            ReDim Preserve intIndex(intSourceCount)
            intIndex(intSourceCount) = intIndexTo
            intSourceCount += 1
          Next

          If intSourceCount > 0 Then

            For Each oSource As V66.Device.UserAuth.CTrackInfo In sourceList
              Select Case oSource.EditFlag

                Case V66.Device.Common.CEnumDefine.EEditFlag.Deleted, V66.Device.Common.CEnumDefine.EEditFlag.Registered, V66.Device.Common.CEnumDefine.EEditFlag.Modified
                  ' Stops once every collected destination slot has been filled, so surplus source
                  ' items are dropped.
                  If intDestCount >= intSourceCount Then Exit For
                  ' The existing destination object is mutated, so the return value is not needed.
                  ' Its setting, counters and EditFlag are all replaced from the source.
                  ConvertItem(oSource, .Item(intIndex(intDestCount)), oAppOption, IsMonochrome)
                  intDestCount += 1
                Case Else
              End Select
            Next
          End If

        End If

      End With


      Return intDestCount
    End Function

    Public Shared Function ConvertItem( _
      ByVal source As V66.Device.UserAuth.CTrackInfo, _
      ByVal dest As V60.Device.UserAuth.CTrackInfo, _
      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
      ByVal IsMonochrome As Boolean) As V60.Device.UserAuth.CTrackInfo

      ' A Nothing source yields Nothing and leaves any given destination unchanged.
      If source Is Nothing Then
        Return Nothing
      ElseIf dest Is Nothing Then
        dest = New V60.Device.UserAuth.CTrackInfo
      End If

      With dest
        ' Nothing is passed instead of the existing setting, so a newly built CTrackSetting always
        ' replaces the destination's setting, even when updating in place.
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)
        ' When the source has no counter, the destination's TrackCounter is left as it was.
        If source.TrackCounter IsNot Nothing Then
          .TrackCounter = New V60.Device.UserAuth.Parameter.CTrackCounter

          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType

            Dim intTypeTotalCounterIndex As Integer = 0
            ' Each of the five counter lists is rebuilt as a new collection, copying elements in
            ' index order. The source lists are dereferenced, so they must not be Nothing.
            .TotalCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
            For intTypeTotalCounterIndex = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(intTypeTotalCounterIndex), Nothing))
            Next

            Dim intTypeCopyCounterIndex As Integer = 0
            .CopyCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
            For intTypeCopyCounterIndex = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(intTypeCopyCounterIndex), Nothing))
            Next

            Dim intTypePrintCounterIndex As Integer = 0
            .PrintCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
            For intTypePrintCounterIndex = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(intTypePrintCounterIndex), Nothing))
            Next

            Dim intTypeScanFaxCounterIndex As Integer = 0
            .ScanFaxCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
            For intTypeScanFaxCounterIndex = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(intTypeScanFaxCounterIndex), Nothing))
            Next

            Dim intSizeTotalCounterIndex As Integer = 0
            .TotalSizeCounterList = New V60.Device.UserAuth.Parameter.CSizeCounterCollection
            For intSizeTotalCounterIndex = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(intSizeTotalCounterIndex), Nothing))
            Next

          End With
        End If

        ' The V66 edit flag is translated through the shared helper rather than copied directly.
        .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV60.Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Scalar fields are assigned, but the nested groups (TotalPrint, BwPrint, ColorPrint,
    ''' ColorSend, BoxNumberLimit, FunctionLimit) are written into the destination's existing
    ''' sub-objects. Both a new and a supplied dest must therefore already hold them.
    ''' </summary>
    Public Shared Function ConvertTrackSetting( _
      ByVal source As V66.Device.UserAuth.Parameter.CTrackSetting, _
      ByRef dest As V60.Device.UserAuth.Parameter.CTrackSetting, _
      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
      ByVal IsMonochrome As Boolean) As V60.Device.UserAuth.Parameter.CTrackSetting

      If dest Is Nothing Then
        dest = New V60.Device.UserAuth.Parameter.CTrackSetting
      End If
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
          ' AndAlso means oAppOption is only read when IsMonochrome is True. For example, with
          ' IsMonochrome True and BulkFunctionConvertTrueIsColor False, an EnableCopy2 of "All"
          ' becomes "BlackOnly", while any other value is copied unchanged.
          If IsMonochrome AndAlso _
              Not oAppOption.BulkFunctionConvertTrueIsColor Then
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

            If source.FunctionLimit.EnablePrintSend2 = "All" Then
              .EnablePrintSend2 = "BlackOnly"
            Else
              .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
          Else
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          End If

          ' Scan and fax-send permissions are copied unchanged in every case.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating it when Nothing. The ByRef parameter
    ''' also hands a newly created object back to the caller.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
      ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
      ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

      If dest Is Nothing Then
        dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
      End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying the paper size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
      ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
      ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

      If dest Is Nothing Then
        dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
      End If

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function

  End Class
End Namespace
