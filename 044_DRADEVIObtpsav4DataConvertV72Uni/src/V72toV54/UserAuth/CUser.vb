' Converts device user-authentication records from the V72 data objects to the V54 ones.
' CreateCollection builds a new V54 list. MoveCollection instead writes converted records into
' reusable slots of an existing V54 list. Both pass each record through ConvertItem, which hands
' the account settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The CAppOption argument is passed down this chain and is only read by the
' print-related function-limit conversion. Edit flags on both sides decide which records
' MoveCollection consumes and which slots it overwrites.
Option Strict On
Option Explicit On

#Region " Imports "
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV54.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine
Imports DEVICEUSERAUTHSETTING54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DEVICEUSERAUTHSETTING72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
#End Region

Namespace V72toV54.UserAuth

    Public Class CUser

#Region " Converter Methods "

        ''' <summary>
        ''' CUserInfoCollectionオブジェクト作成
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim destItem As DataObjectV54.Device.UserAuth.CUserInfo
            Dim destList As New DataObjectV54.Device.UserAuth.CUserInfoCollection
            ' Passing Nothing as dest makes ConvertItem create a fresh V54 item for each source
            ' entry. A Nothing entry in the source comes back as Nothing and is still added, so
            ' the result keeps the source's count and order.
            For Each oUserInfo As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                destItem = CUser.ConvertItem(oUserInfo, Nothing, oAppOption)
                destList.Add(destItem)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination records in place instead of appending. Returns how many
        ''' destination slots were overwritten, which is 0 when no slot qualifies or when
        ''' intStartIndex is not below Count.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' indexList grows by one element for each reusable slot through ReDim Preserve, and
            ' stays Nothing when no slot qualifies; indexCount always equals its length.
            Dim indexList() As Integer = Nothing
            Dim indexCount As Integer = 0
            Dim position As Integer = 0
            Dim i As Integer
            With destList
                ' The test "< .Count" lets a start index on the last item scan that item, so
                ' a single-item tail is reused too.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination slots flagged Modified or Deleted are reusable; slots
                        ' with any other flag are left untouched.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified _
                                    , DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve indexList(indexCount)
                                indexList(indexCount) = i
                                indexCount += 1
                        End Select
                    Next
                    If 0 < indexCount Then
                        ' Qualifying source items are paired in order with reusable slots: the nth
                        ' Registered, Appended or Modified item goes into the nth collected slot,
                        ' in ascending index order. Items with other flags are skipped and consume
                        ' no slot.
                        For Each oUserInfo As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                            Select Case oUserInfo.EditFlag
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended _
                                        , DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Example: with five destination items, a start of 2 and slots
                                    ' 2 to 4 flagged Modified, Registered and Deleted, indexList
                                    ' is {2, 4}. With three Appended source items, the first two
                                    ' overwrite slots 2 and 4, and the third ends the loop here.
                                    If position >= indexCount Then Exit For
                                    CUser.ConvertItem(oUserInfo, .Item(indexList(position)), oAppOption)
                                    position = position + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count covers only qualifying source items that were written, so it is not a
            ' source index when skipped items come before the last written one; items beyond the
            ' free slots are not added to destList.
            Return position
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new item when dest is
        ''' Nothing, and returns it. When MoveCollection supplies an existing dest, parts the source
        ''' does not overwrite keep their old values, such as UserAuthData for non-card methods and
        ''' AuthCounter when the source has none.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV54.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.CUserInfo
            With dest
                ' AuthUserSetting is always replaced by a newly built object, because Nothing is
                ' passed as its dest. Everything later that writes into AuthUserSetting therefore
                ' lands on this new object.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Only the "CardAuth" method copies authentication data; any other method
                        ' string leaves the destination's UserAuthData as it was.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth" ' 55/55変更
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' The card data is written onto the AuthUserSetting created above,
                                ' so this step must stay after that replacement or the new object
                                ' would discard it.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End Select
                    End With
                End If
                '/* 2008/01/31 Append Start For SRM */
                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object is built whenever the source has one, so a reused
                    ' destination never keeps entries from its old counter lists.
                    .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is rebuilt element by element in source order;
                        ' every element is a new V54 counter, because Nothing is passed as dest.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oGroup As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20" are appended with only their number set;
                    ' no group data comes from the source. Because AuthUserSetting was just
                    ' replaced, they go onto the fresh object and do not pile up on a reused
                    ' record.
                    For i As Integer = 1 To 20
                        oGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oGroup.ReferGroupNo = CStr(i)
                        .ReferGroupList.Add(oGroup)
                    Next
                End With
                '/* 2008/01/31 Append End   For SRM */
                ' The two formats use different edit-flag enums, so the value goes through
                ' CCommon.GetEditFlag instead of a direct assignment.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear '2009/06/19 Append for V62
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the account, limit and function-permission fields into dest, creating it when
        ''' Nothing. Because dest is ByRef, a caller passing a variable also gets the created object
        ''' back; ConvertItem passes Nothing and uses the return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DEVICEUSERAUTHSETTING72.CAuthUserSetting, _
                                                      ByRef dest As DEVICEUSERAUTHSETTING54.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DEVICEUSERAUTHSETTING54.CAuthUserSetting
            If dest Is Nothing Then dest = New DEVICEUSERAUTHSETTING54.CAuthUserSetting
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
                ' Only the IsSend flag of ColorSend is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend
                '/* 2009/06/20 Append Start   For V62 */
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
                    '/* 2009/09/10 Append Start   For V651 */
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    '/* 2009/09/10 Append End     For V651 */
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser '/* 2010/10/15 Append For V85 */
                    '/* 2008/02/29 Append Start   For SRM */
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV72toV54forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    ' Like EnableCopy2, the print and print-send limits go through CCommon with
                    ' the application options rather than being copied. This is the only place in
                    ' this conversion chain where oAppOption is read.
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV72toV54forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV72toV54forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    ' The scan and fax-send limits are copied unchanged, without the
                    ' option-dependent conversion used for the print values.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    '/* 2008/02/29 Append End   For SRM */
                End With

                'スキャン文書ボックスの登録上限数（ＳＲＭ追加）
                With .BoxNumberLimit
                    ' Both field pairs of the box registration limit are copied, IsLimitOn with
                    ' Limit and LimitOn with LimitValue, so neither form is lost in the V54
                    ' object.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and its count into dest, creating it when Nothing, and returns
        ''' it.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DEVICEUSERAUTHSETTING72.CTypeCounter, _
                                                  ByRef dest As DEVICEUSERAUTHSETTING54.CTypeCounter) As DEVICEUSERAUTHSETTING54.CTypeCounter
            If dest Is Nothing Then dest = New DEVICEUSERAUTHSETTING54.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the paper size code and its count into dest, creating it when Nothing, and
        ''' returns it.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DEVICEUSERAUTHSETTING72.CSizeCounter, _
                                                  ByRef dest As DEVICEUSERAUTHSETTING54.CSizeCounter) As DEVICEUSERAUTHSETTING54.CSizeCounter
            If dest Is Nothing Then dest = New DEVICEUSERAUTHSETTING54.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
