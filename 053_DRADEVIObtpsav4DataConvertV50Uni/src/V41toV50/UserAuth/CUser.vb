' Converts V41 user-authentication records into their V50 form, either into a new collection or by
' overwriting selected entries of an existing one. CreateCollection and MoveCollection both pass
' each source item to ConvertItem. ConvertItem fills a V50 user one group of fields at a time. It
' hands the auth setting to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption passed down decides whether an enabled V41 function becomes
' "All" or "BlackOnly" in V50. Every method is Shared and keeps no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V41toV50.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Builds a new V50 collection with one converted entry per source item, in source order.
        ''' Nothing is passed as the destination, so every entry is a newly created object.
        ''' ConvertItem returns Nothing for a Nothing source, so such an element adds Nothing to the
        ''' result.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV50.Device.UserAuth.CUserInfoCollection()

            For Each source As DataObjectV41.Device.UserAuth.CUserInfo In sourceList
                destList.Add(UserAuth.CUser.ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites, in place, the V50 entries from intStartIndex onward whose flag is Appended
        ''' or Modified. They are paired in order with V41 items flagged Registered, Appended or
        ''' Modified, and the count of entries written is returned. Example: with five entries,
        ''' start 2, and flags Appended, none, Modified at indexes 2 to 4, the slots are [2, 4].
        ''' With three qualifying sources, the first goes to entry 2, the second to entry 4, the
        ''' third is ignored, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As Integer
            ' Stays Nothing until a matching destination entry is found, and grows by exactly one
            ' slot per match.
            Dim addAndReplaceIndexList As Integer() = Nothing
            Dim addAndReplaceCount As Integer = 0
            Dim num As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is beyond the last
                ' index, because the test is less than or equal to Count - 1.
                If intStartIndex <= (.Count - 1) Then
                    For idx As Integer = intStartIndex To (.Count - 1)
                        Select Case .Item(idx).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve with upper bound addAndReplaceCount makes the
                                ' array one element longer while keeping the indexes already
                                ' stored.
                                ReDim Preserve addAndReplaceIndexList(addAndReplaceCount)
                                addAndReplaceIndexList(addAndReplaceCount) = idx
                                addAndReplaceCount += 1
                        End Select
                    Next

                    ' Guards the source loop so the still-Nothing index array is never read when
                    ' no destination entry qualified.
                    If addAndReplaceCount > 0 Then

                        For Each source As DataObjectV41.Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Stops once every collected slot is filled, so extra
                                    ' qualifying sources are skipped. If fewer sources qualify,
                                    ' the remaining slots keep their old contents.
                                    If num >= addAndReplaceCount Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' returned reference is not needed.
                                    UserAuth.CUser.ConvertItem(source, destList(addAndReplaceIndexList(num)), oAppOption)
                                    num += 1
                            End Select
                        Next

                    End If
                End If
            End With

            Return num
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills the given dest, or a new object
        ''' when dest is Nothing, and returns that same instance.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CUserInfo()
            End If

            With dest

                ' Nothing is passed as the destination, so a freshly converted setting always
                ' replaces whatever AuthUserSetting dest already had. The card and refer-licence
                ' writes below land on this new object, so this assignment must come first.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is carried over only for the "CardAuth" method. For any other
                        ' method, the V50 UserAuthData keeps whatever dest already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The full dest path is spelled out because the enclosing With points
                            ' at UserAuthData, not at the user.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a source counter, dest.AuthCounter is left as it was, so a reused
                ' destination keeps its earlier counters.
                If source.AuthCounter IsNot Nothing Then

                    ' A new counter object replaces any existing one, so counts are copied, never
                    ' added to previous values.
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'TotalCounterListについて
                        Dim idx As Integer = 0

                        ' Each list is rebuilt in source order. For an empty source list the loop
                        ' bound is -1, so the loop body never runs and the list stays empty.
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()

                        For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, since they carry a size
                        ' code instead of a counter type.
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                        Next
                    End With

                End If

                ' Refer-level values come straight from the V41 setting and are written into the
                ' setting created by ConvertAuthUserSetting above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim vUserReferLicenceGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are always appended, regardless of any
                    ' group data in the source. ReferGroupNo is stored as a string.
                    For groupIdx As Integer = 1 To 20
                        vUserReferLicenceGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        vUserReferLicenceGroup.ReferGroupNo = groupIdx.ToString
                        .ReferGroupList.Add(vUserReferLicenceGroup)
                    Next
                End With

                ' The V41 edit flag is translated to the V50 enum by the shared Common helper, not
                ' copied by value.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
        ''' through it as well as through the return value. Only FunctionLimit reads oAppOption.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting()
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
                ' SynchronizedTrack is derived, not copied: "On" for any non-empty track name, and
                ' "Off" for Nothing or "".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                'システム設定による機能設定 
                With .FunctionLimit
                    'SoftwareSWitchから状態が取得可能となるため
                    'FunctionLimitの値そのままコピー

                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser


                    ' Each of the five functions maps the same way: False gives "Off", and True
                    ' gives "All" when BulkFunctionConvertTrueIsColor is set, else "BlackOnly".
                    ' Example: print enabled with the option off gives EnablePrint2 = "BlackOnly".
                    ' The other flags above have no second setting and are copied as they are.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                'ジョブ別機能設定
                'トータルプリント枚数
                With .TotalPrint
                    ' Per-job limits are copied field by field into the matching V50 groups, with
                    ' no range or unit change.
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
                    ' Both pairs of box-limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' copied independently, so any mismatch in the source carries over.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. A Nothing dest is replaced with a new object, which
        ''' is also handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, but keyed by size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class

End Namespace
