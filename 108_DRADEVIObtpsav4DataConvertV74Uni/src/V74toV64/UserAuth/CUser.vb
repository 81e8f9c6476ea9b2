' Converts user-authentication records from the V74 device data objects into their V64
' counterparts. CreateCollection builds a new destination list, while MoveCollection writes into
' existing destination entries; both hand each record to ConvertItem. ConvertItem rebuilds the
' auth setting through ConvertAuthUserSetting. It then copies card-auth data and the usage
' counters, using ConvertTypeCounter and ConvertSizeCounter for each counter entry. Source types
' use the Src aliases, and unaliased type names resolve to the V64 destination namespace.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV64.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV64.Device.Common

Namespace V74toV64.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Each source item becomes a newly created destination item, in source order; an empty
        ''' source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            Dim destList As New CUserInfoCollection
            For Each obj As SrcUserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(obj, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses destination slots flagged Modified or Deleted at or after intStartIndex, filling
        ''' them in order with source items flagged Appended, Registered or Modified, and returns
        ''' how many were filled. Example: with intStartIndex 0 and destination flags Modified,
        ''' Appended, Deleted, slots 0 and 2 are collected; source flags Deleted, Modified,
        ''' Appended, Modified put the second source item into slot 0 and the third into slot 2,
        ''' leave the fourth unwritten, and return 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim arrEditFlag As Integer() = Nothing
            Dim intEditFlagCount As Integer = 0
            Dim intResultCount As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex > .Count - 1 Then Return 0

                For intIndex As Integer = intStartIndex To .Count - 1
                    ' Only Modified and Deleted slots are recorded; Appended and Registered
                    ' entries are left as they are.
                    Select Case .Item(intIndex).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Modified _
                            , DestCommon.CEnumDefine.EEditFlag.Deleted
                            ' The index array grows by one per match, so it holds destination
                            ' indices in ascending order.
                            ReDim Preserve arrEditFlag(intEditFlagCount)
                            arrEditFlag(intEditFlagCount) = intIndex
                            intEditFlagCount += 1
                        Case DestCommon.CEnumDefine.EEditFlag.Appended _
                            , DestCommon.CEnumDefine.EEditFlag.Registered
                            Continue For
                    End Select
                Next

                ' With no reusable slot, the source list is not read at all.
                If intEditFlagCount <= 0 Then Return 0
                For Each obj As SrcUserAuth.CUserInfo In sourceList
                    Select Case obj.EditFlag
                        Case SrcCommon.CEnumDefine.EEditFlag.Appended _
                            , SrcCommon.CEnumDefine.EEditFlag.Registered _
                            , SrcCommon.CEnumDefine.EEditFlag.Modified
                            ' Stops once every recorded slot has been filled; any remaining source
                            ' items are not written anywhere.
                            If intResultCount >= intEditFlagCount Then Exit For
                            ' The return value is discarded; ConvertItem writes into the object
                            ' found at that index, and that entry's EditFlag is replaced by the
                            ' mapped source flag.
                            ConvertItem(obj, .Item(arrEditFlag(intResultCount)), oAppOption)
                            intResultCount += 1
                        ' Deleted source records never consume a slot.
                        Case SrcCommon.CEnumDefine.EEditFlag.Deleted
                            Continue For
                    End Select
                Next
            End With

            Return intResultCount
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
        ''' source returns Nothing and leaves any given dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, so any
                ' AuthUserSetting already on dest is replaced, not updated. This step has to run
                ' first, because the card-auth and refer-licence steps below write into this new
                ' object and would otherwise be overwritten.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '20110325 課題@667対応 --->
                'AuthData
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Auth data is copied only for card authentication; for any other method
                        ' the destination's UserAuthData keeps its existing values. The card data
                        ' inside the setting is copied here as well, because
                        ' ConvertAuthUserSetting does not copy it.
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
                '<--- 20110325 課題@667対応

                'Auth Counter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter replaces any existing one, so counters from an earlier
                    ' conversion into the same dest are not merged; when the source has no
                    ' counter, dest keeps its current AuthCounter.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        'Total list
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each of the five lists is rebuilt element by element in source order,
                        ' with ConvertTypeCounter or ConvertSizeCounter allocating a fresh entry
                        ' per element.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i

                        'Copy list
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i

                        'Print list
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i

                        'ScanFax list
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        'TotalSize list
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With

                End If

                '■ReferLevel系
                With .AuthUserSetting.ReferLicence

                    '▼ReferLevel系
                    With .ReferLevelSetting
                        ' Refer level settings are copied as they are.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    '▼ReferGroupNo(1～20)系
                    With .ReferGroupSetting
                        ' Groups are not read from the source; twenty entries numbered "1" to "20"
                        ' as strings are appended to whatever ReferGroupList the new setting
                        ' object starts with, and each carries only its number.
                        For i As Integer = 1 To 20
                            Dim obj As New CUserReferLicenceGroup
                            obj.ReferGroupNo = i.ToString
                            .ReferGroupList.Add(obj)
                        Next
                    End With

                End With

                ' The edit flag is mapped through CCommon rather than assigned, because source and
                ' destination each use their own EEditFlag enum.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V74 user setting field by field into dest, creating it when it is Nothing;
        ''' because dest is ByRef, a caller's variable receives the new object as well as the return
        ''' value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, _
                                                        ByVal oAppOption As CAppOption) As CAuthUserSetting
            Dim objUserSetting As CAuthUserSetting

            If dest Is Nothing Then dest = New CAuthUserSetting
            objUserSetting = dest

            With objUserSetting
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

                ' Nested limit groups are filled member by member inside the objects dest already
                ' holds, not replaced.
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BW Print Limit
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'Color Print Limit
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'Color Send Limit
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' The three print-related second-level limits go through CCommon together with
                    ' the application options, while the scan and fax limits are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV64forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV64forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV64forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both the flag and value pairs of the box limit are copied.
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
        ''' Copies counter type and count into dest, allocating it when Nothing; ConvertItem always
        ''' passes Nothing, so each call there yields a new entry.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies size code and count into dest, allocating it when Nothing; as with type counters,
        ''' ConvertItem always gets a new entry.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
