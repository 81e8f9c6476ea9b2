' Converts user authentication records from the V66 data objects into their V62 counterparts.
' CreateCollection builds a new V62 collection with one converted entry per source item.
' MoveCollection instead writes converted source items into existing destination entries flagged
' as appended or modified. Both go through ConvertItem, which hands the settings block to
' ConvertAuthUserSetting and each counter to ConvertTypeCounter or ConvertSizeCounter. The app
' option is passed down only to decide how the copy, print and print-send function limits are
' translated.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace V66toV62.UserAuth
    ''' <summary>
    ''' Holds only shared functions and no fields, so calls need no instance and no set-up order.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Each item is converted with a Nothing destination, so every entry is a new V62 object. A
        ''' Nothing source item makes ConvertItem return Nothing, which is added as is. An empty
        ''' source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            Dim rtn As New CUserInfoCollection
            Dim sourceItem As DataObjectV66.Device.UserAuth.CUserInfo

            For Each sourceItem In sourceList
                rtn.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return rtn
        End Function

        ''' <summary>
        ''' Updates destination entries in place and returns how many source items were written.
        ''' Only destination entries from intStartIndex onward are considered. If intStartIndex is
        ''' past the last index, nothing is changed and 0 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, _
                                  ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim intCnt As Integer
            Dim intEditList() As Integer = Nothing
            Dim intEditListCnt As Integer = 0
            Dim intSourceCnt As Integer = 0
            Dim sourceItem As DataObjectV66.Device.UserAuth.CUserInfo

            'Create altered Array
            With destList
                If intStartIndex <= .Count - 1 Then
                    ' Collects the indexes of destination entries flagged Appended or Modified;
                    ' Registered entries and other flags are never targets. The index array grows
                    ' by one element per hit through ReDim Preserve.
                    For intCnt = intStartIndex To .Count - 1
                        Select Case .Item(intCnt).EditFlag
                            Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intEditList(intEditListCnt)
                                intEditList(intEditListCnt) = intCnt
                                intEditListCnt += 1
                        End Select
                    Next

                    If intEditListCnt > 0 Then
                        ' Pairing is by position: the n-th source item flagged None, Add or Modify
                        ' is written into the n-th collected destination entry. Source items with
                        ' any other flag are skipped and use up no slot. Once every slot is
                        ' filled, the remaining items are not moved.
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Example: with targets at destination indexes 2 and 4 and
                                    ' three eligible source items, the first two go to entries 2
                                    ' and 4. The third ends the loop, so 2 is returned.
                                    If intSourceCnt >= intEditListCnt Then Exit For
                                    ' The returned object is ignored because the destination entry
                                    ' held in destList is passed in and filled in place.
                                    ConvertItem(sourceItem, .Item(intEditList(intSourceCnt)), oAppOption)
                                    intSourceCnt += 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' Counts source items written, not target slots found, so it is below the number of
            ' targets when the source runs out of eligible items.
            Return intSourceCnt
        End Function

        ''' <summary>
        ''' Fills dest, or a new CUserInfo when dest is Nothing, and returns it. A Nothing source
        ''' returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object,
                ' replacing any setting dest already had. This must run before the card data and
                ' refer-licence steps below, which write into the new object and would otherwise
                ' be overwritten.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for the CardAuth method; for any
                        ' other method dest.UserAuthData keeps whatever it held.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' Card data on the settings is taken straight from the source
                                ' settings, not from UserAuthData.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                'AuthCounterを生成する。
                If source.AuthCounter IsNot Nothing Then
                    Dim intCnt As Integer

                    ' A new counter replaces the existing one, and each of the five lists is
                    ' rebuilt element by element from the source, so no counts from an earlier
                    ' conversion survive. When the source has no counter, dest keeps its own.
                    .AuthCounter = New Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intCnt = 0
                        .TotalCounterList = New Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                        Next
                        .CopyCounterList = New Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                        Next
                        .PrintCounterList = New Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                        Next
                        .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next
                        .TotalSizeCounterList = New Parameter.CSizeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next
                    End With
                End If

                Dim intDefaultCount As Integer
                Dim referLicence As CUserReferLicenceGroup
                ' Of the refer-licence data, only the level setting is taken from the source,
                ' since ConvertAuthUserSetting does not copy refer licences.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The group list is not read from the source; it receives 20 entries numbered
                    ' "1" to "20" as strings.
                    For intDefaultCount = 1 To 20
                        referLicence = New CUserReferLicenceGroup
                        referLicence.ReferGroupNo = intDefaultCount.ToString
                        .ReferGroupList.Add(referLicence)
                    Next
                End With
                ' The V66 edit flag is mapped to the V62 enumeration through CCommon.GetEditFlag
                ' rather than assigned, because the two versions use different flag types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V66 user settings field by field into dest, creating dest when it is Nothing;
        ''' the ByRef parameter lets a caller's variable receive the new object. Source and each of
        ''' its sub-objects are read without a Nothing check, so they must be present.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New Parameter.CAuthUserSetting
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

                'TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'FunctionLimit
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
                    ' Copy, print and print-send limits are translated according to the app
                    ' option, while the scan and fax-send limits below are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV66toV62forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV66toV62forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV66toV62forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'BoxNumberLimit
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
        ''' Copies the counter type and count, creating dest when it is Nothing. ConvertItem always
        ''' passes Nothing, so every list entry it builds is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern for size counters, pairing a size code with its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
