' Converts user-authentication records from the V612 data objects into the V51 data objects.
' CreateCollection builds a new V51 collection with one converted item per source item, while
' MoveCollection overwrites chosen items already in a V51 collection. Both go through ConvertItem,
' which hands the authentication settings to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Every method is shared and no state is kept between
' calls. The app option is used only in the function-limit conversion inside
' ConvertAuthUserSetting.
Namespace V612toV51.UserAuth

    Public Class CUser
        ''' <summary>
        ''' Returns a new collection in source order with one entry per source item, so an empty
        ''' source gives an empty collection. A source item that is Nothing makes ConvertItem return
        ''' Nothing, and that Nothing is added as an entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV51.Device.UserAuth.CUserInfoCollection
            Dim ds As New DataObjectV51.Device.UserAuth.CUserInfoCollection

            Dim sourceItem As DataObjectV612.Device.UserAuth.CUserInfo
            For Each sourceItem In sourceList
                ds.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return ds
        End Function

        ''' <summary>
        ''' Overwrites existing destination items rather than adding new ones, and returns how many
        ''' were overwritten. First it records the destination indexes from intStartIndex onward
        ''' whose flag is Appended or Registered. Then it pours qualifying source items into those
        ''' slots in order. Example: with 5 destination items, a start of 1, and flags Appended,
        ''' other, Registered, Registered at indexes 1 to 4, the slots are {1, 3, 4}. Two qualifying
        ''' source items fill slots 1 and 3, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim intDestIndex As Integer
            Dim intListIndex() As Integer = Nothing
            Dim intListMaxNum As Integer = 0

            intDestIndex = 0

            With destList
                ' Nothing is moved unless intStartIndex is at or below the last destination index;
                ' otherwise the result is 0.
                If (intStartIndex <= (.Count - 1)) Then
                    ' Scans only from intStartIndex to the end, so items before the start index
                    ' are never touched.
                    For i = intStartIndex To (.Count - 1)
                        '転送前データのEditフラグ判定
                        Select Case .Item(i).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                '対象加工
                            Case Else
                                '他は次へ
                                Continue For
                        End Select

                        '配列の拡張、インデックスの保持
                        ReDim Preserve intListIndex(intListMaxNum)
                        ' The array grows by one element for each match, so intListMaxNum always
                        ' equals the number of recorded slots.
                        intListIndex(intListMaxNum) = i
                        intListMaxNum = intListMaxNum + 1
                    Next

                    ' With no usable destination slot, the source is not read and the result stays
                    ' 0.
                    If intListMaxNum > 0 Then
                        Dim sourceItem As DataObjectV612.Device.UserAuth.CUserInfo
                        ' Only source items flagged Registered or Deleted qualify, and they are
                        ' consumed in collection order.
                        For Each sourceItem In sourceList
                            '転送元データのEditフラグ判定
                            Select Case sourceItem.EditFlag
                                ' Each source item flagged Unknown, None or Delete overwrites the
                                ' next collected slot, in order. Once the slots are used up, the
                                ' remaining items are not moved.
                                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '対象加工
                                Case Else
                                    'その他は次へ
                                    Continue For
                            End Select

                            '転送元データをデータリストに追加
                            If intDestIndex >= intListMaxNum Then Exit For
                            ' The return value is ignored because the existing destination item is
                            ' passed in and filled in place.
                            ConvertItem(sourceItem, .Item(intListIndex(intDestIndex)), oAppOption)
                            intDestIndex = intDestIndex + 1
                        Next
                    End If
                End If
            End With

            ' Equals the number of slots actually filled. This is at most the number of recorded
            ' slots and may be fewer when the source runs out of qualifying items.
            Return intDestIndex
        End Function


        ''' <summary>
        ''' Fills dest from source and returns it, creating a new item when dest is Nothing. A
        ''' Nothing source returns Nothing and dest is left unchanged. AuthUserSetting is always
        ''' replaced by a freshly built object, even when dest already existed.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV51.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV51.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CUserInfo

            '<---------------------2018/02/06 メタデータ対応 ------------------
            '
            '一般項目
            With dest
                ' Nothing is passed as the target, so the returned object replaces any setting
                ' dest already had. The card data copy below writes into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card fields are copied only when the method string equals "CardAuth"
                        ' exactly. For any other method, dest's UserAuthData and CardAuthData keep
                        ' whatever values they already had.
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
                ' When the source has no counter, dest keeps its existing AuthCounter. Otherwise a
                ' new one replaces it, so counters from an earlier conversion are not mixed in.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DataObjectV51.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType


                        Dim intLoop As Integer = 0

                        ' Each counter list is rebuilt from empty. Entries are copied one by one
                        ' in source order, so the destination lists match the source lists in
                        ' length and order.
                        .TotalCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next

                    End With
                End If
                '------------------------------------------------------>
                'ReferLevel情報
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Sets the refer level onto the AuthUserSetting object that was just built,
                    ' after the counters have been handled.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ReferGroup情報
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim intLoop As Integer = 0


                    Dim ugItem As DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Adds twenty groups numbered "1" to "20" as strings. Nothing from the
                    ' source's group setting is copied, only the numbers are set.
                    For intLoop = 1 To 20
                        ugItem = New DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ugItem.ReferGroupNo = intLoop.ToString
                        .ReferGroupList.Add(ugItem)
                    Next

                End With
                'EditFlag
                .EditFlag = v4.DataConvertV612.UnityToUnity.V612toV51.Common.CCommon.GetEditFlag(source.EditFlag)

                'フラグ設定
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            '<------------------------------------------------------
            '--------------------2018/02/06 メタデータ対応 -------------------->

            Return dest
        End Function

        ''' <summary>
        ''' Copies the setting field by field; source must not be Nothing because it is read without
        ''' a check. When dest is Nothing a new object is created, and because dest is ByRef the
        ''' caller's variable then points to it too. The result is also returned.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                        As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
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
                    ' Copy, print and print-send limits go through the shared converter together
                    ' with the app option. The scan and fax-send limits just below are copied
                    ' unchanged.
                    .EnableCopy2 = v4.DataConvertV612.UnityToUnity.V612toV51.Common.CCommon.ConvertFunctionLimitV612toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = v4.DataConvertV612.UnityToUnity.V612toV51.Common.CCommon.ConvertFunctionLimitV612toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = v4.DataConvertV612.UnityToUnity.V612toV51.Common.CCommon.ConvertFunctionLimitV612toV51forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'KM40と51が混在する為ON
                .ColorSend.IsSend = True
                ' These assignments run after the copies above, so they override the values copied
                ' from source; all three flags are always True in the result.
                .ColorPrint.IsPrint = True
                .BwPrint.IsPrint = True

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
        ''' Copies the counter type and count into dest, creating it when Nothing. Because dest is
        ''' ByRef, a newly created object also reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it when Nothing. ConvertItem always
        ''' passes Nothing, so each call there yields a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
