' Converts user authentication records from V422 to V60 objects. CreateCollection builds a new V60
' collection, and MoveCollection overwrites existing V60 entries flagged Modified or Appended.
' Both hand each user to ConvertItem, which builds the settings through ConvertAuthUserSetting and
' the usage counters through ConvertTypeCounter and ConvertSizeCounter. The app option is passed
' down only to ConvertAuthUserSetting, where it decides whether an enabled print, print send,
' scan, copy or fax send function becomes "All" or "BlackOnly".
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter


Namespace V422toV60.UserAuth
    ''' <summary>
    ''' Converts user authentication records from the V422 data objects to the V60 ones, one user at
    ''' a time or as whole collections.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Every source user is converted with no filtering, so the result has one entry per source
        ''' user, in the same order. For a Nothing item, ConvertItem returns Nothing, and that
        ''' Nothing is what gets passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV60.Device.UserAuth.CUserInfoCollection
            Dim ItemList As New DataObjectV60.Device.UserAuth.CUserInfoCollection

            For Each item As CUserInfo In sourceList
                ItemList.Add(UserAuth.CUser.ConvertItem(item, Nothing, oAppOption))
            Next item

            Return ItemList

        End Function

        ''' <summary>
        ''' Overwrites in place the destList entries from intStartIndex on whose flag is Modified or
        ''' Appended, pairing them in order with source users. There is no send-mode check here. For
        ''' example, with start 0 and entries 1 and 3 flagged Modified, intIndexList is {1, 3}; if
        ''' only one source user qualifies, entry 1 is overwritten, entry 3 keeps its data, and 1 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim intIndexList As Integer() = Nothing
            Dim intCurrentIndex As Integer = 0
            Dim intCheck As Integer = 0

            With destList
                ' Nothing is changed when intStartIndex is past the last index. For example, with 5
                ' entries the start must be 4 or lower, otherwise 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For intCount As Integer = intStartIndex To .Count - 1
                        Select Case (.Item(intCount).EditFlag)
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve grows the list one slot per match, so it stays
                                ' Nothing until a match is found, and the intCurrentIndex > 0 test
                                ' below guards every read of it.
                                ReDim Preserve intIndexList(intCurrentIndex)
                                intIndexList(intCurrentIndex) = intCount
                                intCurrentIndex += 1
                        End Select
                    Next intCount

                    If intCurrentIndex > 0 Then
                        For Each item As CUserInfo In sourceList
                            Select Case item.EditFlag
                                ' Each source user with one of these flags takes the next
                                ' collected position in order; those left over once the
                                ' intCurrentIndex positions are used are not moved.
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                    If intCheck >= intCurrentIndex Then Exit For
                                    ' The existing V60 item is updated in place, so the return
                                    ' value is not needed. That item's AuthUserSetting is replaced
                                    ' by a new object, and its AuthCounter is replaced too when
                                    ' the source has one.
                                    ConvertItem(item, .Item(intIndexList(intCheck)), oAppOption)
                                    intCheck += 1
                            End Select
                        Next item
                    End If
                End If
            End With

            Return intCheck

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing. Because dest is ByVal, a new object reaches the caller only through the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DataObjectV60.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV60.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.CUserInfo

            ' AuthUserSetting is always rebuilt as a new object rather than filled in place. This
            ' step must come before the card and reference-licence steps below, which write into
            ' that new object. source.AuthUserSetting must not be Nothing here.
            dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With dest.UserAuthData
                    ' Card data is copied only when the method is exactly "CardAuth". For any
                    ' other method, or when UserAuthData is Nothing, dest.UserAuthData is left as
                    ' it was; it must exist only in the card case.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData goes onto the AuthUserSetting made above, so it is kept
                        ' only because this line runs after that step.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has a counter, dest gets a new one whose five lists are rebuilt
            ' entry by entry from the source lists. Without a source counter, dest.AuthCounter is
            ' left untouched, so an entry reused by MoveCollection keeps its old counter.
            If Not source.AuthCounter Is Nothing Then

                Dim intCount As Integer

                dest.AuthCounter = New DataObjectV60.Device.UserAuth.Parameter.CAuthCounter
                With dest.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    intCount = 0
                    .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each source counter list must exist; an empty list simply gives an empty V60
                    ' list. Every counter is converted with Nothing, so each one is a new object.
                    For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                    Next
                    .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                    Next
                    .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                    Next

                End With
            End If

            ' Ver4.2.1からVer.6.9 の項番15-5変更の中で、Excelの初期値を入れる事となった
            With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Only the level switch and the level come from the source, and
                ' source.AuthUserSetting.ReferLicence must not be Nothing.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty groups numbered "1" to "20" are appended to whatever ReferGroupList the
                ' new AuthUserSetting already holds; nothing is taken from the source's group
                ' settings.
                For i As Integer = 1 To 20
                    Dim x As New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    x.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(x)
                Next

            End With

            ' The edit flag is translated from the V422 enum to the V60 enum, not copied as a raw
            ' value.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            dest.IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest

        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing (written back through ByRef), field by
        ''' field from source. It also turns the five on/off function limits into the V60 text
        ''' levels.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' This reads the TrackName that was just copied into dest, so it must come after
                ' that copy. For example, "A" gives "On", while Nothing or "" gives "Off".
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
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' An enabled function maps to "All" when
                    ' oAppOption.BulkFunctionConvertTrueIsColor is True and to "BlackOnly"
                    ' otherwise, and a disabled one maps to "Off". oAppOption is read only in
                    ' these True branches, so it may be Nothing only when all five flags are
                    ' False. For example, IsEnableCopy True with the option False gives
                    ' EnableCopy2 "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        .EnablePrint2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        .EnablePrintSend2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If


                    If source.FunctionLimit.IsEnableCopy = True Then
                        .EnableCopy2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If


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
                ' Both limit pairs are copied as they are: IsLimitOn with Limit, and LimitOn with
                ' LimitValue.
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
        ''' Copies the type and count into dest, or into a new object when dest is Nothing, which
        ''' ByRef writes back to a variable the caller passed. ConvertItem always passes Nothing, so
        ''' each call makes a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function


        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, but for size counters; ConvertItem uses
        ''' it only for TotalSizeCounterList.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            '内容がNothingかどうかを見るように変更
            If dest Is Nothing Then dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function
    End Class
End Namespace
