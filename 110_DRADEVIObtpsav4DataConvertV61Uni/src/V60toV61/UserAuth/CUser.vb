' Converts V60 user-authentication records into V61 records. CreateCollection builds a new V61
' list by passing each source user through ConvertItem. MoveCollection instead writes converted
' users into existing destination entries, starting from a given index. ConvertItem does the core
' work: it rebuilds the auth settings through ConvertAuthUserSetting, copies card-auth data, and
' rebuilds every counter list through ConvertTypeCounter and ConvertSizeCounter. It also appends
' twenty numbered refer groups. The monochrome flag is passed down and only changes values inside
' ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V60toV61.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

Namespace V60toV61.UserAuth
    Public Class CUser

#Region "Convert an object to another"

        ''' <summary>
        ''' Each source user becomes one new V61 entry, so the result has exactly as many items as
        ''' sourceList. A Nothing item adds a Nothing entry, because ConvertItem returns Nothing for
        ''' it. sourceList itself must not be Nothing, or the For Each throws.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection _
            , oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As DataObjectV61.Device.UserAuth.CUserInfoCollection

            Dim destList As New DataObjectV61.Device.UserAuth.CUserInfoCollection

            For Each item As CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Updates existing destination entries in place instead of appending, and returns how many
        ''' were updated. For example, take a destList of 5 items with intStartIndex 1, where items
        ''' 2 and 4 are Modified. The collected slots are {2,4}. The first qualifying source user is
        ''' converted into item 2 and the second into item 4. The loop then stops, and the method
        ''' returns 2. destList is passed ByRef, but only its items are changed, never the list
        ''' reference.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection _
            , ByRef destList As DataObjectV61.Device.UserAuth.CUserInfoCollection _
            , ByVal intStartIndex As Integer _
            , oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As Integer

            Dim i As Integer
            Dim intCount As Integer
            ' Holds the destination positions eligible for update, in ascending order. It stays
            ' Nothing when nothing qualifies.
            Dim intIndex() As Integer = Nothing
            intCount = 0
            Dim intCount1 As Integer = 0
            Dim sourceItem As CUserInfo

            With destList
                '''''''''''''Get target for update here '''''''''''''''
                '#3321 Remove EEditFlag.Delete condition
                '#29970 Add EEditFlag.Replace condition
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination items flagged Modified are kept as targets. Any other
                        ' flag skips the item.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Do Nothing
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Do Nothing
                            Case Else
                                Continue For
                        End Select

                        ' Grows the array by one slot per match, keeping the positions already
                        ' collected.
                        ReDim Preserve intIndex(intCount)
                        intIndex(intCount) = i
                        intCount = intCount + 1
                    Next

                    '''''''''''''Update here '''''''''''''''
                    If intCount > 0 Then
                        For Each sourceItem In sourceList
                            ' Only source users flagged Registered, Appended or Deleted use up a
                            ' target slot. Others are skipped without advancing intCount1.
                            Select Case sourceItem.EditFlag
                                Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                                    ' Once every collected slot is filled, any remaining
                                    ' qualifying source users are ignored.
                                    If intCount1 >= intCount Then Exit For
                                    ' Passing the existing destination item makes ConvertItem
                                    ' overwrite it in place. The return value is not needed.
                                    ConvertItem(sourceItem, .Item(intIndex(intCount1)), oAppOption, IsMonochrome)
                                    intCount1 = intCount1 + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The number of entries actually rewritten, which is never more than intCount.
            Return intCount1

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating one if none was
        ''' given, and returns it. source.AuthUserSetting is dereferenced without a check, so it
        ''' must be present. Any AuthUserSetting already on dest is replaced, because
        ''' ConvertAuthUserSetting is handed Nothing and builds a fresh one.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As CUserInfo _
            , ByVal dest As DataObjectV61.Device.UserAuth.CUserInfo _
            , oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As DataObjectV61.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.CUserInfo

            With dest
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then

                    With .UserAuthData
                        ' Card fields are copied only when the method is "CardAuth". For any other
                        ' method, dest.UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must run after the AuthUserSetting conversion above; otherwise
                            ' that fresh object would drop the card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With

                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is always built, discarding any counter already on
                    ' dest. Each source counter list is read by index, so none of them may be
                    ' Nothing.
                    .AuthCounter = New DataObjectV61.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        Dim i As Integer

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt element by element in source order. For example, a
                        ' source list of 3 type counters yields 3 new V61 counters.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Refer-level values are copied here, onto the setting produced by
                ' ConvertAuthUserSetting, which does not copy them itself.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim itemGroup As DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup

                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' Appends twenty groups numbered "1" through "20", with only ReferGroupNo set.
                    ' No source group data is read, and they are added after whatever the new
                    ' setting's ReferGroupList already holds.
                    For intCount As Integer = 1 To 20
                        itemGroup = New DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        itemGroup.ReferGroupNo = intCount.ToString
                        .ReferGroupList.Add(itemGroup)
                    Next

                End With

                ' The V60 edit flag is mapped to its V61 counterpart by the shared helper rather
                ' than copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the user's settings field by field. When dest is Nothing, a new object is
        ''' created, and because dest is ByRef the caller's variable receives it too. Each nested
        ''' part on source and dest (TotalPrint, BwPrint, FunctionLimit and so on) is dereferenced
        ''' directly, so it must exist.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting _
            , ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting _
            , oAppOption As CAppOption _
            , ByVal IsMonochrome As Boolean _
            ) As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting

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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '#2991 read Only Mono
                    If Not IsMonochrome Then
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
                    ' Scan and fax-send permissions are copied unchanged, whatever the monochrome
                    ' flag.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are carried over
                ' as-is.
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
        ''' Copies counter type and count. When dest is Nothing, a new counter is created and handed
        ''' back through the ByRef parameter as well.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As CTypeCounter _
            , ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter _
            ) As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies paper size code and count, creating dest when it is Nothing, in the same way as
        ''' ConvertTypeCounter.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As CSizeCounter _
            , ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter _
            ) As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
