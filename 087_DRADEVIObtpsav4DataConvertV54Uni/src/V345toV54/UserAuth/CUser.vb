' Converts user-authentication records from V345 to V54, either into a new collection or into
' selected entries of an existing one. ConvertItem does the per-user work. It rebuilds the user
' settings through ConvertAuthUserSetting, adds card data, counters, referral levels and twenty
' referral groups, and maps the edit flag. The application option passed in decides, inside
' ConvertAuthUserSetting, whether an enabled V345 function becomes "All" or "BlackOnly" in V54.
' Unlike the tracking conversion, destination slots here are chosen among Appended and Registered
' entries.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports v345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V345toV54.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Each source user becomes a new V54 user, in source order, because ConvertItem is given
        ''' Nothing as its destination.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v345.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

            Dim ret As New CUserInfoCollection()
            For Each sourceItem As v345.CUserInfo In sourceList
                ret.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return ret
        End Function

        Public Shared Function MoveCollection(ByVal sourceList As v345.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' Work is done only when intStartIndex is at most destList.Count - 1; otherwise
            ' nothing is touched and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                Dim i As Integer
                'destIndexListを作成する
                Dim destIndexList() As Integer = Nothing
                Dim destIndexListCount As Integer = 0
                ' Only destination entries flagged Appended or Registered become slots. The empty
                ' Case branches fall through to the code after the Select, while any other flag
                ' skips to the next index.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select

                    ' ReDim Preserve grows the array by one for each slot and keeps the indexes
                    ' already stored.
                    ReDim Preserve destIndexList(destIndexListCount)
                    destIndexList(destIndexListCount) = i
                    destIndexListCount += 1
                Next

                '移し替え
                Dim destIndex As Integer = 0
                ' Source entries flagged Appended, Registered or Modified fill the slots in order;
                ' any other flag is skipped without using a slot. Example: destination flags
                ' [Appended, Modified, Registered] from index 0 give slots {0, 2}. Source flags
                ' [Deleted, Registered, Appended, Modified] write the Registered entry into slot 0
                ' and the Appended entry into slot 2. The Modified entry then stops the loop, and
                ' 2 is returned.
                If destIndexListCount > 0 Then
                    For Each sourceItem As v345.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified
                                If destIndex >= destIndexListCount Then Exit For
                                ' The destination item is changed in place, so the returned
                                ' reference is not needed.
                                ConvertItem(sourceItem, destList.Item(destIndexList(destIndex)), oAppOption)
                                destIndex += 1

                            Case Else
                                Continue For
                        End Select
                    Next
                End If

                ' destIndex is the number of converted entries, and it never exceeds the number of
                ' slots.
                Return destIndex
            Else
                Return 0
            End If
        End Function

        Public Shared Function ConvertItem(ByVal source As v345.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo()
            Dim i As Integer
            With dest
                ' AuthUserSetting is replaced with a new object on every call. This must happen
                ' before the card data and referral settings below are written into it, or those
                ' values would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for users whose method equals "CardAuth"; for
                        ' any other method, dest's UserAuthData is left untouched. UserAuthData
                        ' itself is not created here, so it must already exist on dest.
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
                ' As with track counters, a missing source AuthCounter leaves dest's own counters
                ' in place. When present, the counters are rebuilt list by list in source order.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                ' ConvertAuthUserSetting does not copy the referral licence, so the level settings
                ' are copied here onto the setting built at the start of this call.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim newItem As CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are appended, each holding only its
                    ' number, whatever referral groups the source had. They go onto the list of
                    ' the new setting created at the start of this call.
                    For cnt As Integer = 1 To 20
                        newItem = New CUserReferLicenceGroup
                        newItem.ReferGroupNo = cnt.ToString()
                        .ReferGroupList.Add(newItem)
                    Next
                End With
                ' The edit flag is mapped across enum versions, and the counter-clear request is
                ' carried over unchanged.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the V54 user settings, creating dest when it is Nothing; because dest is ByRef, a
        ''' new object also reaches the caller's variable. Names, password and track fields are
        ''' copied directly, and nested settings are written into objects dest must already hold.
        ''' oAppOption is read only when one of the five functions with a "2" setting is enabled, so
        ''' it may be Nothing only if none of them is.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v345.Parameter.CAuthUserSetting, ByRef dest As Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New Parameter.CAuthUserSetting()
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
                ' SynchronizedTrack is "On" only when a track name came across; both Nothing and
                ' an empty name give "Off".
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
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
                    ' Print, print send, scan, copy and fax send each get a three-state value. The
                    ' value is "Off" when the function is disabled, and otherwise "All" or
                    ' "BlackOnly" depending on BulkFunctionConvertTrueIsColor. Example:
                    ' IsEnableCopy True with the option False gives EnableCopy2 = "BlackOnly".
                    ' Box, manual address input and scan to USB keep only their boolean.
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
                ' The limit settings are copied value for value; unlike the track conversion, no
                ' function limit is derived from them here.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint()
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

        Public Shared Function ConvertTypeCounter(ByVal source As v345.Parameter.CTypeCounter, ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
            If dest Is Nothing Then dest = New Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As v345.Parameter.CSizeCounter, ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
            If dest Is Nothing Then dest = New Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
