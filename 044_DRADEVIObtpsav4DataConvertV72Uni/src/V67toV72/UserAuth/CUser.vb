' Converts V67 user-authentication records into V72 ones. CreateCollection builds a new V72
' collection by converting every source item, while MoveCollection reuses V72 slots already in a
' destination list whose edit flag is Deleted or NotRegistered and overwrites them in place. Both
' rely on ConvertItem, which copies the settings via ConvertAuthUserSetting, the card data, the
' counters via ConvertTypeCounter and ConvertSizeCounter, the refer settings and the edit flag.
' IsMonochrome is passed down unchanged from the collection methods to ConvertAuthUserSetting,
' where it changes how three function-limit values are mapped.
Namespace V67toV72.UserAuth
Public Class CUser

  ''' <summary>
  ''' 変換
  ''' </summary>
  ''' <history>
  ''' [981659]1.0メンテ取り込み 2011/07/05
  ''' </history>
  Public Shared Function CreateCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfoCollection
    ' Each source item becomes a new V72 object, in source order; a Nothing item makes ConvertItem
    ' return Nothing, and that value is passed to Add as is.
    Dim destList As New DataObjectV72.Device.UserAuth.CUserInfoCollection
    For Each sourceItem As DataObjectV67.Device.UserAuth.CUserInfo In sourceList
      destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
    Next
    Return destList
  End Function

  ''' <summary>
  ''' 追加
  ''' </summary>
  ''' <history>
  ''' [981659]1.0メンテ取り込み 2011/07/05
  ''' </history>
  Public Shared Function MoveCollection(ByVal sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

    ' Returns how many slots were filled. Example: flags at indexes 2 to 5 are Deleted, Modified,
    ' NotRegistered, Deleted and intStartIndex is 2, so the free slots are 2, 4 and 5; with four
    ' movable source items only the first three are converted and 3 is returned.
    Dim arrSelectIndex() As Integer = Nothing
    Dim iCountSelect As Integer = 0
    Dim intMovedCount As Integer = 0

    ' Nothing is moved, and 0 is returned, when intStartIndex is past the last index of
    ' destList.
    If intStartIndex < destList.Count Then
      For i As Integer = intStartIndex To destList.Count - 1
        Select Case destList.Item(i).EditFlag
          Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.NotRegistered
            ' The array grows by one per free slot, so it holds the slot indexes in ascending
            ' order, and the sources fill them in that order.
            ReDim Preserve arrSelectIndex(iCountSelect)
            arrSelectIndex(iCountSelect) = i
            iCountSelect = iCountSelect + 1
        End Select
      Next
      ' With no free slot, arrSelectIndex stays Nothing and sourceList is not read at all.
      If iCountSelect > 0 Then
        For Each sourceItem As DataObjectV67.Device.UserAuth.CUserInfo In sourceList
          Select Case sourceItem.EditFlag
            ' Only these three source flags are moved. Each one fills the next free slot in place,
            ' so the slot object keeps its identity in destList. Once every free slot is filled,
            ' the remaining such items are not moved.
            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.NotEdited, _
            DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, _
            DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended
              If intMovedCount >= iCountSelect Then Exit For
              ' The return value is ignored because ConvertItem writes into the slot object passed
              ' to it.
              ConvertItem(sourceItem, destList.Item(arrSelectIndex(intMovedCount)), oAppOption, IsMonochrome)
              intMovedCount += 1
            Case Else
          End Select
        Next
      End If
    End If
    Return intMovedCount
  End Function

  ''' <summary>
  ''' 各項目を変換する
  ''' </summary>
  ''' <history>
  ''' [981659]1.0メンテ取り込み 2011/07/05
  ''' </history>
  Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo
    ' _dest ends up as either the caller's object or a new one, and it is the value returned.
    Dim _dest As DataObjectV72.Device.UserAuth.CUserInfo

    If source Is Nothing Then
      Return Nothing
    End If

    ' CreateCollection passes Nothing and gets a new object here, while MoveCollection passes an
    ' existing slot, which is overwritten.
    If dest Is Nothing Then
      dest = New DataObjectV72.Device.UserAuth.CUserInfo
    End If
    _dest = dest

    With _dest

      ' Nothing is passed as dest, so AuthUserSetting is always replaced by a new object rather
      ' than updated.
      .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
      If source.UserAuthData IsNot Nothing Then
        ' Writes into dest's existing UserAuthData object; when the method is not "CardAuth", its
        ' fields keep whatever dest already held.
        With .UserAuthData
          If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
            .AuthNo = source.UserAuthData.AuthNo
            .AuthDataSize = source.UserAuthData.AuthDataSize
            .AuthData = source.UserAuthData.AuthData
            .CardType = source.UserAuthData.CardType
            ' This line must stay after the AuthUserSetting assignment above, or the new object
            ' created there would discard the copied card data.
            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
          End If
        End With
      End If
      If source.AuthCounter IsNot Nothing Then
        ' A new counter object replaces any existing one; when source.AuthCounter is Nothing, dest
        ' keeps its previous AuthCounter, which matters for slots reused by MoveCollection.
        .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
        With .AuthCounter
          .AuthNo = source.AuthCounter.AuthNo
          .UserType = source.AuthCounter.UserType
          Dim cntAuthCt As Integer = 0
          .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
          ' Each counter list is rebuilt from scratch; an empty source list runs the loop zero
          ' times and leaves an empty list.
          For cntAuthCt = 0 To source.AuthCounter.TotalCounterList.Count - 1  'Total
            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(cntAuthCt), Nothing))
          Next
          .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
          For cntAuthCt = 0 To source.AuthCounter.CopyCounterList.Count - 1  'copy
            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(cntAuthCt), Nothing))
          Next
          .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
          For cntAuthCt = 0 To source.AuthCounter.PrintCounterList.Count - 1  'print
            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(cntAuthCt), Nothing))
          Next
          .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
          For cntAuthCt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1 'send
            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(cntAuthCt), Nothing))
          Next
          .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
          For cntAuthCt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1 'total
            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(cntAuthCt), Nothing))
          Next
        End With
      End If

      'NEW UserReferLevelSetting
      With .AuthUserSetting.ReferLicence.ReferLevelSetting
        ' Fills the refer settings of the AuthUserSetting object created above.
        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
      End With

      'NEW UserReferGroupSetting
      With .AuthUserSetting.ReferLicence.ReferGroupSetting
        Dim objReferGroup As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
        ' Appends 20 groups numbered "1" to "20" to the list of the AuthUserSetting created above;
        ' no group data is taken from the source.
        For cntRefer As Integer = 1 To 20
          objReferGroup = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
          objReferGroup.ReferGroupNo = cntRefer.ToString
          .ReferGroupList.Add(objReferGroup)
        Next
      End With
      ' Maps the V67 edit flag to the V72 enum through GetEditFlag, so MoveCollection can later
      ' tell which slots are free.
      .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
      .IsExecuteCounterClear = source.IsExecuteCounterClear
    End With

    Return _dest
  End Function

  ''' <summary>
  ''' AuthUserSettingの基本情報を変換する
  ''' </summary>
  ''' <history>
  ''' [981659]1.0メンテ取り込み 2011/07/05
  ''' </history>
  Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
    ' dest is ByRef, so a caller passing a Nothing variable gets the new object back in it;
    ' ConvertItem passes Nothing and uses only the return value.
    If dest Is Nothing Then
      dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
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

      'New TotalPrint
      With .TotalPrint
        .Limit = source.TotalPrint.Limit
        .IsLimitOn = source.TotalPrint.IsLimitOn
      End With

      'New BwPrint
      With .BwPrint
        .IsLimitOn = source.BwPrint.IsLimitOn
        .IsPrint = source.BwPrint.IsPrint
        .Limit = source.BwPrint.Limit
      End With

      'New ColorPrint
      With .ColorPrint
        .IsLimitOn = source.ColorPrint.IsLimitOn
        .IsPrint = source.ColorPrint.IsPrint
        .Limit = source.ColorPrint.Limit
      End With

      'New ColorSend
      With .ColorSend
        .IsSend = source.ColorSend.IsSend
      End With

      'New FunctionLimit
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
        ' For a colour target, the three values are copied unchanged.
        If IsMonochrome = False Then
          .EnableCopy2 = source.FunctionLimit.EnableCopy2
          .EnablePrint2 = source.FunctionLimit.EnablePrint2
          .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
        Else
          'カラー機にモノクロ機を変換する場合、B1-4-01,B1-4-02,B1-4-03を利用 モード Monochromeの変換ルールを追加した（カラー_Black only → モノクロ_All）（2012/07/10)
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
        ' Scan and fax send are copied unchanged whatever IsMonochrome is.
        .EnableScan2 = source.FunctionLimit.EnableScan2
        .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
      End With

      'New BoxNumberLimit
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
  ''' TypeConterを変換する
  ''' </summary>
  ''' <history>
  ''' [981659]1.0メンテ取り込み 2011/07/05
  ''' </history>
  Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
    ' Callers pass Nothing, so each counter in the V72 lists is a new object.
    If dest Is Nothing Then
      dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
    End If
    With dest
      .CounterType = source.CounterType
      .Count = source.Count
    End With
    Return dest
  End Function

  ''' <summary>
  ''' SizeConter を変換する
  ''' </summary>
  ''' <history>
  ''' [981659]1.0メンテ取り込み 2011/07/05
  ''' </history>
  Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

    ' Callers pass Nothing, so each size counter is a new object holding the same size code and
    ' count.
    If dest Is Nothing Then
      dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
    End If
    With dest
      .SizeCode = source.SizeCode
      .Count = source.Count
    End With

    Return dest
  End Function
End Class
End Namespace
