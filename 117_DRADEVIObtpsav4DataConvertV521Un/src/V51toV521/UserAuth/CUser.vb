' Converts user-authentication data from the V51 data objects into the V521 ones. CreateCollection
' builds a fresh V521 collection, while MoveCollection writes converted items into existing
' destination entries that are flagged as edited. Both go through ConvertItem, which rebuilds the
' authentication settings with ConvertAuthUserSetting and the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag is passed down to
' ConvertAuthUserSetting, where it turns a "BlackOnly" limit on copy, print and print-send into
' "All".
Imports v51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports v521 = DRADEVIO.bt.psa.v4.DataObjectV521

Namespace V51toV521.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so each call works solely on its arguments.
    ''' </summary>
    Public Class CUser
#Region " Functions "
        ''' <summary>
        ''' Create
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As v51.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v521.Device.UserAuth.CUserInfoCollection

            Dim retList As New v521.Device.UserAuth.CUserInfoCollection

            For Each item As v51.Device.UserAuth.CUserInfo In sourceList
                ' Each item is converted into a new V521 object because no destination is passed,
                ' and the order of sourceList is kept; a Nothing item comes back as Nothing and is
                ' added as such.
                retList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return retList
        End Function

        ''' <summary>
        ''' Move
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        Public Shared Function MoveCollection(ByVal sourceList As v51.Device.UserAuth.CUserInfoCollection, ByRef destList As v521.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' Positions in destList, from intStartIndex on, whose entry is flagged Appended or
            ' Modified; these are the only slots MoveCollection writes to.
            Dim indexList As Integer() = Nothing
            Dim intEditIndex As Integer = 0
            ' Counts converted items and also points at the next slot to fill in indexList; New
            ' Integer starts it at 0.
            Dim intConvertNum As New Integer
            With destList
                ' The scan runs only when intStartIndex is at most the last index; otherwise nothing
                ' is converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For intDestCnt As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intDestCnt).EditFlag
                            Case v521.Device.Common.CEnumDefine.EEditFlag.Appended, v521.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one for each matching entry, so indexList
                                ' holds exactly intEditIndex positions in ascending order.
                                ReDim Preserve indexList(intEditIndex)
                                indexList(intEditIndex) = intDestCnt
                                intEditIndex += 1
                            Case Else
                                Continue For
                        End Select
                    Next

                    If intEditIndex > 0 Then
                        ' Flagged source items are paired in order with the collected slots, so
                        ' the n-th flagged source item overwrites destList at indexList(n).
                        ' Example: slots {1, 2} and source flags Modified, another flag, Deleted,
                        ' Appended put the Modified item into destList(1) and the Deleted item
                        ' into destList(2), then stop at the Appended item and return 2.
                        For Each srcItem As v51.Device.UserAuth.CUserInfo In sourceList
                            Select Case srcItem.EditFlag
                                Case v51.Device.Common.CEnumDefine.EEditFlag.Appended, v51.Device.Common.CEnumDefine.EEditFlag.Deleted, v51.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so surplus
                                    ' flagged source items are ignored.
                                    If intConvertNum >= intEditIndex Then Exit For
                                    ' The existing destination object is passed in and
                                    ' overwritten, so the value ConvertItem returns is not needed
                                    ' here.
                                    ConvertItem(srcItem, .Item(indexList(intConvertNum)), oAppOption, IsMonochrome)
                                    intConvertNum += 1

                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of destination entries overwritten; also 0 when no destination entry is
            ' flagged or no source item carries an edit flag.
            Return intConvertNum
        End Function

        ''' <summary>
        ''' CUserInfo
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertItem(ByVal source As v51.Device.UserAuth.CUserInfo, ByVal dest As v521.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v521.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves any given dest untouched.
            If source Is Nothing Then Return Nothing
            ' Without a destination a new V521 object is filled and returned; otherwise the given
            ' object is overwritten and returned.
            If dest Is Nothing Then dest = New v521.Device.UserAuth.CUserInfo

            With dest
                ' AuthUserSetting is always replaced by a newly built object because Nothing is
                ' passed as its destination; the card and ReferLicence steps below write into this
                ' new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then
                    With dest.UserAuthData
                        ' Card data is copied only for the "CardAuth" method; any other method
                        ' leaves dest.UserAuthData as it was. The With block needs
                        ' dest.UserAuthData to be non-Nothing.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is taken from the source's AuthUserSetting, not from
                            ' UserAuthData, and lands in the AuthUserSetting built above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counters the destination's AuthCounter is left untouched;
                ' otherwise it is replaced by a fresh object.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New v521.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoop As Integer = 0


                        ' Each counter list is rebuilt from empty and filled entry by entry in
                        ' source order, so it ends with the same number of entries as the source
                        ' list.
                        .TotalCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        .CopyCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        .PrintCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        .ScanFaxCounterList = New v521.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        .TotalSizeCounterList = New v521.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level and its
                ' enable flag are carried over here into the new AuthUserSetting.
                Dim dest_CUserReferLevelSetting As v521.Device.UserAuth.Parameter.CUserReferLevelSetting = .AuthUserSetting.ReferLicence.ReferLevelSetting
                dest_CUserReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                dest_CUserReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                Dim dest_CUserReferGroupSetting As v521.Device.UserAuth.Parameter.CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty group entries numbered "1" to "20" are appended; only the numbers are set
                ' and no group data is read from the source.
                For loop1 As Integer = 1 To 20
                    Dim newItem As New v521.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    newItem.ReferGroupNo = loop1.ToString()

                    dest_CUserReferGroupSetting.ReferGroupList.Add(newItem)

                Next loop1

                ' The V51 edit flag is mapped to the V521 enum through the shared CCommon helper
                ' rather than copied.
                .EditFlag = v4.DataConvertV521.UnityToUnity.V51toV521.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v51.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v521.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                        ByVal IsMonochrome As Boolean) As v521.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a newly created object also reaches the caller through the
            ' argument; ConvertItem passes Nothing and uses the return value.
            If dest Is Nothing Then dest = New v521.Device.UserAuth.Parameter.CAuthUserSetting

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

                ' SynchronizedTrack is derived rather than copied: a non-empty TrackName gives
                ' "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' FunctionLimit and the limit objects below are written in place rather than
                ' created, so each must already exist on dest.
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
                    ' On monochrome devices a "BlackOnly" value for copy, print or print-send is
                    ' widened to "All", and every other value is copied as is. For example,
                    ' EnablePrint2 "BlackOnly" becomes "All" with IsMonochrome True and stays
                    ' "BlackOnly" with IsMonochrome False.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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
                    ' Scan and fax-send values are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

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
        ''' Copies counter type and count; a supplied dest is overwritten and also returned,
        ''' otherwise a new counter is created.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v51.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v521.Device.UserAuth.Parameter.CTypeCounter) As v521.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v521.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, with SizeCode taking the place of the counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v51.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v521.Device.UserAuth.Parameter.CSizeCounter) As v521.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v521.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region
    End Class

End Namespace
