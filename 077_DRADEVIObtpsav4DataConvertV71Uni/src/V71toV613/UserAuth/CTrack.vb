' Converts user-auth track records from the V71 data objects into V613 data objects. It can build
' a new V613 collection from a V71 collection, or overwrite selected entries of an existing V613
' collection in place. Both paths send each item through ConvertItem. ConvertItem fills the track
' setting through ConvertTrackSetting and, when the source has a counter, rebuilds the counter
' lists through ConvertTypeCounter and ConvertSizeCounter. For a monochrome target where the app
' option BulkFunctionConvertTrueIsColor is False, copy, print and print-send limits of "All"
' become "BlackOnly". The class has no fields, so all of its shared functions hold no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V71toV613.UserAuth
  Public Class CTrack


#Region "Function (Public)"

    ''' <summary>
    ''' Returns a new V613 collection with one converted item per V71 item, kept in source order.
    ''' Passing Nothing as dest makes ConvertItem allocate each item, and an empty source gives an
    ''' empty collection. For a Nothing source item, ConvertItem returns Nothing, and that Nothing
    ''' is what gets passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                            ByVal oAppOption As AppOption.CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CTrackInfoCollection

      '格納先
      Dim OutCollection As New DataObjectV613.Device.UserAuth.CTrackInfoCollection

      'Tmp
      Dim tmpTo As DataObjectV613.Device.UserAuth.CTrackInfo

      For Each tmpFrom As DataObjectV71.Device.UserAuth.CTrackInfo In sourceList
        tmpTo = ConvertItem(tmpFrom, Nothing, oAppOption, IsMonochrome)
        OutCollection.Add(tmpTo)
      Next

      Return OutCollection

    End Function


    ''' <summary>
    ''' Overwrites existing V613 items in place and never appends. The first pass collects the
    ''' indexes of destList entries, from intStartIndex onward, whose EditFlag is Appended or
    ''' Deleted. The second pass pairs those slots, in order, with source items flagged Registered,
    ''' Appended or Deleted. Example: if the dest flags from start are [Appended, Registered,
    ''' Deleted], the slots are start and start+2; with three qualifying source items, only the
    ''' first two are converted and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CTrackInfoCollection, _
                                          ByRef destList As DataObjectV613.Device.UserAuth.CTrackInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As AppOption.CAppOption, _
                                          ByVal IsMonochrome As Boolean) As Integer

      Dim tmpFrom As DataObjectV71.Device.UserAuth.CTrackInfo

      ' The index array grows by one element per match through ReDim Preserve, and EditItemCount
      ' is its length; the array stays Nothing while the count is zero.
      Dim DestEditItemIndex() As Integer = Nothing
      Dim EditItemCount As Integer = 0
      ' Num is both the next slot to fill and the count returned to the caller.
      Dim Num As Integer = 0

      With destList

        ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
        If intStartIndex < .Count Then
          For i As Integer = intStartIndex To .Count - 1
            'UpdateByAdd,DeleteByUpdateの場合は無条件でEditItemIndexに追加
            Select Case .Item(i).EditFlag
              Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, _
                   DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                ReDim Preserve DestEditItemIndex(EditItemCount)
                DestEditItemIndex(EditItemCount) = i
                EditItemCount = EditItemCount + 1
            End Select
          Next

          'EditItemIndexが取得ページにあったら変換して更新する
          If EditItemCount > 0 Then

            ' Source items with any other flag are skipped and do not use up a slot.
            For Each tmpFrom In sourceList

              'コピー元トラック情報のEditFlag（旧機器がマージや未更新への変更をする）
              Select Case tmpFrom.EditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered,
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended,
                     DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                  ' This check runs before the conversion, so surplus source items end the loop as
                  ' soon as every collected slot is filled.
                  If Num >= EditItemCount Then Exit For
                  ' The return value is dropped because the existing dest item is written in
                  ' place; even so, that item's TrackSetting is replaced by a new object, since
                  ' ConvertItem passes Nothing to ConvertTrackSetting.
                  ConvertItem(tmpFrom, .Item(DestEditItemIndex(Num)), oAppOption, IsMonochrome)
                  Num = Num + 1

              End Select

            Next

          End If

        End If

      End With

      Return Num

    End Function

    ' トラック情報編集・単体
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CTrackInfo, _
                                       ByVal dest As DataObjectV613.Device.UserAuth.CTrackInfo, _
                                       ByVal oAppOption As AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.CTrackInfo

      ' A Nothing source returns Nothing and leaves a supplied dest untouched.
      If source Is Nothing Then
        Return Nothing
      End If

      ' dest is passed ByVal, so an instance allocated here is reachable only through the return
      ' value.
      If dest Is Nothing Then
        dest = New DataObjectV613.Device.UserAuth.CTrackInfo
      End If

      With dest

        ' Because Nothing is passed as dest, any setting object already on dest is replaced rather
        ' than updated.
        .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, oAppOption, IsMonochrome)

        ' When the source has no counter, dest.TrackCounter keeps whatever it already held.
        If source.TrackCounter IsNot Nothing Then

          ' A fresh counter and fresh lists replace the old ones, so counts from an earlier
          ' conversion are never merged; each list is copied element by element in index order.
          .TrackCounter = New DataObjectV613.Device.UserAuth.Parameter.CTrackCounter

          With .TrackCounter
            .TrackID = source.TrackCounter.TrackID
            .TrackType = source.TrackCounter.TrackType

            Dim i As Integer = 0
            .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList.Item(i), Nothing))
            Next

            .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList.Item(i), Nothing))
            Next

            .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList.Item(i), Nothing))
            Next

            .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList.Item(i), Nothing))
            Next

            .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList.Item(i), Nothing))
            Next

          End With

        End If

        ' The flag is routed through GetEditFlag rather than assigned directly because the V71 and
        ' V613 EEditFlag enums are separate types.
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest

    End Function
#End Region

#Region "Function (Private)"

#Region "サブ関数"

    ''' <summary>
    ''' Copies the setting field by field and allocates dest when it is Nothing; because dest is
    ''' ByRef, the caller also sees that allocation. The nested groups (TotalPrint, BwPrint,
    ''' ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit) are written into dest's existing
    ''' sub-objects, so dest must already hold them. The source and each of its groups must not be
    ''' Nothing.
    ''' </summary>
    Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTrackSetting, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV613.Device.UserAuth.Parameter.CTrackSetting

      If dest Is Nothing Then
        dest = New DataObjectV613.Device.UserAuth.Parameter.CTrackSetting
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

        .ColorSend.IsSend = source.ColorSend.IsSend

        'BoxNumberLimit
        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

        With .FunctionLimit
          'ボックス機能
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          'スキャンtoUSB
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          '宛先手入力
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          'Webブラウザ
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          '認証デバイス
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          'MOBILEPRINT
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          'USB読み込み
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

          'ファイルアップロード
          .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
          'ファイルダウンロード
          .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

          ' Example: with IsMonochrome True and the option False, an EnableCopy2 of "All" becomes
          ' "BlackOnly". Any other value, a color target, or the option set to True copies the
          ' value unchanged. The same rule repeats for EnablePrint2 and EnablePrintSend2.
          If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
            If source.FunctionLimit.EnableCopy2 = "All" Then
              .EnableCopy2 = "BlackOnly"
            Else
              .EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If
          Else
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
          End If

          If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
            If source.FunctionLimit.EnablePrint2 = "All" Then
              .EnablePrint2 = "BlackOnly"
            Else
              .EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If
          Else
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
          End If

          If IsMonochrome AndAlso oAppOption.BulkFunctionConvertTrueIsColor = False Then
            If source.FunctionLimit.EnablePrintSend2 = "All" Then
              .EnablePrintSend2 = "BlackOnly"
            Else
              .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
          Else
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          End If

          ' Scan and fax-send limits are copied unchanged whether or not the target is monochrome.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

        End With

      End With

      Return dest

    End Function


    ''' <summary>
    ''' Copies the counter type and count into dest, allocating dest through the ByRef parameter
    ''' when it is Nothing; source must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter

      If dest Is Nothing Then
        dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
      End If

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest

    End Function


    ''' <summary>
    ''' Copies the size code and count in the same way, allocating dest through the ByRef parameter
    ''' when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter

      If dest Is Nothing Then
        dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
      End If

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest

    End Function

#End Region

#End Region

  End Class
End Namespace
