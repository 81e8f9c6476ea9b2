' Converts user authentication records from the V41 data objects into their V66 counterparts.
' CreateCollection builds a fresh V66 list by running ConvertItem on every source entry.
' MoveCollection instead writes source entries into existing V66 entries marked Deleted, starting
' from a given index. ConvertItem copies one user, handing the setting block to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' CAppOption passed down through these calls matters only in ConvertAuthUserSetting, where its
' BulkFunctionConvertTrueIsColor flag decides how boolean function limits become three-state
' values.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV66.UserAuth
    ''' <summary>
    ''' Only holds shared conversion functions, so nothing is kept between calls.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Returns a new list in source order, with one V66 entry per V41 entry, so an empty source
        ''' gives an empty list. ConvertItem returns Nothing for a Nothing source entry, so such an
        ''' entry is added as Nothing rather than skipped.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo
            For Each item In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V66 object for each
                ' entry.
                destList.Add(CUser.ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses slots in destList instead of appending to it. First it collects the entries from
        ''' intStartIndex onward whose EditFlag is Deleted, then it fills them in order with
        ''' converted Appended or Registered source entries, and returns how many were written.
        ''' Example: with five dest entries, start 1, and entries 2 and 4 Deleted, three Appended
        ''' source entries put the first into entry 2 and the second into entry 4; the third ends
        ''' the loop and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim intIndexArray() As Integer = Nothing
            Dim intAddCount As Integer = 0
            Dim intIndex As Integer = 0
            With destList
                ' A start index past the last entry skips all work, and the function returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'データあり
                            Case Else
                                'それ以外（データなし）
                                Continue For
                        End Select
                        ' The index array grows by one for each usable slot, so intAddCount always
                        ' equals its length.
                        ReDim Preserve intIndexArray(intAddCount)
                        intIndexArray(intAddCount) = i
                        intAddCount += 1
                    Next
                    '更新と削除の数を確認
                    If intAddCount > 0 Then
                        Dim item As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo
                        ' Source entries are visited in order, and entries with any other edit
                        ' flag are passed over without using a slot.
                        For Each item In sourceList
                            Select Case item.EditFlag
                                ' Only Add, None and Type items are moved, and each uses the next
                                ' collected slot. Once every slot is filled, the remaining items
                                ' are not moved.
                                Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Registered
                                    'データなし（追加・削除・処理なし）
                                    If intIndex >= intAddCount Then Exit For
                                    ' The existing dest object is passed in, so ConvertItem
                                    ' overwrites it in place and its return value is not needed;
                                    ' intIndex then counts the slots used.
                                    CUser.ConvertItem(item, .Item(intIndexArray(intIndex)), oAppOption)
                                    intIndex += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With
            ' intIndex never exceeds intAddCount, because the loop exits as soon as every
            ' collected slot has been used.
            Return intIndex
        End Function

        ''' <summary>
        ''' Copies one user into dest, creating dest when it is Nothing, and returns it; a Nothing
        ''' source returns Nothing and leaves dest untouched. When dest already exists, its
        ''' AuthUserSetting is always replaced by a new object, and its AuthCounter is replaced
        ''' whenever the source has one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
            End If
            Dim i As Integer
            Dim j As Integer
            Dim objGroup As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' Must run before the card block below, which writes CardAuthData into the setting
                ' object created here; running it afterwards would discard that value.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    '追加で認証デバイスを選択するとここがCardAuthDataになる
                    With .UserAuthData
                        ' Authentication data is carried over only for card authentication; for
                        ' any other method, dest.UserAuthData keeps whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is taken from the source setting block, not from
                            ' UserAuthData, and is set on the freshly converted setting.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' If the source counter is Nothing, dest.AuthCounter keeps its existing value.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        ' Each counter list is rebuilt from scratch with converted copies in the
                        ' same order, so an empty source list gives an empty V66 list.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next


                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next


                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next


                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through their own converter because they carry a size
                        ' code instead of a counter type.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next


                    End With
                End If

                '説明書参照レベルの設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Written into the setting object created by ConvertAuthUserSetting, so this
                    ' must come after that call.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '説明書参照グループの設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" through "20" as strings, taking nothing
                    ' from the source's group setting. The groups are added to whatever
                    ' ReferGroupList holds at this point.
                    For j = 1 To 20
                        objGroup = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objGroup.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(objGroup)
                    Next
                End With

                ' The edit flag goes through the shared helper rather than being assigned
                ' directly, because the V41 and V66 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the V41 setting block into dest, allocating it when it is Nothing; because dest
        ''' is ByRef, the caller's variable is then set to the new object. The nested blocks, from
        ''' FunctionLimit through BoxNumberLimit, are written into dest's existing sub-objects
        ''' rather than replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' SynchronizedTrack is derived rather than copied: a TrackName of "A" gives "On",
                ' while Nothing or an empty name gives "Off". The test reads the value already
                ' copied onto dest above.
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
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' Each of these five limits also gets a three-state string. False always gives
                    ' "Off". True gives "All" when BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise. Example: IsEnableCopy True with the option off gives
                    ' EnableCopy2 "BlackOnly".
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

                With .TotalPrint
                    ' Limit values are copied as they are, with no range check or conversion.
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
        ''' Copies the counter type and count. dest is allocated when it is Nothing and, being
        ''' ByRef, replaces the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count instead.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
