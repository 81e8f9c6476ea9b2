' Converts user-authentication records from the V74 data objects into the V612 ones.
' CreateCollection builds a new V612 collection with one converted item per source item.
' MoveCollection instead overwrites existing destination items whose edit flag is Modified or
' Appended, starting at a given index. ConvertItem does the per-user work and hands the settings
' block to ConvertAuthUserSetting and the counter entries to ConvertTypeCounter and
' ConvertSizeCounter. The application option object is passed through only to the shared
' conversion of the function-limit strings.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V74toV612.UserAuth
  Public Class CUser

    Public Shared Function CreateCollection( _
                        ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                        ByVal oAppOption As CAppOption) _
                    As DataObjectV612.Device.UserAuth.CUserInfoCollection

      ' The result is a new collection, so nothing in sourceList is touched. An empty source gives
      ' an empty collection.
      Dim destList As New DataObjectV612.Device.UserAuth.CUserInfoCollection

      For Each source As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
        ' Passing Nothing as the destination makes ConvertItem allocate a new item. A Nothing
        ' entry in sourceList adds a Nothing element.
        destList.Add(ConvertItem(source, Nothing, oAppOption))
      Next

      Return destList

    End Function

    ''' <summary>
    ''' Pairs the k-th source item flagged Registered, Appended or Modified with the k-th
    ''' destination slot flagged Modified or Appended, and returns how many pairs were written.
    ''' Example: with intStartIndex 3, a Count of 7, and slots 4 and 6 edited, arrEditIndex is {4,
    ''' 6}. If three source items qualify, the first two go into slots 4 and 6, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection( _
                  ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                  ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                  ByVal intStartIndex As Integer, _
                  ByVal oAppOption As CAppOption) _
              As Integer

      ' The array of edited destination indices grows by one element per match through ReDim
      ' Preserve.
      Dim arrEditIndex() As Integer = Nothing
      Dim intEditCount As Integer = 0
      Dim intSourceIndex As Integer = 0

      With destList

        ' Nothing is written and 0 is returned when intStartIndex is past the last index.
        If intStartIndex <= .Count - 1 Then
          ''更新もしくは追加のインデックスリストを作る
          For intDestIndex As Integer = intStartIndex To .Count - 1
            Select Case .Item(intDestIndex).EditFlag
              Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                ReDim Preserve arrEditIndex(intEditCount)
                arrEditIndex(intEditCount) = intDestIndex
                intEditCount += 1
            End Select
          Next
          ' With no edited slots the source list is never read, and 0 is returned.
          If intEditCount > 0 Then
            For Each source As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
              ' Source items with any other edit flag are skipped and do not use up a destination
              ' slot.
              Select Case source.EditFlag
                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                  ' Stops once every edited slot is filled, so extra qualifying source items are
                  ' ignored.
                  If intSourceIndex >= intEditCount Then Exit For
                  ' The return value is discarded on purpose. Because the destination is not
                  ' Nothing, ConvertItem writes into the existing collection item in place.
                  ConvertItem(source, .Item(arrEditIndex(intSourceIndex)), oAppOption)
                  intSourceIndex += 1
              End Select

            Next
          End If
        End If

      End With

      Return intSourceIndex

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new item when dest is
    ''' Nothing, and returns that object.
    ''' </summary>
    Public Shared Function ConvertItem( _
                  ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                  ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, _
                  ByVal oAppOption As CAppOption) _
                As DataObjectV612.Device.UserAuth.CUserInfo

      If source Is Nothing Then Return Nothing

      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CUserInfo

      With dest

        ' Passing Nothing makes ConvertAuthUserSetting create a new settings object, which
        ' replaces whatever dest held. Every later write to .AuthUserSetting therefore lands on
        ' this new object.
        .AuthUserSetting = _
            ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        If source.UserAuthData IsNot Nothing Then
          With .UserAuthData
            ' Card data is copied only when the method is exactly "CardAuth". For any other
            ' method, dest.UserAuthData is left as it was.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              ' ConvertAuthUserSetting does not copy CardAuthData, so it is carried across here
              ' and only for card authentication. This must run after the settings object is
              ' replaced above, or the value would be lost.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        If source.AuthCounter IsNot Nothing Then
          ' A new counter object is created, so any counters already on dest are discarded instead
          ' of merged.
          .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType
            Dim i As Integer

            .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            ' Each source list is read by index, and every entry becomes a new V612 counter. An
            ' empty source list leaves an empty destination list.
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next
            .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next
            .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next
            .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next

            ' Size counters are converted the same way through ConvertSizeCounter, which copies
            ' the size code and count.
            .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next

          End With


        End If

        ' V1ライセンス参照レベル
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          ' Only the enable flag and the level are carried over from the source reference-level
          ' setting.
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        ' V3ライセンス参照グループ
        With .AuthUserSetting.ReferLicence.ReferGroupSetting

          Dim groupObj As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
          ' The group list is not taken from the source. Groups numbered "1" through "20" are
          ' appended to the list, and each group gets only its number set.
          For Index As Integer = 1 To 20

            groupObj = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
            groupObj.ReferGroupNo = Index.ToString
            .ReferGroupList.Add(groupObj)

          Next

        End With
        ' The V74 edit flag is mapped to its V612 equivalent by the shared helper, which keeps
        ' MoveCollection's flag checks working on converted data.
        .EditFlag = _
            Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
      End With


      Return dest

    End Function

    ''' <summary>
    ''' Copies the account fields, limits and function restrictions into dest, creating it when
    ''' Nothing. Because dest is ByRef, the caller's variable also receives the created object. The
    ''' source is read without a null check, so a settings object must be supplied.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) _
                                                 As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
      With dest

        .AuthNo = source.AuthNo
        .UserType = source.UserType
        .Address = source.Address
        .UserName = source.UserName
        .OverWritePassword = source.OverWritePassword
        .Password = source.Password
        .TargetTrackType = source.TargetTrackType
        .TrackID = source.TrackID
        .TrackName = source.TrackName
        .IconID = source.IconID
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
        ' Only the IsSend flag of the colour-send setting is transferred.
        .ColorSend.IsSend = source.ColorSend.IsSend


        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
          .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
          'Copy&Printの変換時に制限文字列が変更された
          .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV74toV612forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
          .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV74toV612forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
          .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV74toV612forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
          ' The Scan and FaxSend restriction strings are copied unchanged. Only the Copy, Print
          ' and PrintSend strings go through the V74-to-V612 conversion.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

        End With


        With .BoxNumberLimit
          ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as they are.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

      End With

      Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when Nothing. The ByRef parameter
    ''' lets the caller receive the new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter( _
      ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
      ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) _
      As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, copying the size code and count of one size counter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter( _
      ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
      ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) _
      As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

      If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest

    End Function


  End Class
End Namespace
