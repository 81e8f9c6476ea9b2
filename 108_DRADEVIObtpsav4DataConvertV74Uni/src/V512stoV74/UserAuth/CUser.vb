' Converts user authentication entries from V512s to V74 data objects. CreateCollection builds a
' new list, and MoveCollection overwrites flagged items of an existing list; both pass each entry
' to ConvertItem. ConvertItem builds a new authentication setting through ConvertAuthUserSetting,
' copies card data and rebuilds the counters through ConvertTypeCounter and ConvertSizeCounter. It
' also adds refer groups. The application option object is handed down to ConvertItem and
' ConvertAuthUserSetting.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V512stoV74.Common
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth

Namespace V512stoV74.UserAuth

  ''' <summary>
  ''' データ変換　ユーザー認証一覧
  ''' </summary>
  Public Class CUser

    ''' <summary>
    ''' Every source entry yields one new item, in order, with no filtering. For a Nothing source
    ''' entry, ConvertItem returns Nothing, and that value is what gets added.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V512s.CUserInfoCollection, ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.CUserInfoCollection
      Dim destList As New V74.CUserInfoCollection
      For Each source As V512s.CUserInfo In sourceList
        destList.Add(ConvertItem(source, Nothing, oAppOption))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing destination items whose edit flag is Deleted or Modified, starting at
    ''' intStartIndex, and returns the number of items written. Unlike the abbreviation version, no
    ''' entry is skipped for its content, and no destination field is saved and restored. The auth
    ''' number and every other converted field therefore come from the source. Example: with items 3
    ''' and 6 flagged and one qualifying source entry, item 3 is overwritten, item 6 stays as it
    ''' was, and 1 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V512s.CUserInfoCollection, _
                                          ByRef destList As V74.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

      ' Ascending indexes of the destination items that may be overwritten; counter1 is its
      ' length.
      Dim arrayEditIndex As Integer() = Nothing

      Dim counter1 As Integer = 0
      ' Number of items written so far, which is also the position in arrayEditIndex of the next
      ' item to fill.
      Dim counter2 As Integer = 0

      With destList
        ''編集対象を抽出
        If intStartIndex <= .Count - 1 Then
          ' This runs only when intStartIndex is at most the last index; otherwise nothing is
          ' written and 0 is returned.
          For i As Integer = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                   DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                ReDim Preserve arrayEditIndex(counter1)
                arrayEditIndex(counter1) = i
                counter1 += 1
            End Select
          Next

          ''編集対象のみ値を取得する
          If counter1 > 0 Then
            ' Source entries whose edit flag is neither Deleted nor Modified are passed over and
            ' use no slot.
            For Each source As V512s.CUserInfo In sourceList
              Select Case source.EditFlag
                Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                     DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                     DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                  ' The n-th matching source entry is written into the n-th flagged destination
                  ' entry. Qualifying items beyond the last slot are not converted.
                  If counter2 >= counter1 Then Exit For
                  ' The existing item is converted in place. The return value is not needed
                  ' because ConvertItem writes into the object it is given.
                  Call ConvertItem(source, .Item(arrayEditIndex(counter2)), oAppOption)
                  counter2 += 1
              End Select
            Next
          End If
        End If
      End With

      Return counter2
    End Function

    ''' <summary>
    ''' Fills dest from source and returns it. Because dest is ByVal, a new item created for a
    ''' Nothing argument can only be reached through the return value; CreateCollection relies on
    ''' that. MoveCollection instead passes an existing item, which is changed in place. A Nothing
    ''' source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V512s.CUserInfo, _
                                       ByVal dest As V74.CUserInfo, _
                                       ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.CUserInfo
      If source Is Nothing Then Return Nothing

      If dest Is Nothing Then dest = New V74.CUserInfo

      ' The authentication setting is replaced by a new object built from the source, so nothing
      ' of the destination's previous setting survives, and the later steps write into that new
      ' object.
      With dest


        ''AuthUserSetting 
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        ''DeviceAuthData
        If source.UserAuthData IsNot Nothing Then
          With .UserAuthData
            ' Card fields are copied only when the source method is exactly CardAuth; for any
            ' other method the destination's user auth data stays as it was. The card data is
            ' written into the newly built authentication setting. That is why this step comes
            ' after the setting is built: earlier, the value would land on the object that is then
            ' replaced.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        ''AuthCounter
        If source.AuthCounter IsNot Nothing Then
          ' When the source has counters, a new counter object replaces any existing one; when it
          ' has none, the destination's counters are kept.
          .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter

          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            Dim i As Integer = 0

            ' Each of the five lists is rebuilt from scratch, with one new converted counter per
            ' source counter in the same order.
            .TotalCounterList = New V74.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next

            .CopyCounterList = New V74.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next

            .PrintCounterList = New V74.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next

            .ScanFaxCounterList = New V74.Parameter.CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next

            .TotalSizeCounterList = New V74.Parameter.CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next
          End With
        End If

        ' Only the refer level settings are copied into the new authentication setting; the refer
        ' groups are not taken from the source.
        .AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel = _
                        source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
        .AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = _
                        source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

        Dim l As Integer = 0

        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          ' Adds 20 refer groups numbered "1" to "20" to whatever list the new setting holds,
          ' setting only the group number on each.
          For l = 1 To 20 Step 1
            Dim referGroup As New V74.Parameter.CUserReferLicenceGroup
            referGroup.ReferGroupNo = l.ToString
            .ReferGroupList.Add(referGroup)
          Next
        End With

        ' The edit flag is mapped through GetEditFlag rather than copied.
        .EditFlag = DataConvertV74.UnityToUnity.V512stoV74.Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With


      Return dest
    End Function


    ''' <summary>
    ''' Copies the plain settings and limits, then derives the combined function modes from the
    ''' enable flags and the colour and black-and-white permissions. Because dest is ByRef, a new
    ''' object created for a Nothing argument also reaches the caller. Sub-objects such as
    ''' FunctionLimit and the limit groups are written into rather than created, so they have to
    ''' exist on dest.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V512s.Parameter.CAuthUserSetting, _
                                                  ByRef dest As V74.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V74.Parameter.CAuthUserSetting
      If dest Is Nothing Then dest = New V74.Parameter.CAuthUserSetting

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
        ' Tracking is marked On exactly when the copied track name is non-empty; Nothing and an
        ' empty name both give Off.
        If String.IsNullOrEmpty(.TrackName) = False Then
          .SynchronizedTrack = "On"
        Else
          .SynchronizedTrack = "Off"
        End If

        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
          ' Print, print-send and copy follow the same rule. Disabled gives Off. Enabled gives All
          ' when colour printing is allowed, BlackOnly when only black-and-white printing is
          ' allowed, and Off when neither is. Example: IsEnablePrint True, ColorPrint.IsPrint
          ' False and BwPrint.IsPrint True give BlackOnly.
          If source.FunctionLimit.IsEnablePrint = True Then
            .EnablePrint2 = "Off"
            If source.ColorPrint.IsPrint = True Then
              .EnablePrint2 = "All"
            ElseIf source.BwPrint.IsPrint = True Then
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If
          If source.FunctionLimit.IsEnablePrintSend = True Then
            .EnablePrintSend2 = "Off"
            If source.ColorPrint.IsPrint = True Then
              .EnablePrintSend2 = "All"
            ElseIf source.BwPrint.IsPrint = True Then
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If
          ' Scan and fax send look only at colour sending: enabled gives All when colour send is
          ' allowed and BlackOnly otherwise, so an enabled function never becomes Off here.
          If source.FunctionLimit.IsEnableScan = True Then
            If source.ColorSend.IsSend = True Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If
          If source.FunctionLimit.IsEnableCopy = True Then
            .EnableCopy2 = "Off"
            If source.ColorPrint.IsPrint = True Then
              .EnableCopy2 = "All"
            ElseIf source.BwPrint.IsPrint = True Then
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If
          If source.FunctionLimit.IsEnableFaxSend = True Then
            If source.ColorSend.IsSend = True Then
              .EnableFaxSend2 = "All"
            Else
              .EnableFaxSend2 = "BlackOnly"
            End If
          Else
            .EnableFaxSend2 = "Off"
          End If
        End With

        ' The derived modes above read these values from the source, so they do not depend on
        ' these copies coming first.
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

      End With

      Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count into dest, creating it when Nothing. It is called once per
    ''' counter, so each converted list holds new objects.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V512s.Parameter.CTypeCounter, _
                                              ByRef dest As V74.Parameter.CTypeCounter) As V74.Parameter.CTypeCounter
      If dest Is Nothing Then dest = New V74.Parameter.CTypeCounter

      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Follows the same pattern for size counters: the size code and count are copied, and dest is
    ''' created when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V512s.Parameter.CSizeCounter, _
                                              ByRef dest As V74.Parameter.CSizeCounter) As V74.Parameter.CSizeCounter
      If dest Is Nothing Then dest = New V74.Parameter.CSizeCounter

      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With

      Return dest
    End Function

  End Class

End Namespace
