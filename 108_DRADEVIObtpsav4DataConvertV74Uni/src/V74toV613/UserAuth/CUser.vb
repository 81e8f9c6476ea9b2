' Converts user authentication records from the V74 data objects into the V613 data objects.
' CreateCollection builds a new destination list, while MoveCollection writes converted values
' into destination entries that already exist. Both pass each user through ConvertItem, which
' rebuilds the settings with ConvertAuthUserSetting and each counter entry with ConvertTypeCounter
' or ConvertSizeCounter. Edit flags and three print-related function limits are mapped through
' CCommon, the last using the application options.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV613.Common

Namespace V74toV613.UserAuth
    Public Class CUser

#Region " Create/Move "
        ''' <summary>
        ''' Converts every source entry, in order, into a new destination entry, because ConvertItem
        ''' gets Nothing as its target. A source entry that is Nothing makes ConvertItem return
        ''' Nothing, and that Nothing is still added, so both lists keep the same count.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV613.Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV74.Device.UserAuth.CUserInfo
            Dim destList As New DataObjectV613.Device.UserAuth.CUserInfoCollection

            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList

        End Function

        ''' <summary>
        ''' Pairs destination slots with source entries in order and overwrites each slot in place;
        ''' ConvertItem's return value is not needed because it fills the object it is given.
        ''' Example: destination flags from intStartIndex are Add, another flag, Edited, Add, giving
        ''' three slots. If the source flags are Appended, another flag, Edited, Registered,
        ''' Appended, the first three matching entries fill the slots and the last is ignored. The
        ''' result is 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DataObjectV613.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim source As DataObjectV74.Device.UserAuth.CUserInfo
            Dim intIndex As Integer
            Dim arryDestList() As Integer = Nothing
            Dim cntSourceAdd As Integer = 0
            Dim intSourceIndex As Integer = 0

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Collects the indexes of destination entries flagged Add or Edited, growing
                    ' the array by one element for each hit.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, _
                                 DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Edited
                                ReDim Preserve arryDestList(cntSourceAdd)
                                arryDestList(cntSourceAdd) = intIndex
                                cntSourceAdd += 1
                        End Select
                    Next

                    ' With no slots found, arryDestList stays Nothing, so the source pass must be
                    ' skipped.
                    If cntSourceAdd > 0 Then
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Edited
                                    ' Stops once every slot is filled, so surplus source entries
                                    ' are dropped. If fewer source entries match than there are
                                    ' slots, the remaining slots are left as they were.
                                    If intSourceIndex >= cntSourceAdd Then Exit For
                                    ConvertItem(source, .Item(arryDestList(intSourceIndex)), oAppOption)
                                    intSourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of source entries actually converted, from 0 up to the slot count.
            Return intSourceIndex
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills the given dest, or a new object
        ''' when dest is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV613.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV613.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always replaced by a freshly built object, because
                ' ConvertAuthUserSetting receives Nothing. Settings already on dest are therefore
                ' discarded.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' Writes into dest's existing UserAuthData, which must already be non-Nothing
                    ' because this method never creates it.
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. For any other method the
                        ' destination's UserAuthData and card data keep their previous values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data must be set after the settings are rebuilt above, or
                            ' the new settings object would lose it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                Dim i As Integer
                If Not source.AuthCounter Is Nothing Then

                    ' A new counter object replaces any existing one, and all five lists are
                    ' rebuilt from scratch, so the source lists must be non-Nothing. When the
                    ' source has no counter, dest keeps whatever counter it already had.
                    .AuthCounter = New DataObjectV613.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter entry becomes a new destination object in the same order,
                        ' so a source list of 3 gives a destination list of 3.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is copied
                ' here onto the newly built settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" through "20" to the freshly built
                    ' settings, whatever the source holds. The source's own refer groups are not
                    ' copied.
                    For i = 1 To 20
                        Dim refLicence As New DataObjectV613.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refLicence.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(refLicence)
                    Next
                End With

                ' The V74 flag is mapped by CCommon.GetEditFlag and cast to the V613 enum; Option
                ' Strict requires the explicit CType.
                .EditFlag = CType(CCommon.GetEditFlag(source.EditFlag), DataObjectV613.Device.Common.CEnumDefine.EEditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the account, print, send, function and box-limit fields field by field. The
        ''' source and its nested objects must be non-Nothing. Because dest is ByRef, a caller
        ''' passing a Nothing variable gets back the new object in that variable too. ReferLicence
        ''' and CardAuthData are left for ConvertItem to fill.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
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

                    ' Only the copy, print and print-send limits are converted through CCommon
                    ' with the application options. The scan and fax limits below are copied
                    ' unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV613forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV613forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV613forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' destination keeps both forms of the box-number limit.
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
        ''' Copies the counter type and its count into dest, creating it when Nothing. Because dest
        ''' is ByRef, the caller's variable also receives the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the paper size code and its count into dest, creating it when Nothing.
        ''' ConvertItem always passes Nothing, so each size counter becomes a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
