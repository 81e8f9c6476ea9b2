' Converts user authentication records from the V70 data model into the V612 model, field by
' field. CreateCollection and MoveCollection both drive ConvertItem, which rebuilds the user's
' setting block through ConvertAuthUserSetting and its counter lists through ConvertTypeCounter
' and ConvertSizeCounter. CreateCollection builds fresh V612 objects, while MoveCollection writes
' converted data into existing destination entries in place. The app option object is only read by
' the function-limit conversion inside ConvertAuthUserSetting; every other layer just passes it
' down.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v2

Namespace V70toV612.UserAuth
    ''' <summary>
    ''' Convert class for CUserInfo
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Create and convert source list to new collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.CUserInfoCollection

            ' Create object variable
            Dim oResult As New DataObjectV612.Device.UserAuth.CUserInfoCollection

            ' Convert and add to the result object
            For Each item As DataObjectV70.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V612 object
                ' for each item. A Nothing source item adds a Nothing entry, so the result has the
                ' same count and order as the source list.
                oResult.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return oResult

        End Function

        ''' <summary>
        ''' Move from source list to destination list this function will convert
        ''' </summary>
        ''' <param name="oAppOption">object of setting value in app.config</param>
        ''' <returns>the number of moved item</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV70.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' + check start index
            ' + and Count of destList
            ' have 1 or more item moved
            ' we will perform convert function.
            Dim arrFlgEditIndex() As Integer = Nothing
            ' Number of destination slots recorded in arrFlgEditIndex; the array length always
            ' equals this count.
            Dim iFlgEditCount As Integer = 0
            ' Position of the next recorded slot to fill. After the loop it is also the number of
            ' items converted and the return value.
            Dim iEditIndex As Integer = 0

            ' destList is only read and its entries changed in place, never reassigned, so it must
            ' not be Nothing.
            With destList
                ' If the start index is Count or higher, nothing is scanned and 0 is returned.
                If (intStartIndex <= .Count - 1) Then
                    ' Get Edit flag item
                    For n As Integer = intStartIndex To .Count - 1
                        ' Only entries flagged Appended or Modified become targets; other entries
                        ' in the range are left alone. For example, with five entries, start index
                        ' 2, and flags Modified, another flag, and Appended at indexes 2 to 4, the
                        ' recorded slots are 2 and 4.
                        Select Case .Item(n).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one element per match, keeping the indexes
                                ' already stored.
                                ReDim Preserve arrFlgEditIndex(iFlgEditCount)
                                arrFlgEditIndex(iFlgEditCount) = n
                                iFlgEditCount += 1
                        End Select
                    Next

                    ' Add to result if item have edited flag
                    If (iFlgEditCount > 0) Then
                        ' Source items are paired with slots strictly in order: the first source
                        ' item flagged Appended, Modified or Registered fills the first recorded
                        ' slot, the next fills the second, and so on. Continuing the example, if
                        ' the first and third source items qualify and the second does not, they
                        ' fill slots 2 and 4, and 2 is returned.
                        For Each item As DataObjectV70.Device.UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops once every slot is filled, so extra qualifying source
                                    ' items are ignored. If there are fewer qualifying items than
                                    ' slots, the remaining slots are left unconverted and the
                                    ' count returned is smaller.
                                    If (iEditIndex >= iFlgEditCount) Then Exit For
                                    ' The returned object is discarded because ConvertItem fills
                                    ' the passed destination entry itself, so the change lands
                                    ' directly in destList.
                                    ConvertItem(item, .Item(arrFlgEditIndex(iEditIndex)), oAppOption)
                                    iEditIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return iEditIndex
        End Function

        ''' <summary>
        ''' Convert item to new object
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.CUserInfo

            ' Object empty
            If source Is Nothing Then Return Nothing

            ' Create object
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CUserInfo

            ' Direct set value
            With dest
                ' The setting block is always replaced with a freshly converted object, even when
                ' dest was an existing entry, so whatever dest held there before is dropped.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' copy data if we have card auth method (do not check this one ID and VID auth)

                    With .UserAuthData
                        ' Authentication data is copied only for card authentication. For any
                        ' other method, the destination's existing UserAuthData is left as it was,
                        ' and so is the setting block's CardAuthData.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' also copy card auth data
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If

                ' When the source has no counter, dest keeps whatever AuthCounter it already had;
                ' otherwise a new one replaces it.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' PPS 2581 DataConvert - AccessLimitCommon - Can not get and set -2013/05/06 - stard

                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The source counter lists are read without a Nothing check, so each must
                        ' exist; an empty list gives an empty destination list. Each entry is
                        ' converted with Nothing as the destination, so it becomes a new object.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(DataConvertV70.UnityToUnity.V70toV612.UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(DataConvertV70.UnityToUnity.V70toV612.UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(DataConvertV70.UnityToUnity.V70toV612.UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(DataConvertV70.UnityToUnity.V70toV612.UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        ' Size counters go through ConvertSizeCounter instead, carrying a size
                        ' code rather than a counter type.
                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(DataConvertV70.UnityToUnity.V70toV612.UserAuth.CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i

                    End With
                End If

                ' SAVE relation data to dest object
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Done here because ConvertAuthUserSetting copies no refer licence data. Only
                    ' the enable flag and the level move across.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oUserReferLicenceGroup As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty groups numbered "1" to "20" as strings, with only ReferGroupNo
                    ' set. No group data is taken from the source, and the groups are appended to
                    ' whatever the new setting block's list already holds.
                    For k As Integer = 1 To 20
                        oUserReferLicenceGroup = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        oUserReferLicenceGroup.ReferGroupNo = k.ToString()
                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next
                End With

                ' The two versions use separate enum types, so the flag is mapped through
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' When dest was passed in, this is that same object, which is why MoveCollection can
            ' ignore the result.
            Return dest

        End Function

        ''' <summary>
        ''' Convert the CAuthUserSetting
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

            ' Create object variable
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

            ' Start convert
            With dest
                ' Unlike ConvertItem, there is no Nothing check on source, so a Nothing source
                ' fails at this first read. The nested blocks below are filled through dest's
                ' existing child objects, which must already exist.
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' Only these three print-related limits go through the option-dependent
                    ' conversion; the scan and fax limits below are copied unchanged.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV70toV612forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV70toV612forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV70toV612forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both pairs of limit fields are carried over: IsLimitOn with Limit, and LimitOn
                ' with LimitValue.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' dest is ByRef, so a caller passing a Nothing variable also gets the new object
            ' through that variable, not just through the return value.
            Return dest

        End Function

        ''' <summary>
        ''' Convert for Type counter follow new version
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            ' Create object variable
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            ' Start convert
            With dest
                ' Only the counter type and count exist to copy, so the V612 counter mirrors the
                ' V70 one exactly.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert for size counter follow new version
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV70.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            ' Create object variable
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            ' Convert
            With dest
                ' Same pattern as ConvertTypeCounter, copying the size code and count into the
                ' existing or newly created destination.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class 'end class

End Namespace
