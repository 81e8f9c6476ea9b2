' Converts V52 user-authentication records into V66 ones, either as a new collection or by
' overwriting chosen entries of an existing V66 collection in place. CreateCollection and
' MoveCollection both send each record through ConvertItem. ConvertItem hands the settings block
' to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' ConvertItem replaces the destination's AuthUserSetting before it copies card data and
' refer-licence values, so those later steps always write into the newly built settings object.
' The monochrome flag passed down the chain only changes how the copy, print and print-send
' permissions are mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.Option.CAuthOption
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicence
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLevelSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferGroupSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicencePolicy
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup


Namespace V52toV66.UserAuth
Public Class CUser
    ''' <summary>
    ''' Builds a new V66 collection with one converted entry per source entry, in source order.
    ''' Passing Nothing as the destination makes ConvertItem create a fresh V66 object for each
    ''' entry. An empty source gives an empty collection. A Nothing source entry makes ConvertItem
    ''' return Nothing, and that Nothing is what gets passed to Add.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) _
    As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo

        destList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection()


        For Each sourceItem In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Reuses existing V66 entries instead of appending. Entries from intStartIndex onward whose
    ''' flag is Modified or Deleted become slots, and Registered or Appended source entries are
    ''' written into those slots in order. Returns how many entries were written. Example: with five
    ''' destination entries, start 2 and flags Modified, Registered, Deleted at 2 to 4, the slots
    ''' are 2 and 4. Three Registered source entries then fill slots 2 and 4, the third is not
    ''' moved, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer
        Dim intModIndexList() As Integer = Nothing
        Dim intModCount As Integer = 0
        Dim intCount As Integer = 0

        Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo
        With destList
            ' A start index past the last entry skips all work and returns 0.
            If intStartIndex <= .Count - 1 Then
                '-- 更新対象のインデックス一覧取得
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' The index array grows by one element per matching entry, so after
                            ' the loop it holds exactly intModCount indexes in ascending order.
                            ReDim Preserve intModIndexList(intModCount)
                            intModIndexList(intModCount) = i
                            intModCount += 1
                    End Select
                Next i

                '-- データコピー
                If intModCount > 0 Then
                    ' Once every slot is filled, the remaining items are not moved.
                    For Each sourceItem In sourceList
                        ' Source entries with any other flag are skipped and use up no slot.
                        Select Case sourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended

                                If intCount >= intModCount Then Exit For
                                ' The return value is not needed because ConvertItem writes into
                                ' the destination object it is given when that is not Nothing. The
                                ' overwritten entry also takes the EditFlag mapped from the source
                                ' entry.
                                ConvertItem(sourceItem, _
                                    .Item(intModIndexList(intCount)), oAppOption, IsMonochrome)

                                '-- カウントアップ
                                intCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        '-- 戻り値設定
        Return intCount

    End Function

    ''' <summary>
    ''' Fills dest, or a new V66 object when dest is Nothing, from source and returns it. A Nothing
    ''' source returns Nothing and leaves dest untouched. Expects source.AuthUserSetting to be set,
    ''' because its fields are read without a check.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, _
            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) _
    As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo()
        End If

        Dim i As Integer
        Dim AuthReferLicence As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
        With dest
            '-- AuthUserSetting
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, _
                Nothing, oAppOption, IsMonochrome)

            '-- UserAuthData
            If Not (source.UserAuthData Is Nothing) Then
                With .UserAuthData
                    ' Only card-authentication data is carried over; for any other method
                    ' dest.UserAuthData keeps whatever it already held.
                    Select Case source.UserAuthData.DeviceAuthMethod
                        Case "CardAuth"
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' Card data goes onto the AuthUserSetting built above. Had this run
                            ' before that assignment, the replacement would have dropped it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        Case Else
                    End Select
                End With
            End If

            '-- AuthCounter
            If Not (source.AuthCounter Is Nothing) Then
                ' When the source has no counters, dest keeps its existing AuthCounter. Otherwise
                ' a new counter object replaces it, and each of its five lists is rebuilt with one
                ' converted element per source element.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    i = 0
                    '-- TotalCounter
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each loop runs zero times for an empty list, but the source lists must not
                    ' be Nothing because Count is read on them.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next

                    '-- CopyCounter
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next

                    '-- PrintCounter
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next

                    '-- ScanFaxCounter
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next

                    '-- TotalSizeCounterList
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            '-- ReferLicence.ReferLevelSetting
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '-- ReferLicence.ReferGroupSetting
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Instead of copying source groups, this appends twenty new group entries numbered
                ' "1" to "20" as strings to the new settings object's group list. The V52 group
                ' setting is not read here.
                For i = 1 To 20
                    AuthReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    AuthReferLicence.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(AuthReferLicence)
                Next i

            End With

            '-- EditFlag
            .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V52toV66.Common.CCommon.GetEditFlag(source.EditFlag)

            '-- IsExecuteCounterClear
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies each V52 settings field into dest, creating dest first when it is Nothing; because
    ''' dest is ByRef, the caller's variable then refers to the new object. Nested groups such as
    ''' TotalPrint and FunctionLimit are written member by member into the objects dest already
    ''' holds.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting()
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


                ' For colour devices the three two-level permissions are copied unchanged. For
                ' monochrome devices "BlackOnly" becomes "All" and any other value is copied, so
                ' EnableCopy2 "BlackOnly" with IsMonochrome True yields "All". Scan and fax
                ' permissions below are copied in both cases.
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else

                    '-- copy
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If

                    '-- print
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If

                    '-- printsend
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If

                End If

                'scan
                .EnableScan2 = source.FunctionLimit.EnableScan2
                'fax
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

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
    ''' Copies type and count into dest, creating dest when it is Nothing. ConvertItem always passes
    ''' Nothing, so each converted counter is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies size code and count into dest, or into a new object when dest is Nothing, matching
    ''' how type counters are handled.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
