' Converts user-authentication records from the V512s data objects into the V72 data objects.
' CreateCollection builds a new destination collection by converting every source user through
' ConvertItem. MoveCollection instead reuses destination entries marked Deleted or Appended, from
' a start index on, and overwrites them in order with live source users. ConvertItem hands the
' user settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. Each of those fills a supplied destination object, or creates one when given
' Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V512stoV72.UserAuth
Public Class CUser

    ''' <summary>
    ''' Create UserInfoCollection
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV72.Device.UserAuth.CUserInfoCollection
        ' A new collection is built on every call and keeps the source order; an empty source
        ' gives an empty collection.
        Dim oDest As New DataObjectV72.Device.UserAuth.CUserInfoCollection

        For Each item As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem create a new V72 user. A Nothing source
            ' item comes back as Nothing, and that result is passed to Add as it is.
            oDest.Add(ConvertItem(item, Nothing, oAppOption))
        Next

        Return oDest
    End Function
    ''' <summary>
    ''' Move UserInfoCollection
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        ' Holds the destination indices that may be overwritten. It grows one element at a time
        ' with ReDim Preserve, so intAddedCnt always equals its length.
        Dim intMoveTo As Integer() = Nothing
        Dim intAddedCnt As Integer = 0
        Dim intMoveCnt As Integer = 0

        Dim inti As Integer
        With destList
            '残りの領域に対して処理する
            If CInt(intStartIndex) < .Count Then
                ' Example: intStartIndex 2 and Count 5, with flags Deleted, Registered and
                ' Appended at indices 2 to 4, gives intMoveTo = {2, 4} and intAddedCnt = 2.
                For inti = CInt(intStartIndex) To .Count - 1

                    Select Case destList.Item(inti).EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve intMoveTo(intAddedCnt)
                            intMoveTo(intAddedCnt) = inti
                            intAddedCnt += 1
                    End Select

                Next

                ' The source is scanned only when at least one reusable slot was found.
                If intAddedCnt > 0 Then
                    For Each item As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' Only Registered, Appended or Modified source users are moved; source
                            ' entries with any other flag are skipped and use no slot.
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every slot is filled the loop stops, so leftover source
                                ' users are not added to destList.
                                If intMoveCnt >= intAddedCnt Then Exit For
                                ' The existing destination object is filled in place, so the
                                ' returned reference is not needed.
                                ConvertItem(item, destList.Item(intMoveTo(intMoveCnt)), oAppOption)
                                intMoveCnt += 1
                        End Select
                    Next
                End If
            End If

            ' Gives the number of slots overwritten. This is 0 when intStartIndex is not below
            ' Count or when no slot was flagged Deleted or Appended.
            Return intMoveCnt

        End With
    End Function

    ''' <summary>
    ''' Convert User
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV72.Device.UserAuth.CUserInfo
        ' A Nothing source gives Nothing back and leaves any supplied dest unchanged.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CUserInfo

        With dest
            ' AuthUserSetting is always replaced by a newly built object, even when dest was
            ' supplied, so earlier settings on a reused user are dropped.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method is the exact string "CardAuth".
                    ' Otherwise dest.UserAuthData keeps whatever it already held.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' This must come after the AuthUserSetting assignment above, because that
                        ' assignment replaces the object CardAuthData is written to.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If Not source.AuthCounter Is Nothing Then
                ' A fresh counter object replaces any old counters. When source.AuthCounter is
                ' Nothing, dest.AuthCounter is left as it was.
                .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType


                    Dim intCount As Integer = 0

                    ' Each counter list is created new and filled index by index in source order,
                    ' with a new V72 entry for every source entry.
                    .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                    For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                    Next
                End With
            End If

            ' Refer level values are copied here because ConvertAuthUserSetting does not touch
            ' ReferLicence.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Twenty group entries are appended, numbered "1" to "20" as strings. They do not
                ' depend on any source group data.
                For intCount As Integer = 1 To 20
                    Dim oLicenceGroupList As New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oLicenceGroupList.ReferGroupNo = intCount.ToString()
                    .ReferGroupList.Add(oLicenceGroupList)
                Next
            End With
            ' CCommon.GetEditFlag maps the V512s edit flag to the V72 flag enum.
            .EditFlag = V512stoV72.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' Convert AuthUserSetting
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
        ' dest is ByRef, so a caller passing a Nothing variable gets the created object back in
        ' that variable as well as in the return value.
        If dest Is Nothing Then dest = New CAuthUserSetting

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

            ' SynchronizedTrack is derived rather than copied: "On" when TrackName is non-empty,
            ' and "Off" when it is empty or Nothing.
            If Not String.IsNullOrEmpty(.TrackName) Then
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
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' Colour permission takes priority over black-and-white. Example: print enabled,
                ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly". With both
                ' False the value stays "Off" even though print is enabled.
                If source.FunctionLimit.IsEnablePrint Then
                    .EnablePrint2 = "Off"
                    'TY36 モノクロカラー変更
                    If source.ColorPrint.IsPrint Then
                        .EnablePrint2 = "All"
                    ElseIf source.BwPrint.IsPrint Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                ' Same rule as EnablePrint2, also driven by the print colour flags.
                If source.FunctionLimit.IsEnablePrintSend Then
                    .EnablePrintSend2 = "Off"
                    'TY36 モノクロカラー変更
                    If source.ColorPrint.IsPrint Then
                        .EnablePrintSend2 = "All"
                    ElseIf source.BwPrint.IsPrint Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Unlike print, an enabled scan never becomes "Off": without ColorSend.IsSend it
                ' falls back to "BlackOnly".
                If source.FunctionLimit.IsEnableScan Then
                    'TY36 モノクロカラー変更
                    If source.ColorSend.IsSend Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                ' Copy permission follows the print colour flags with the same priority as
                ' EnablePrint2.
                If source.FunctionLimit.IsEnableCopy Then
                    .EnableCopy2 = "Off"
                    'TY36 モノクロカラー変更
                    If source.ColorPrint.IsPrint Then
                        .EnableCopy2 = "All"
                    ElseIf source.BwPrint.IsPrint Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                ' Fax follows the scan rule, giving "All" or "BlackOnly" from ColorSend.IsSend
                ' when enabled.
                If source.FunctionLimit.IsEnableFaxSend Then
                    'TY36 モノクロカラー変更
                    If source.ColorSend.IsSend Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit values below are copied unchanged after the permission strings, which were
            ' computed from these same source flags.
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

            ' Only IsSend is carried over for colour send.
            .ColorSend.IsSend = source.ColorSend.IsSend

            ' Both limit field pairs are copied unchanged; no consistency check is made between
            ' them.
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
    ''' Convert TypeCounter
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        ' CounterType and Count are copied into the supplied counter or into a new one. Because
        ' dest is ByRef, the caller's variable receives any new object.
        If dest Is Nothing Then dest = New CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
        ' Same pattern for size counters, copying SizeCode and Count.
        If dest Is Nothing Then dest = New CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
