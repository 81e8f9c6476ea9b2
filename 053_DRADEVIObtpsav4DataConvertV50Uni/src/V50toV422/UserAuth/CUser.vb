' Converts user-authentication records from the V50 data-object model into the V422 model.
' CreateCollection builds a new V422 collection with one converted user per source user.
' MoveCollection instead writes converted users into existing destination entries that are free
' (NotRegistered or Deleted), starting at a given index. Both pass each user through ConvertItem,
' which uses ConvertAuthUserSetting for the settings and ConvertTypeCounter and ConvertSizeCounter
' for the counters. Each converter fills the destination object it is given, or creates one when
' given Nothing, and returns it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV422.UserAuth
	''' <summary>
	''' convert to  (Unity)d to (Unity)bp  class.
	''' </summary>
	''' 
	Public Class CUser
        ''' <summary>
        ''' Create instance of CUserInfoCollection and convert object [CUserInfoCollection]  to  [CUserInfoCollection] 
        ''' </summary>
        ''' <param name="sourceList">obect CuserInfoCollection for (unity)</param>
        ''' <returns>
        ''' Instance of  CuserInfoCollection for (unity)bp  class.
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection
            ' The result has one entry per source entry in source order; a Nothing entry in
            ' sourceList adds Nothing, because ConvertItem returns Nothing for it.
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection()
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V422 user
                ' for every source item.
                ret.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Convert object [CuserInfoCollection]  to  [CuserInfoCollection] 
        ''' </summary>
        ''' <param name="sourceList">obect CuserInfoCollection for (unity).</param>
        ''' <param name="destList">obect CuserInfoCollection for (unity).</param>
        ''' <returns>
        ''' Number of converted items.
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' idxDest walks the destination, cntAdd counts free slots found, and arySkippedIndex
            ' collects those slot indices in ascending order.
            Dim idxDest As Integer
            Dim cntAdd As Integer
            Dim arySkippedIndex() As Integer = Nothing
            cntAdd = 0

            ' cntTarget counts source users actually written into slots and is the value returned.
            Dim cntTarget As Integer = 0
            With destList
                ' Slots are filled only when intStartIndex lies at or before the last index of destList.
                ' Otherwise nothing is converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For idxDest = intStartIndex To .Count - 1
                        ' The NotRegistered and Deleted cases are deliberately empty, so they fall
                        ' through to record the slot; every other flag skips the entry via
                        ' Continue For.
                        Select Case destList(idxDest).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one with ReDim Preserve, keeping earlier indices; for
                        ' example, with intStartIndex 1 and free flags at indices 1 and 3, it ends
                        ' as {1, 3} with cntAdd 2.
                        ReDim Preserve arySkippedIndex(cntAdd)
                        arySkippedIndex(cntAdd) = idxDest
                        cntAdd = cntAdd + 1
                    Next idxDest

                    ' Without free slots arySkippedIndex is still Nothing, so this guard also
                    ' keeps it from being indexed.
                    If cntAdd > 0 Then
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                            ' Only source users flagged NotRegistered, Modified or Appended are
                            ' moved; any other flag is passed over without using up a slot.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Stops once every free slot is used, so surplus eligible
                                    ' users are not converted; with 3 eligible users and slots {1,
                                    ' 3}, the first two land at 1 and 3 and the third is dropped.
                                    If cntTarget >= cntAdd Then
                                        Exit For
                                    End If
                                    ' The existing destination object is converted in place, so
                                    ' the returned reference is not needed; slots are filled in
                                    ' the order the eligible source users appear.
                                    ConvertItem(item, destList(arySkippedIndex(cntTarget)), oAppOption)
                                    cntTarget = cntTarget + 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' Returns 0 when intStartIndex is past the last destination index or no free slot
            ' exists; otherwise the smaller of the free-slot count and the eligible-user count.
            Return cntTarget
        End Function

        ''' <summary>
        ''' class Converting Function for CuserInfo.
        ''' </summary>
        ''' <param name="source">CuserInfo instance of Unity.</param>
        ''' <returns>
        ''' Instance of CuserInfo of (bp) .
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing and leaves any supplied destination untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' MoveCollection supplies an existing entry to overwrite; CreateCollection supplies
            ' Nothing, so a new user is made here.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CUserInfo
            End If

            Dim idxTypeCounter As Integer
            Dim idx As Integer
            Dim refLvGr As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With dest

                ' Nothing is passed as the target, so AuthUserSetting is always replaced by a new
                ' object and any settings already on a reused destination are discarded; this must
                ' run before the card data and ReferLicence writes below, which go into this new
                ' object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' Authentication data is copied only when the source has it and its method is
                ' exactly "CardAuth"; otherwise dest.UserAuthData keeps whatever values the
                ' destination already had.
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no AuthCounter, the destination's existing AuthCounter is
                ' left as it was rather than cleared.
                If Not (source.AuthCounter Is Nothing) Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        idxTypeCounter = 0

                        ' Each of the five counter lists is rebuilt from scratch and filled entry
                        ' by entry in source order, so each destination list ends with the same
                        ' count as its source list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTypeCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idxTypeCounter), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTypeCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idxTypeCounter), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTypeCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idxTypeCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTypeCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idxTypeCounter), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For idxTypeCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idxTypeCounter), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not touch ReferLicence, so the refer-level enable
                ' flag and level are copied here onto the new setting.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are generated rather than read from the
                    ' source, and each is added to the ReferGroupList that the new AuthUserSetting
                    ' already holds.
                    For idx = 1 To 20
                        refLvGr = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refLvGr.ReferGroupNo = idx.ToString()
                        .ReferGroupList.Add(refLvGr)
                    Next
                End With
                ' The V50 edit flag is mapped to its V422 counterpart by the shared GetEditFlag
                ' helper, so MoveCollection's flag filtering and this result use the same states.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV422.Common.CCommon.GetEditFlag(source.EditFlag)
                'utility clear'
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' class Converting Function for CUserAuthSetting.
        ''' </summary>
        ''' <param name="source">CUserAuthSetting instance of unity.</param>
        ''' <param name="dest">CUserAuthSetting instance of Unity.</param>
        ''' <returns>
        ''' Instance of CUserAuthSetting of (Unity) .
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller's variable receives the newly created setting;
            ' ConvertItem passes a literal Nothing and uses the return value instead.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Identity, password, tracking and account-stop fields are copied straight across
                ' with no mapping.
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
                'TotalPrint'
                With .TotalPrint
                    ' The total print limit and whether it is enforced are copied as a pair, so a
                    ' limit value is never carried over without its on/off state.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'BWPrint'
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'ColorPrint'
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'ColorSend'
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'FunctionLimit'
                With .FunctionLimit
                    ' The print, print-send, copy, scan and fax-send flags copied here are
                    ' overwritten just below from the string-valued settings, so only the other
                    ' flags keep the source booleans.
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
                    With source.FunctionLimit
                        ' Change for Print Cmd 
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If
                        ' Change for Copy, Scan ,  FAX cmd
                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If
                        ' Colour send, colour print and black-and-white print are forced on here,
                        ' overriding the IsSend and IsPrint values copied earlier from the source.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With
                'BoxNumberLimit'
                With .BoxNumberLimit
                    ' Both the boolean and value forms of the box-number limit are copied, so the
                    ' two representations stay consistent with the source.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' class Converting Function for CTypeCounter.
        ''' </summary>
        ''' <param name="source">CTypeCounter instance of Unity.</param>
        ''' <param name="dest">CTypeCounter instance of Unity.</param>
        ''' <returns>
        ''' Instance of CTypeCounter of (Unity) .
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef and ConvertItem always passes Nothing, so each counter entry becomes a
            ' new object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' The counter category and its count are copied unchanged, so totals match the
                ' source entry for entry.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' class Converting Function for CSizeCounter.
        ''' </summary>
        ''' <param name="source">CSizeCounter instance of Unity.</param>
        ''' <param name="dest">CSizeCounter instance of Unity.</param>
        ''' <returns>
        ''' Instance of CSizeCounter of (Unity) .
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            ' As with type counters, a new size counter is created whenever no destination is
            ' supplied.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The paper-size code and its count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
