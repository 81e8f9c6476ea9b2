' Converts V52 user authentication records into V612 records. CreateCollection builds a new list
' by converting every source entry, while MoveCollection writes converted entries into existing
' destination slots whose edit flag is Modified or Appended. Both send each record through
' ConvertItem, which rebuilds the authorization setting with ConvertAuthUserSetting, copies card
' authentication data and usage counters, and fills twenty reference licence groups. Counter
' entries go through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome flag only affects
' the colour-mode function limits, where BlackOnly is widened to All.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV612.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions and keeps no state, so the functions can be called in
    ''' any order.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Converts each source entry into a new V612 object. A Nothing entry makes ConvertItem
        ''' return Nothing, which is added as it is, so the result keeps the source count and order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV612.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of appending. Targets are
        ''' entries from intStartIndex onward whose EditFlag is Modified or Appended. Only source
        ''' entries flagged Registered, Appended or Deleted are written, and the nth such source
        ''' goes into the nth target. Example: with a start index of 2 and destination flags
        ''' Modified, Registered, Appended at indexes 2 to 4, the targets are 2 and 4. Sources
        ''' flagged Appended, Modified, Registered, Deleted then fill slot 2 and slot 4, the loop
        ''' stops at Deleted, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim intCount As Integer
            Dim intIndex, intErrorCount As Integer
            ' Stays Nothing when no target is found; the intErrorCount check before the second
            ' loop keeps it from being read in that case.
            Dim intErrIndexList() As Integer = Nothing
            intErrorCount = 0
            intCount = 0
            ' A start index past the last entry, including any start on an empty list, skips all
            ' work and returns 0.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex = intStartIndex To destList.Count - 1
                    Select Case destList.Item(intIndex).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified,
                            DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                            ' The array grows by one slot per target found, so the targets stay in
                            ' ascending index order.
                            ReDim Preserve intErrIndexList(intErrorCount)
                            intErrIndexList(intErrorCount) = intIndex
                            intErrorCount = intErrorCount + 1
                        Case Else

                    End Select
                Next

                If intErrorCount > 0 Then
                    ' Source entries with any other flag are skipped without using up a target
                    ' slot.
                    For Each sourceItem As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered,
                            DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended,
                            DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every target slot has been filled; any further
                                ' matching sources are ignored.
                                If intCount >= intErrorCount Then Exit For
                                ' The destination object is updated in place, so the value
                                ' ConvertItem returns is not needed here.
                                ConvertItem(sourceItem, destList.Item(intErrIndexList(intCount)), oAppOption, IsMonochrome)
                                intCount = intCount + 1
                        End Select
                    Next
                End If
            End If
            ' Returns the number of slots overwritten, which is never more than the number of
            ' targets found.
            Return intCount
        End Function
        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            Dim i As Integer
            Dim iCount As Integer
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CUserInfo
            End If
            Dim sourceItem As DataObjectV52.Device.UserAuth.CUserInfo = source
            Dim destItem As DataObjectV612.Device.UserAuth.CUserInfo = dest
            Dim licenceGroupInfo As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With destItem
                ' The authorization setting is always rebuilt as a new object, which replaces any
                ' setting dest already had. It must be assigned before the card data and reference
                ' licence steps below, because they write into it.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(sourceItem.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not sourceItem.UserAuthData Is Nothing Then
                    With destItem.UserAuthData
                        ' Card data is copied only when the authentication method is CardAuth; any
                        ' other method leaves dest.UserAuthData as it was. The values go into the
                        ' UserAuthData object that dest already holds, since none is created here.
                        If sourceItem.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = sourceItem.UserAuthData.DeviceAuthMethod
                            .AuthNo = sourceItem.UserAuthData.AuthNo
                            .AuthDataSize = sourceItem.UserAuthData.AuthDataSize
                            .AuthData = sourceItem.UserAuthData.AuthData
                            .CardType = sourceItem.UserAuthData.CardType
                            ' The card data is read from the source authorization setting and
                            ' placed on the setting rebuilt at the top of this method.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If
                ' Counters are set only when the source has an AuthCounter. Without one, the
                ' destination keeps whatever AuthCounter it already had.
                If Not sourceItem.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, so counters from an earlier
                    ' conversion are not merged in.
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = sourceItem.AuthCounter.AuthNo
                        .UserType = sourceItem.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must be non-null, because its Count is read. An
                        ' empty list leaves an empty destination list.
                        For i = 0 To sourceItem.AuthCounter.TotalCounterList.Count - 1
                            ' Passing Nothing makes ConvertTypeCounter create a fresh counter for
                            ' each element.
                            .TotalCounterList.Add(ConvertTypeCounter(sourceItem.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To sourceItem.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(sourceItem.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To sourceItem.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(sourceItem.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To sourceItem.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(sourceItem.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        ' Size counters use ConvertSizeCounter, which copies the size code in
                        ' place of the counter type.
                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To sourceItem.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(sourceItem.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' Only the reference level fields are carried over from the source licence
                ' setting.
                With destItem.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = sourceItem.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = sourceItem.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With destItem.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The source group setting is not read. Instead, twenty groups numbered 1 to
                    ' 20 are appended to the rebuilt setting, with ReferGroupNo stored as text
                    ' such as "1".
                    For iCount = 1 To 20
                        licenceGroupInfo = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        licenceGroupInfo.ReferGroupNo = iCount.ToString()
                        .ReferGroupList.Add(licenceGroupInfo)
                    Next
                End With



                ' The edit flag is translated by Common.CCommon.GetEditFlag rather than assigned
                ' directly, because the V52 and V612 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(sourceItem.EditFlag)
                .IsExecuteCounterClear = sourceItem.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the V52 authorization setting field by field into dest, creating dest when it is
        ''' Nothing. Because dest is ByRef, a newly created object also reaches the caller. Neither
        ''' the source nor its nested parts are checked for Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption, _
                                                      ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' The nested limit objects on dest are written into rather than replaced, so each
                ' of them must already exist on dest.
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
                    ' On a colour device the three colour-mode values are copied unchanged. On a
                    ' monochrome device, BlackOnly becomes All for copy, print and print send, and
                    ' any other value passes through unchanged; for example, a BlackOnly copy
                    ' setting is stored as All.
                    If (Not IsMonochrome) Then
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
                    ' The scan and fax send values are copied the same way on both kinds of
                    ' device.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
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
        ''' Copies the counter type and count. When dest is Nothing a new counter is created, and
        ''' because dest is ByRef the new object reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) _
        As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, carrying the paper size code with its
        ''' count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) _
        As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
