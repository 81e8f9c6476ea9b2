' Converts user authentication records from the V72 data-object model into the V64 model.
' CreateCollection builds a new destination list, while MoveCollection writes source entries over
' existing destination entries flagged Appended or Modified, starting at a given index. Both go
' through ConvertItem, which fills a new or supplied CUserInfo. ConvertItem hands the settings
' block to ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter.
' Edit flags are mapped by CCommon.GetEditFlag, and the copy, print and print-send function limits
' by a CCommon helper that takes the CAppOption.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV64.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports SrcEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine


Namespace V72toV64.UserAuth
Public Class CUser

    ''' <summary>
    ''' Makes one destination entry per source entry, in source order, with no filtering by edit
    ''' flag. A Nothing source entry adds a Nothing entry, because ConvertItem returns Nothing for
    ''' it.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As SrcUserAuth.CUserInfoCollection, oAppOption As CAppOption) As CUserInfoCollection
        Dim destList As New CUserInfoCollection
        For Each source As SrcUserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination entries were overwritten. Only items inside destList are
    ''' changed; the list reference itself is never reassigned. Example: from intStartIndex 2,
    ''' destination flags Unchanged, Appended, Modified, Appended give slots {3,4,5}. With four
    ''' eligible sources, the first three fill slots 3, 4 and 5, the fourth stops the loop, and 3 is
    ''' returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, intStartIndex As Integer, oAppOption As CAppOption) As Integer
        Dim aryModifiedIndex() As Integer = Nothing
        Dim intModifiedCount As Integer = 0
        Dim index As Integer = 0
        ' Runs only when at least one entry lies from intStartIndex to the end. For example, with
        ' Count 5 and intStartIndex 5 nothing is written and 0 is returned.
        If intStartIndex < destList.Count Then
            For i As Integer = intStartIndex To destList.Count - 1
                Select Case destList.Item(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                        ' The array grows by one for each qualifying slot and keeps earlier
                        ' indexes. It stays Nothing when no slot qualifies, which the count check
                        ' below guards against.
                        ReDim Preserve aryModifiedIndex(intModifiedCount)
                        aryModifiedIndex(intModifiedCount) = i
                        intModifiedCount += 1
                End Select
            Next
            If intModifiedCount > 0 Then
                ' The nth source flagged New, Modified or Unchanged fills the nth collected slot.
                ' Other sources are skipped and take no slot. Such sources past the last slot are
                ' left out.
                For Each source As SrcUserAuth.CUserInfo In sourceList
                    Select Case source.EditFlag
                        Case SrcEnumDefine.EEditFlag.Appended, SrcEnumDefine.EEditFlag.Modified,
                        SrcEnumDefine.EEditFlag.Unchanged
                            ' Stops as soon as every collected slot has been filled.
                            If index >= intModifiedCount Then Exit For
                            ' Passing the existing destination object makes ConvertItem fill it in
                            ' place, so the return value can be ignored.
                            ConvertItem(source, destList.Item(aryModifiedIndex(index)), oAppOption)
                            index += 1
                    End Select
                Next
            End If
        End If
        Return index
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new CUserInfo when dest
    ''' is Nothing, and returns that object.
    ''' </summary>
    Public Shared Function ConvertItem(source As SrcUserAuth.CUserInfo, dest As CUserInfo, oAppOption As CAppOption) As CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting build a fresh settings object, so any
            ' settings on a reused dest are replaced rather than merged.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Only card authentication data is copied. For any other method the
                    ' destination UserAuthData keeps whatever it already held.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must follow the settings conversion above, because that conversion
                        ' replaces AuthUserSetting and would discard the card data if it ran
                        ' later.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' The counters below are set only when the source has an AuthCounter.
            If Not source.AuthCounter Is Nothing Then
                ' AuthCounter が拡張になったケースでの変換処理
                .AuthCounter = New CAuthCounter
                ' A new CAuthCounter replaces any existing one, so a reused dest keeps no counters
                ' from earlier.
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim intCounter As Integer = 0
                    ' Each counter list starts empty and receives one converted counter per source
                    ' item, in the same order.
                    .TotalCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCounter), Nothing))
                    Next
                    .CopyCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCounter), Nothing))
                    Next
                    .PrintCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCounter), Nothing))
                    Next
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCounter), Nothing))
                    Next
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCounter), Nothing))
                    Next
                End With
            End If

            'UpperLimit
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                'Level
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                ' These values are written into the settings object that was built at the start of
                ' this method.
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'GroupList
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim item As CUserReferLicenceGroup
                ' Adds twenty groups numbered "1" through "20" as strings, whatever group data the
                ' source holds.
                For i As Integer = 1 To 20
                    item = New CUserReferLicenceGroup()
                    item.ReferGroupNo = i.ToString()
                    .ReferGroupList.Add(item)
                Next
            End With
            ' The V72 edit flag is mapped to the V64 enumeration by CCommon, not cast directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear


        End With
        Return dest
    End Function


    '<Summary>ユーザー詳細設定パラメータ</Summary>
    Public Shared Function ConvertAuthUserSetting(source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As CAppOption) As CAuthUserSetting
        ' dest is ByRef, so a new object created here is also handed back through the caller's
        ' variable. ConvertItem passes Nothing and uses only the return value.
        If dest Is Nothing Then
            dest = New CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            ' OverWritePassword and Password are copied unchanged.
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
                'Trail74.00 Add-S
                .EnableCopy2 = CCommon.ConvertFunctionLimitV72toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                ' Copy, print and print-send limits are converted by CCommon using oAppOption,
                ' while the scan and fax-send limits below are copied directly.
                .EnablePrint2 = CCommon.ConvertFunctionLimitV72toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                'Trail74.00 Add-E
            End With

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied.
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    '<Summary>カウンタ</Summary>
    Public Shared Function ConvertTypeCounter(source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        ' Copies only the counter type and count, into dest or into a new counter when dest is
        ' Nothing.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies the size code and count the same way ConvertTypeCounter does, creating the
    ''' destination when it is Nothing.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
