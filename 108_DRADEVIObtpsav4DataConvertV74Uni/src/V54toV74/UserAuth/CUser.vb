' Converts user-authentication records from the V54 data objects into their V74 counterparts.
' CreateCollection builds a new V74 collection by passing each source user through ConvertItem.
' MoveCollection instead writes source users into existing destination entries chosen by their
' edit flags. ConvertItem fills one V74 user: it delegates the settings to ConvertAuthUserSetting
' and the counters to ConvertTypeCounter and ConvertSizeCounter, and copies card data and the
' refer settings itself. The IsMonochrome flag is passed down to ConvertAuthUserSetting, where it
' turns "BlackOnly" function permissions into "All"; every member is Shared and no state is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace V54toV74.UserAuth
    ''' <summary>
    ''' Stateless converter; callers use its Shared functions directly without creating an instance.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Returns a new collection with one converted entry per source user, in source order. An
        ''' empty source gives an empty collection. Passing Nothing as the destination makes
        ''' ConvertItem allocate each V74 user.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            Dim oDest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                oDest.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
            Next

            Return oDest
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of appending. The first pass
        ''' collects the indexes, from intStartIndex on, whose EditFlag is Changed or
        ''' OnErrorDuplicate. The second pass writes each source user flagged Appended, Registered
        ''' or Deleted into the next collected slot. The result is the number of slots written.
        ''' Example: intStartIndex 2, where qualifying slots are 2, 4 and 5, and five qualifying
        ''' source users gives writes to 2, 4 and 5 and returns 3. With only two qualifying source
        ''' users it returns 2 and slot 5 is left as it was.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As Integer

            ' Grows by one element per qualifying slot through ReDim Preserve, and stays Nothing
            ' when none qualify.
            Dim intIndex() As Integer = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0
            ' Serves both as the position of the next free slot in intIndex and as the count
            ' returned.
            Dim intDestIndex As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only the destination's flags are checked here; the source is not read until
                    ' slots are known.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Changed, EEditFlag.OnErrorDuplicate
                                ReDim Preserve intIndex(j)
                                intIndex(j) = i
                                j += 1
                        End Select
                    Next

                    ' Skipping the second pass when no slot qualified avoids indexing the
                    ' still-Nothing intIndex array.
                    If j > 0 Then
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' These are the V54 flag values, while the destination check above
                                ' uses the imported V74 EEditFlag.
                                Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended,
                                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered,
                                        DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every collected slot is filled, so any remaining
                                    ' qualifying source users are not converted.
                                    If intDestIndex >= j Then Exit For
                                    ' The return value is not needed because ConvertItem writes
                                    ' into the non-Nothing object it is given.
                                    ConvertItem(sourceItem, .Item(intIndex(intDestIndex)), oAppOption, IsMonochrome)
                                    intDestIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intDestIndex
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills the given dest, or a new V74
        ''' user when dest is Nothing, and returns that object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Passing Nothing means the destination always gets a fresh settings object, so
                ' settings on a reused MoveCollection entry are replaced, not merged. The card
                ' data and refer settings written below go into this new object, so this step must
                ' come first.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Auth data is copied only when the method is exactly "CardAuth". In any
                        ' other case the destination's UserAuthData keeps whatever it already
                        ' held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data comes from the source's AuthUserSetting, not from
                            ' UserAuthData, although it is copied only under the CardAuth
                            ' condition.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, the destination's AuthCounter is left untouched.
                ' Otherwise it is replaced by a new object and all five lists are rebuilt from
                ' scratch.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' A single index variable is reused by all five list loops below.
                        Dim i As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Nothing is passed so that every element becomes a new V74 counter,
                            ' not a shared reference.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies a size code
                        ' instead of a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is carried
                ' over here after that call.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Twenty groups numbered "1" to "20", stored as strings, are added to the new
                ' settings object's list. No source group data is read, so each group keeps only
                ' its number.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    For intLoop As Integer = 1 To 20
                        Dim group As New bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        group.ReferGroupNo = intLoop.ToString()
                        .ReferGroupList.Add(group)
                    Next
                End With

                ' V54 and V74 edit flags are different enums, so the value is mapped rather than
                ' assigned.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' dest is ByRef, so a caller passing a Nothing variable gets the new instance back through
        ''' it. ConvertItem passes a literal Nothing and relies on the return value. source and its
        ''' nested groups are read without Nothing checks, so they must be present.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting()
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

                ' Nested limit groups on dest are written member by member in place rather than
                ' replaced.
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

                ' Only the IsSend member of the colour-send setting is carried over.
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

                    ' For monochrome devices "BlackOnly" becomes "All", and any other value is
                    ' passed through. Example: EnableCopy2 "BlackOnly" becomes "All" when
                    ' IsMonochrome is True, but stays "BlackOnly" when it is False.
                    If IsMonochrome Then
                        ' BlackOnly → All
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
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                    ' The scan and fax-send permissions are copied as they are, whatever
                    ' IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With


                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' unchanged.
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
        ''' Copies the counter type and count. It allocates a new object when dest is Nothing, and
        ''' through ByRef that object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, but copies a size code together with its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function


    End Class
End Namespace
