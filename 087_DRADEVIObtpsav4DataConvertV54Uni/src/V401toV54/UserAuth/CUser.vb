' Converts V401 user-authentication records into V54 records. An application option decides how
' enabled print, scan, copy and fax functions map to the colour-aware V54 settings.
' CreateCollection builds a new collection by passing every source record through ConvertItem.
' MoveCollection instead overwrites pending Appended or Modified entries already present in a V54
' collection. ConvertItem first builds the auth settings through ConvertAuthUserSetting, then adds
' card data, counters and refer settings to that new object, so its steps must keep this order.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter


Namespace V401toV54.UserAuth
''' <summary>
''' The class has only shared functions and no fields, so calls need no instance and share no state.
''' </summary>
Public Class CUser

    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection _
                                             , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                            ) As DataObjectV54.Device.UserAuth.CUserInfoCollection
        Dim destList As DataObjectV54.Device.UserAuth.CUserInfoCollection = New DataObjectV54.Device.UserAuth.CUserInfoCollection()
        For Each source As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
            ' Every source record is converted, with no filtering. A Nothing record in sourceList
            ' would add Nothing, since ConvertItem returns Nothing for it.
            Call destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next
        Return destList
    End Function

    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection _
                                    , ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection _
                                    , ByVal intStartIndex As Integer _
                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                   ) As Integer

        Dim intCount As Integer
        Dim index As Integer
        index = 0
        intCount = 0
        Dim array() As Integer = Nothing
        With destList
            ' When intStartIndex is past the last index, including when destList is empty, nothing
            ' is scanned and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        ' Destination entries from intStartIndex onward flagged Appended or
                        ' Modified are recorded as slots. array grows by one element per slot, so
                        ' index ends up equal to its length.
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve array(index)
                            array(index) = i
                            index += 1
                    End Select
                Next

                If index > 0 Then
                    For Each source As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            ' Source records flagged Appended, Registered or Modified fill the
                            ' slots in order, with no send-mode or other filter. Example: with
                            ' slots 0 and 2 and three qualifying records, the first goes into 0,
                            ' the second into 2, and the loop stops before the third, returning 2.
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered _
                            , DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified

                                If intCount >= index Then Exit For
                                ' The slot entry is not Nothing, so ConvertItem overwrites it in
                                ' place and its return value is discarded.
                                Call ConvertItem(source, .Item(array(intCount)), oAppOption)
                                intCount += 1
                            Case Else
                        End Select
                    Next
                End If

            End If
        End With

        ' This is the number of slots actually overwritten. It is fewer than the slots found when
        ' qualifying sources run out.
        Return intCount
    End Function

    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo _
                            , ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo _
                            , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                            ) As DataObjectV54.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing and leaves dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' dest is ByVal here, so a newly created object reaches the caller only through the return
        ' value.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' AuthUserSetting is always replaced with a freshly converted object, discarding
            ' whatever dest held. Every later write to dest.AuthUserSetting in this method goes
            ' into this new object, so this assignment must come first.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            '^^^ 2011/03/11 cor.start ヘルプで「ユーザー認証アカウント初期化」に設定された項目をクリアする仕様更新
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' User auth data is copied only for card authentication; with any other method
                    ' dest keeps its existing UserAuthData values. The card data is also copied
                    ' into the AuthUserSetting built above, because ConvertAuthUserSetting does
                    ' not set it.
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
            '^^^ 2011/03/11 cor.end

            If Not source.AuthCounter Is Nothing Then

                ' A new counter object replaces the one on dest only when source has one; when the
                ' source counter is Nothing, dest keeps its existing counters. Each source counter
                ' list must be non-null, since its Count is read.
                .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim idx As Integer = 0

                    .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Each list is rebuilt from new V54 counters, so the result shares no
                        ' counter objects with the source.
                        Call .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        Call .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        Call .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()

                    For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                    Next
                End With
            End If

            'ユーザー認証の権限設定 
            With .AuthUserSetting.ReferLicence.ReferLevelSetting

                ' The refer-level pair is copied here because ConvertAuthUserSetting does not
                ' touch ReferLicence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

            End With

            'グループ 
            '^^^ 2012/03/05 cor start 作成時と更新時が同じ件数だ。件はデバイスの性能違いを吸収するため
            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                Dim dwCount As Integer
                Dim objGroup As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' This always adds 20 groups numbered "1" to "20", setting only ReferGroupNo,
                ' whatever the source holds. AuthUserSetting was just replaced, so these groups
                ' are not added on top of a list left by an earlier conversion into the same dest.
                For dwCount = 1 To 20
                    objGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objGroup.ReferGroupNo = dwCount.ToString()
                    .ReferGroupList.Add(objGroup)
                Next

            End With
            '^^^ 2012/03/05 cor end

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        ' Returns dest, which is either the object passed in or the one created above.
        Return dest

    End Function

    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting _
                                    , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting _
                                    , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                    ) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so an object created here also lands in the caller's variable.
        ' ConvertItem passes Nothing and uses the return value.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting()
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
            ' MFPM設定
            If Not String.IsNullOrEmpty(.TrackName) Then
                ' SynchronizedTrack follows the TrackName just copied from the source: any
                ' non-empty name gives On, and Nothing or an empty name gives Off.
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
                ' The box and manual-address-input flags, and the scan-to-USB flag below, are
                ' copied as plain Booleans with no three-way counterpart.
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                ' V52
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                ' V54
                'クライアント数互換機能
                If source.FunctionLimit.IsEnablePrint Then
                    ' Each of the five V401 function flags becomes a three-way V54 value. False
                    ' maps to Off; True maps to All when BulkFunctionConvertTrueIsColor is set,
                    ' and to BlackOnly otherwise. For example, IsEnableCopy True with the option
                    ' False gives EnableCopy2 BlackOnly. oAppOption is read only for enabled
                    ' functions, so it must be non-null whenever any of the five flags is True.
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

            ' The limit blocks from here on are copied field by field into sub-objects that dest
            ' already holds, so those sub-objects must exist.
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

    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter _
                                    , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter _
                                    ) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter


        ' A counter is created only when dest is Nothing; a counter that is passed in is
        ' overwritten and returned. Because dest is ByRef, a new counter also reaches the caller's
        ' variable.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter _
                                    , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter _
                                    ) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

        ' Same rule as the type counter: a size counter is created only for a Nothing dest, and
        ' otherwise the given one is overwritten.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
