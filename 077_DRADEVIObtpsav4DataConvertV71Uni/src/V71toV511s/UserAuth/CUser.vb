' Converts user-authentication user records from the V71 data objects to the V511s ones, with an
' application option deciding how "BlackOnly" function settings become on/off permissions.
' CreateCollection builds a new target collection item by item. MoveCollection overwrites selected
' existing target items and returns how many it filled; both pass the option through to
' ConvertItem. ConvertItem builds the settings block with ConvertAuthUserSetting, copies card data
' and counters, fills the reference-licence settings and converts the edit flag. It uses
' ConvertTypeCounter and ConvertSizeCounter for counter entries.
Option Strict On
Option Explicit On
Option Infer On

Namespace V71toV511s.UserAuth
  ''' <summary>DataObjectV71.Device.UserAuth[CUserInfoクラス]のDataConvertクラス</summary>
  Public Class CUser

    ''' <summary>コレクション</summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfoCollection
      Dim oConvCollection As New DataObjectV511s.Device.UserAuth.CUserInfoCollection

      For Each item As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
        ' Passing Nothing as dest gives each item a new target object. A Nothing source item
        ' yields Nothing, which is still added, so order and count follow the source.
        oConvCollection.Add(ConvertItem(item, Nothing, oAppOption))
      Next

      Return oConvCollection
    End Function

    ''' <summary>コレクション(追加/更新用)</summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
      Dim i As Integer
      Dim ReDim_Count As Integer
      ' Target indices that may be overwritten, in ascending order. ReDim_Count is its length, and
      ' j counts filled slots and is returned.
      Dim NewEditInfo() As Integer = Nothing
      ReDim_Count = 0
      Dim j As Integer = 0
      ' Nothing is converted and 0 is returned unless intStartIndex is at or below the last index of
      ' destList.
      If intStartIndex <= destList.Count - 1 Then
        With destList
          For i = intStartIndex To .Count - 1
            ' Only Registered and Deleted target items become slots; any other flag continues the
            ' loop without being recorded. Example: with start 0 and such items at 2 and 5 only,
            ' the slots are {2, 5}.
            Select Case .Item(i).EditFlag
              Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
              Case Else
                Continue For
            End Select
            ReDim Preserve NewEditInfo(ReDim_Count)
            NewEditInfo(ReDim_Count) = i
            ReDim_Count += 1
          Next
          ' With no slot the source is never read and 0 is returned.
          If ReDim_Count > 0 Then
            For Each sourceItem As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
              '2011.10.31 Add ソースのEditFlagでチェック 
              Select Case sourceItem.EditFlag
                ' Every source flag other than Deleted and Registered is converted. Skipped items
                ' use no slot and do not end the loop, because the slot check comes after this
                ' filter.
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered
                  ' 対象外
                  Continue For
                Case Else
              End Select
              ' Example: with slots {2, 5} and three convertible source items, the first two
              ' overwrite items 2 and 5, the third stops the loop, and 2 is returned.
              If j >= ReDim_Count Then Exit For
              ' The existing target item is overwritten in place, so destList keeps its objects
              ' and count. Its edit flag becomes the converted source flag, replacing the
              ' Registered or Deleted flag that made it a slot.
              ConvertItem(sourceItem, .Item(NewEditInfo(j)), oAppOption)
              j += 1
            Next
          End If
        End With
      End If
      Return j
    End Function

    '2011.11.14 Add --
    ''' <summary>UserInfo項目変換</summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV511s.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfo
      If source Is Nothing Then
        Return Nothing
      End If
      If dest Is Nothing Then
        dest = New DataObjectV511s.Device.UserAuth.CUserInfo
      End If

      With dest
        ' The settings block is always a new object from ConvertAuthUserSetting, even for an
        ' existing dest. The card-data and reference-licence steps below write into this new
        ' object.
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
        If Not source.UserAuthData Is Nothing Then
          'UserAuthData
          With .UserAuthData
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              '2011.09.01 
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

            End If
          End With
        End If

        'AuthCounter
        If Not source.AuthCounter Is Nothing Then
          ' A source counter block replaces dest.AuthCounter with a new object whose five lists
          ' are rebuilt in source order, and each source list must be non-Nothing. Without a
          ' source block, dest.AuthCounter keeps whatever it held.
          .AuthCounter = New DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            '2011.10.04 Add 
            Dim i As Integer = 0
            '2011.10.04 Add 
            .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
            Next
            .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
            Next

            .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
            Next

            .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
            Next
            '2012.05.02 Add
            .TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
            Next
          End With
        End If

        'ReferLicence
        'AuthUserSetting -- Add -- 2011.10.04
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          'ReferLevel
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          ' Neither source.AuthUserSetting.ReferLicence nor the target's nested reference objects
          ' are checked, so they must all exist.
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

        End With
        '2011.10.02 Add： リファレンス設定　反映されていない
        'ReferGroup
        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          ' Twenty reference groups numbered "1" through "20" are appended, with only ReferGroupNo
          ' set. The source's group settings are not read, so these groups never depend on the V71
          ' data.
          For nReferLicence As Integer = 1 To 20
            Dim ReferLicence As New DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup

            ReferLicence.ReferGroupNo = nReferLicence.ToString
            .ReferGroupList.Add(ReferLicence)

          Next
        End With

        .EditFlag = UnityToUnity.V71toV511s.Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear
        '--End
      End With

      Return dest
    End Function

    '2011.11.14 --End
    ''' <summary>AuthUserSetting項目変換</summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
      ' Because dest is ByRef, a new object is stored back in the caller's variable too.
      ' ConvertItem passes Nothing and keeps only the returned object.
      If dest Is Nothing Then
        dest = New DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
      End If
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

        ' The nested groups are written through, not created, so the target's TotalPrint, BwPrint,
        ' ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit objects and the matching source
        ' objects must already exist.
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

        With .FunctionLimit
          ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend
          ' copied here are always overwritten by the string mapping below. IsEnableBox and the
          ' later flags keep their copied values.
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          '2011.10.01 
          'EnableAddressManualInput
          If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
            .EnableAddressManualInput = "Off"
          Else
            .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput

          End If
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

          '2012.07.25 Mod 
          With source.FunctionLimit
            '2012.07.25 Add 
            If .EnablePrint2 = "BlackOnly" Then
              ' Each of the five settings maps "All" to True, "BlackOnly" to the option's
              ' BulkFunctionConvertBluckOnlyIsTrue, and anything else, Nothing included, to False.
              ' oAppOption is read only in a "BlackOnly" branch, so it may be Nothing when no such
              ' value occurs. Example: print "BlackOnly" gives IsEnablePrint False when the option
              ' is False and True when it is True.
              If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                dest.FunctionLimit.IsEnablePrint = True
              Else
                dest.FunctionLimit.IsEnablePrint = False
              End If
            Else
              If .EnablePrint2 = "All" Then
                dest.FunctionLimit.IsEnablePrint = True
              Else
                dest.FunctionLimit.IsEnablePrint = False
              End If
            End If
            If .EnablePrintSend2 = "BlackOnly" Then
              If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                dest.FunctionLimit.IsEnablePrintSend = True
              Else
                dest.FunctionLimit.IsEnablePrintSend = False
              End If
            Else
              If .EnablePrintSend2 = "All" Then
                dest.FunctionLimit.IsEnablePrintSend = True
              Else
                dest.FunctionLimit.IsEnablePrintSend = False
              End If
            End If
            If .EnableCopy2 = "BlackOnly" Then
              If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                dest.FunctionLimit.IsEnableCopy = True
              Else
                dest.FunctionLimit.IsEnableCopy = False
              End If
            Else
              If .EnableCopy2 = "All" Then
                dest.FunctionLimit.IsEnableCopy = True
              Else
                dest.FunctionLimit.IsEnableCopy = False
              End If
            End If
            If .EnableScan2 = "BlackOnly" Then
              If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                dest.FunctionLimit.IsEnableScan = True
              Else
                dest.FunctionLimit.IsEnableScan = False
              End If
            Else
              If .EnableScan2 = "All" Then
                dest.FunctionLimit.IsEnableScan = True
              Else
                dest.FunctionLimit.IsEnableScan = False
              End If
            End If

            'FaxSend
            If .EnableFaxSend2 = "BlackOnly" Then
              ' Fax send follows the same rule, so a "BlackOnly" fax setting also depends on the
              ' option.
              If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                dest.FunctionLimit.IsEnableFaxSend = True
              Else
                dest.FunctionLimit.IsEnableFaxSend = False
              End If
            Else
              If .EnableFaxSend2 = "All" Then
                dest.FunctionLimit.IsEnableFaxSend = True
              Else
                dest.FunctionLimit.IsEnableFaxSend = False
              End If
            End If

          End With
          ' Colour sending, colour printing and black-and-white printing are forced on for every
          ' user, overriding the values copied from the source above.
          dest.ColorSend.IsSend = True
          dest.ColorPrint.IsPrint = True
          dest.BwPrint.IsPrint = True


          '---End

        End With
        'BoxNumberLimit
        With .BoxNumberLimit
          ' Box-number limits are copied field for field, and source.BoxNumberLimit must be
          ' non-Nothing.
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue

        End With

      End With

      Return dest
    End Function

    ''' <summary>TypeCounter項目変換</summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
      If dest Is Nothing Then
        dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
      End If
      With dest
        ' Counter type and count are copied into dest, which is created if Nothing. Source is read
        ' without a check and must be non-Nothing.
        .CounterType = source.CounterType
        .Count = source.Count

      End With
      Return dest
    End Function
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
      If dest Is Nothing Then
        dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
      End If
      With dest
        ' Same pattern for size counters: the size code and count are copied, and source must be
        ' non-Nothing.
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function
  End Class
End Namespace
