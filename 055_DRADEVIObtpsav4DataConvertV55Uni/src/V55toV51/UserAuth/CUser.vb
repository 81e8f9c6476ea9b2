' Converts user-authentication records from the V55 data objects into V51 data objects.
' CreateCollection builds a new V51 collection from every source item. MoveCollection writes
' converted source items over existing destination items whose edit flag is Modified or Appended.
' Both go through ConvertItem, which builds the user setting via ConvertAuthUserSetting and copies
' counters through ConvertTypeCounter and ConvertSizeCounter. CAppOption only reaches the
' function-limit conversion for copy, print and print-send.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports V51Common = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports V55Common = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common

Namespace V55toV51.UserAuth
Public Class CUser

  ''' <summary>
  ''' Returns a fresh collection with one converted item per source item, in source order; an empty
  ''' source gives an empty collection. A Nothing source item passes Nothing to Add, because
  ''' ConvertItem returns Nothing for it.
  ''' </summary>
  Public Shared Function CreateCollection(ByVal sourceList As V55.CUserInfoCollection, _
                                          ByVal oAppOption As CAppOption) As V51.CUserInfoCollection
    Dim newList As New V51.CUserInfoCollection()
    For Each oItem2 As V55.CUserInfo In sourceList

      newList.Add(ConvertItem(oItem2, Nothing, oAppOption))

    Next
    Return newList
  End Function


  ''' <summary>
  ''' Returns how many destination items were overwritten. The items of destList are changed in
  ''' place and the collection reference itself is never replaced. Example: destination flags
  ''' [Appended, other, Modified] with intStartIndex 0 collect slots 0 and 2, so three Registered
  ''' source items fill slots 0 and 2 and the function returns 2.
  ''' </summary>
  Public Shared Function MoveCollection(ByVal sourceList As V55.CUserInfoCollection, _
                                        ByRef destList As V51.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, _
                                 ByVal oAppOption As CAppOption) As Integer
    '20101228 CHANGE START

    Dim i1, i3, iEditCount As Integer
    ' Holds the destination indexes that may receive data, grown by one element per match through
    ' ReDim Preserve.
    Dim aIntEditIndex() As Integer = Nothing
    iEditCount = 0
    i3 = 0
    ' Nothing is moved unless intStartIndex is at most the last index of destList; the function
    ' then returns 0.
    If intStartIndex <= destList.Count - 1 Then

      For i1 = intStartIndex To destList.Count - 1
        ' The empty Case branches fall through to the recording step below, while every other flag
        ' skips the item via Continue For.
        Select Case destList.Item(i1).EditFlag
          Case V51Common.CEnumDefine.EEditFlag.Modified
          Case V51Common.CEnumDefine.EEditFlag.Appended
          Case Else
            Continue For
        End Select
        ReDim Preserve aIntEditIndex(iEditCount)
        aIntEditIndex(iEditCount) = i1
        iEditCount += 1
      Next

      ' With no candidate slot the source list is never scanned and i3 stays 0.
      If iEditCount > 0 Then
        For Each oItem2 As V55.CUserInfo In sourceList
          Select Case oItem2.EditFlag
            Case V55Common.CEnumDefine.EEditFlag.Registered, V55Common.CEnumDefine.EEditFlag.Modified, V55Common.CEnumDefine.EEditFlag.Deleted
              ' The n-th source item flagged eNothing, eUpdate or eDelete is written into the n-th
              ' collected destination slot, in list order; source items with any other flag take
              ' no slot. Such items beyond the collected slots are not written.
              If i3 >= iEditCount Then Exit For
              ' The existing destination object is passed in, so ConvertItem fills that object and
              ' its return value is not needed. Its AuthUserSetting is still replaced by a newly
              ' built one.
              ConvertItem(oItem2, destList.Item(aIntEditIndex(i3)), oAppOption)
              i3 += 1
          End Select
        Next
      End If

    End If
    Return i3
  End Function


  ''' <summary>
  ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating dest when it is
  ''' Nothing, and returns it. dest.AuthUserSetting is always replaced with a new object, so any
  ''' setting on a reused dest is dropped.
  ''' </summary>
  Public Shared Function ConvertItem(ByVal source As V55.CUserInfo, _
                                           ByVal dest As V51.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As V51.CUserInfo

    If source Is Nothing Then Return Nothing
    If dest Is Nothing Then
      dest = New V51.CUserInfo()
    End If
    dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
    ' Device authentication data is copied only for the "CardAuth" method. For any other method
    ' dest.UserAuthData keeps the values it already had.
    If Not source.UserAuthData Is Nothing Then
      With dest.UserAuthData
        '20100401 CHANGE START
        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
          'MemberCardさえ違えばOK
          .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
          .AuthNo = source.UserAuthData.AuthNo
          .AuthDataSize = source.UserAuthData.AuthDataSize
          .AuthData = source.UserAuthData.AuthData
          .CardType = source.UserAuthData.CardType
          ' The card data is set on the setting that was rebuilt at the top of this method, so
          ' this step has to come after that one.
          dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

        End If


      End With

    End If

    ' Each counter list is rebuilt from scratch, so counters already on a reused dest are replaced
    ' rather than merged. The V55 lists are read without checks whenever AuthCounter is set.
    If Not source.AuthCounter Is Nothing Then
      dest.AuthCounter = New V51.Parameter.CAuthCounter()
      With dest.AuthCounter
        .AuthNo = source.AuthCounter.AuthNo
        .UserType = source.AuthCounter.UserType
        Dim count As Integer = 0
        .TotalCounterList = New V51.Parameter.CTypeCounterCollection()
        ' The index loop runs zero times for an empty source list, which leaves an empty V51 list.
        For count = 0 To source.AuthCounter.TotalCounterList.Count - 1
          .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(count), Nothing))
        Next
        .CopyCounterList = New V51.Parameter.CTypeCounterCollection()
        For count = 0 To source.AuthCounter.CopyCounterList.Count - 1
          .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(count), Nothing))
        Next
        .PrintCounterList = New V51.Parameter.CTypeCounterCollection()
        For count = 0 To source.AuthCounter.PrintCounterList.Count - 1
          .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(count), Nothing))
        Next
        .ScanFaxCounterList = New V51.Parameter.CTypeCounterCollection()
        For count = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
          .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(count), Nothing))
        Next
        .TotalSizeCounterList = New V51.Parameter.CSizeCounterCollection()

        For count = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
          .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(count), Nothing))
        Next

      End With
    End If

    ' Only the refer level comes from the source. ReferGroupSetting below is filled without
    ' reading the source groups.
    With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
      .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
      .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
    End With

    With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
      Dim referGroupNo As Integer = 1

      Dim referGroup As V51.Parameter.CUserReferLicenceGroup
      ' Appends twenty groups numbered "1" through "20" as strings; the source's group settings
      ' are not copied.
      Do
        referGroup = New V51.Parameter.CUserReferLicenceGroup()
        referGroup.ReferGroupNo = referGroupNo.ToString
        .ReferGroupList.Add(referGroup)
        referGroupNo = referGroupNo + 1
      Loop Until referGroupNo > 20
    End With

    With dest

      ' The edit flag is mapped through CCommon.GetEditFlag because the two versions use separate
      ' enum types.
      .EditFlag = CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With
    Return dest
  End Function


  ''' <summary>
  ''' dest is ByRef, so an object created here is also returned through the argument. ConvertItem
  ''' passes the literal Nothing and uses only the return value. source must not be Nothing, because
  ''' its members are read without a check.
  ''' </summary>
  Public Shared Function ConvertAuthUserSetting(ByVal source As V55.Parameter.CAuthUserSetting, _
                                                ByRef dest As V51.Parameter.CAuthUserSetting, _
                                                ByVal oAppOption As CAppOption) As V51.Parameter.CAuthUserSetting

    If dest Is Nothing Then
      dest = New V51.Parameter.CAuthUserSetting()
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

        ' Copy, print and print-send limits go through a converter that also takes oAppOption,
        ' while scan and fax-send limits are copied unchanged.
        .EnableCopy2 = CCommon.ConvertFunctionLimitV55toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
        .EnablePrint2 = CCommon.ConvertFunctionLimitV55toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
        .EnablePrintSend2 = CCommon.ConvertFunctionLimitV55toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
        .EnableScan2 = source.FunctionLimit.EnableScan2
        .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

      End With

      ' These three flags are forced to True after the copies above, so the source values of
      ' IsSend and both IsPrint flags never reach dest.
      .ColorSend.IsSend = True
      .ColorPrint.IsPrint = True
      .BwPrint.IsPrint = True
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
  ''' Copies the counter type and count onto dest, creating dest when it is Nothing. Callers in this
  ''' class always pass Nothing, so each call yields a new object.
  ''' </summary>
  Public Shared Function ConvertTypeCounter(ByVal source As V55.Parameter.CTypeCounter, _
                                            ByRef dest As V51.Parameter.CTypeCounter) As V51.Parameter.CTypeCounter

    If dest Is Nothing Then
      dest = New V51.Parameter.CTypeCounter()
    End If
    With dest
      .CounterType = source.CounterType
      .Count = source.Count
    End With
    Return dest
  End Function

  ''' <summary>
  ''' Uses the same pattern as ConvertTypeCounter for paper-size counters, copying SizeCode in place
  ''' of the counter type.
  ''' </summary>
  Public Shared Function ConvertSizeCounter(ByVal source As V55.Parameter.CSizeCounter, _
                                            ByRef dest As V51.Parameter.CSizeCounter) As V51.Parameter.CSizeCounter

    If dest Is Nothing Then
      dest = New V51.Parameter.CSizeCounter()
    End If
    With dest
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With
    Return dest
  End Function

End Class
End Namespace
