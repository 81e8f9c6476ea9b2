' Converts V7.2 user-authentication records into V5.2.1 ones. CreateCollection builds a new
' collection with one converted item per source item. MoveCollection instead writes converted
' source items into existing destination entries that are flagged for editing. Both send each item
' through ConvertItem, which uses ConvertAuthUserSetting for settings and ConvertTypeCounter and
' ConvertSizeCounter for counters. All members are Shared, so nothing is kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV521.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports SrcUser = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V72toV521.UserAuth

  ''' <summary>
  ''' asB Manager Convert Class V7.2 to V5.2.1(asB Unity Convert Class V7.2 to V5.2.1)
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CUser

#Region "Public Function"
#Region "Convert Collection"
    ''' <summary>
    ''' Create Collection
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As SrcUser.CUserInfoCollection, _
                                                      ByVal oAppOption As CAppOption _
                                                      ) As CUserInfoCollection
      ' Items are added in source enumeration order, so an empty source gives an empty collection.
      Dim objDest As New CUserInfoCollection
      For Each objSource As SrcUser.CUserInfo In sourceList
        ' Nothing is passed as dest, so ConvertItem allocates a new CUserInfo for each item. A
        ' Nothing element in the source is added as Nothing, because ConvertItem returns Nothing
        ' for it.
        objDest.Add(ConvertItem(objSource, Nothing, oAppOption))
      Next
      Return objDest
    End Function

    ''' <summary>
    ''' Convert Collection.
    ''' </summary>
    ''' <param name="sourceList">Original collection.</param>
    ''' <param name="destList">Destination collection.</param>
    ''' <param name="intStartIndex">Copy start index.</param>
    ''' <param name="oAppOption">Application Option</param>
    ''' <returns>Next act index.(For deviceId only)</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As SrcUser.CUserInfoCollection, ByRef destList As CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal oAppOption As CAppOption _
                                                    ) As Integer
      Dim index As Integer
      Dim intNewCnt As Integer = 0
      Dim intModifyCnt As Integer = 0
      ' intIndex counts the items written and is the return value. It stays 0 on both early exits.
      Dim intIndex As Integer
      ' Holds the destList indexes of the target entries and grows by one slot per match through
      ' ReDim Preserve. It stays Nothing when nothing matches.
      Dim aryTarget() As Integer = Nothing

      With destList
        ' Returns 0 without converting when intStartIndex is past the last index. With Count
        ' = 1 and a start of 1 (1 >= 1), nothing is converted.
        If (intStartIndex >= .Count) Then
          GoTo FINALLY_MOVE
        End If
        'Get the index for the information defined as [NEW] or [MODIFY] 
        For index = intStartIndex To (.Count - 1) Step 1
          Select Case CType(.Item(index).EditFlag, CEnumDefine.EEditFlag)
            ' Only destination entries flagged Modified or Deleted become target slots. Every
            ' other flag is skipped.
            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Deleted
              'Add array
              ReDim Preserve aryTarget(intNewCnt)
              aryTarget(intNewCnt) = index
              intNewCnt += 1
            Case Else
          End Select
        Next
        ' With no target slots, the method returns 0 and leaves destList untouched.
        If (intNewCnt <= 0) Then
          GoTo FINALLY_MOVE
        End If
        'Convert data
        For Each objSource As SrcUser.CUserInfo In sourceList
          ' Flagged source items are paired in order with the target slots. Example: dest flags
          ' from the start index are Unchanged, Modified, Deleted, which gives aryTarget {1,2}. If
          ' three source items are flagged, the first two are written to dest(1) and dest(2), and
          ' the third hits the Exit For.
          Select Case CType(objSource.EditFlag, SrcCommon.CEnumDefine.EEditFlag)
            Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
              ' Once every target slot is filled, any remaining flagged source items are dropped.
              If intIndex >= intNewCnt Then Exit For
              ' The existing dest item is passed in, so ConvertItem updates it in place and its
              ' return value is not needed.
              ConvertItem(objSource, .Item(aryTarget(intIndex)), oAppOption)
              intIndex += 1
            Case Else
          End Select
        Next
      End With
FINALLY_MOVE:
      ' The result is the number of items written, not a position in destList.
      Return intIndex
    End Function

#End Region

#Region "Convert Item"
    ''' <summary>
    ''' Fills dest when one is given and otherwise builds a new CUserInfo. It returns that object
    ''' either way, so callers can use the result or their own reference.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As SrcUser.CUserInfo, _
                                    ByVal dest As CUserInfo, _
                                    ByVal oAppOption As CAppOption _
                                    ) As CUserInfo
      ' A Nothing source returns Nothing and leaves dest untouched.
      If (source Is Nothing) Then : Return Nothing : End If
      If (dest Is Nothing) Then : dest = New CUserInfo : End If

      ' ConvertAuthUserSetting is called with Nothing, so dest's previous AuthUserSetting is
      ' replaced by a new object rather than merged.
      With dest
        'AuthSetting Information
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

        '[UserAuthData]
        If source.UserAuthData Is Nothing = False Then
          ' Writes into the UserAuthData object dest already holds; no new one is created.
          With .UserAuthData
            ' The values are copied only when the method string equals "CardAuth". For any other
            ' method, dest's UserAuthData keeps its earlier values.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              ' This must follow the AuthUserSetting assignment above; if it came first, the new
              ' setting object would discard the copied CardAuthData.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        '[AuthCounter]
        If (source.AuthCounter Is Nothing = False) Then
          ' A new CAuthCounter replaces any counter dest held, and each list below is rebuilt from
          ' scratch.
          .AuthCounter = New CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            Dim tmp As Integer = 0

            'Total
            .TotalCounterList = New CTypeCounterCollection
            ' An empty source list gives Count - 1 = -1, so the loop body never runs. Nothing is
            ' passed as dest, so every counter is a new object.
            For tmp = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(tmp), Nothing))
            Next
            'Copy
            .CopyCounterList = New CTypeCounterCollection
            For tmp = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(tmp), Nothing))
            Next
            'Print
            .PrintCounterList = New CTypeCounterCollection
            For tmp = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(tmp), Nothing))
            Next
            'ScanFax
            .ScanFaxCounterList = New CTypeCounterCollection
            For tmp = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(tmp), Nothing))
            Next
            'TotalSize
            .TotalSizeCounterList = New CSizeCounterCollection
            For tmp = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              ' Size counters follow the same pattern through ConvertSizeCounter.
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(tmp), Nothing))
            Next

          End With
        End If

          '[UserRefer]
          '[UserRefer]LevelSetting
          With .AuthUserSetting.ReferLicence.ReferLevelSetting
            ' The level values are copied onto the AuthUserSetting built earlier in this call.
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
          End With

          'SS version don't have ReferGroupSetting in UserSetting.ReferLicence.
          With .AuthUserSetting.ReferLicence.ReferGroupSetting
            Dim newCollection As CUserReferLicenceGroup
            Dim index As Integer = 1
            ' Do...Loop Until tests after the body, so index runs 1 through 20 and 20 groups
            ' numbered "1" to "20" are added. They go into the ReferGroupList of the
            ' AuthUserSetting created in this call, so converting the same dest again does not
            ' stack extra groups.
            Do
              newCollection = New CUserReferLicenceGroup
              newCollection.ReferGroupNo = index.ToString
              .ReferGroupList.Add(newCollection)

              index += 1
            Loop Until index >= 21
          End With

        '[EditFlag]
        .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV521.Common.CCommon.GetEditFlag(source.EditFlag)
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest
    End Function

    ''' <summary>
    ''' dest is ByRef, so when it is Nothing the new CAuthUserSetting created here also reaches the
    ''' caller's variable. Every field is then copied from source.
    ''' </summary>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, _
                                                            ByRef dest As CAuthUserSetting, _
                                                            ByVal oAppOption As CAppOption _
                                                            ) As CAuthUserSetting
      If (dest Is Nothing) Then : dest = New CAuthUserSetting : End If
      With dest
        '[AuthUserSetting]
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

        '[TotalPrint]
        With .TotalPrint
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With
        '[BwPrint]
        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With
        '[ColorPrint]
        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With
        '[ColorSend]
        With .ColorSend
          ' ColorSend carries only IsSend, with no limit values.
          .IsSend = source.ColorSend.IsSend
        End With

        '[FunctionLimit]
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

          ' The three print-related limits go through ConvertFunctionLimitV72toV521forPrint with
          ' the application option. Scan and fax-send limits are copied as they are.
          .EnableCopy2 = ConvertFunctionLimitV72toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
          .EnablePrint2 = ConvertFunctionLimitV72toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
          .EnablePrintSend2 = ConvertFunctionLimitV72toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With
        '[BoxNumberLimit]
        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With
      End With
      Return dest
    End Function
#End Region

#End Region

#Region "Private Function"
    ''' <summary>
    ''' dest is ByRef and is created when Nothing. Counter type and count are copied one to one.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                                                         ByRef dest As CTypeCounter _
                                                         ) As CTypeCounter
      If (dest Is Nothing) Then : dest = New CTypeCounter : End If
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter but carries a size code instead of a counter type.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                                                         ByRef dest As CSizeCounter _
                                                         ) As CSizeCounter
      If (dest Is Nothing) Then : dest = New CSizeCounter : End If
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function
#End Region

  End Class
End Namespace
