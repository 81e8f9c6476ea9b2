' Converts user-authentication records from the V72 data objects into their V65 counterparts. It
' can either build a fresh collection or write converted items over selected slots of an existing
' one. Both collection paths send every item through ConvertItem, which hands the settings block
' to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' The converters reuse a passed-in destination object when one is given and create one otherwise,
' and the application option object is passed through to the function-limit mapping in the shared
' common helper. Edit flags decide which destination slots MoveCollection may overwrite and which
' source items it sends there.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV65.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter

Namespace V72toV65.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds a new V65 collection with one converted item per source item, in source order,
        ''' and each item gets a fresh destination object. A Nothing source item yields Nothing from
        ''' ConvertItem, and that Nothing is added as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            Dim destList As New CUserInfoCollection

            For Each item As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function
        ''' <summary>
        ''' Overwrites existing destination items rather than adding new ones, and returns how many
        ''' source items were written. The eligible slots are destination items at intStartIndex or
        ''' later whose flag is Appended or Modified, and source items flagged Appended, Modified or
        ''' Deleted fill them in order. Example: dest flags at indexes 2, 3, 4 are Appended, None,
        ''' Modified, so the slots are 2 and 4. Source flags Modified, None, Deleted, Appended then
        ''' put the first source item into index 2 and the third into index 4, and the call returns
        ''' 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim moveTo() As Integer = Nothing
            Dim moveToCount As Integer = 0
            Dim i As Integer = 0
            ' A start index at or past the end leaves moveTo unset, so nothing is moved and 0 is
            ' returned.
            If intStartIndex < destList.Count Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The slot array grows by one element per eligible index and stays
                            ' Nothing when none is found, which is why the moveToCount check below
                            ' guards its use.
                            ReDim Preserve moveTo(moveToCount)
                            moveTo(moveToCount) = i
                            moveToCount = moveToCount + 1
                    End Select
                Next
            End If

            Dim moveCount As Integer = 0
            If moveToCount > 0 Then
                ' Source items with any other flag are skipped and use up no slot. Once every
                ' slot found is filled, the remaining flagged source items are not moved.
                For Each item As DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                    ' Source flags are tested against the V72 enum, while the slot test above uses
                    ' the V65 enum. Deleted source items qualify here, although Deleted
                    ' destination items are not slots.
                    Select Case item.EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                               DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                               DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If moveCount >= moveToCount Then Exit For
                            ' The target item is converted in place, so it keeps its position in
                            ' destList while its contents, including its edit flag, come from the
                            ' source.
                            ConvertItem(item, destList(moveTo(moveCount)), oAppOption)
                            moveCount = moveCount + 1
                    End Select
                Next
            End If

            Return moveCount
        End Function
        ''' <summary>
        ''' Fills dest when one is given, or a new CUserInfo otherwise, and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                ' A fresh settings object replaces whatever dest held, because Nothing is passed
                ' as the destination. The refer-level and refer-group steps further down write
                ' into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Device authentication data is copied only for the exact string CardAuth.
                        ' For any other method the dest values stay as they were, and the card
                        ' data in the settings stays as ConvertAuthUserSetting left it.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Named through dest because the enclosing With now refers to
                            ' UserAuthData. This runs after the settings object was replaced
                            ' above, so the card data lands on the new object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, dest.AuthCounter is left untouched.
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is created rather than updating the existing one, and
                    ' each list is rebuilt from scratch, so no old entries survive.
                    .AuthCounter = New DataObjectV65.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each entry gets its own new V65 counter, and the other four lists
                            ' below follow the same pattern.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '閲覧レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer-level values are copied here, onto the settings object that
                    ' ConvertAuthUserSetting returned, not inside that method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '閲覧グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim imethod As DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty entries whose ReferGroupNo values are the strings 1 through
                    ' 20. No group data is read from the source, so apart from their numbers the
                    ' entries keep whatever values a new CUserReferLicenceGroup starts with.
                    For i As Integer = 1 To 20 '※先頭no=1
                        imethod = New DataObjectV65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        imethod.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(imethod)
                    Next
                End With

                ' The V72 edit flag is mapped to the V65 enum by the shared common helper rather
                ' than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the user settings field by field into dest, creating it when it is Nothing.
        ''' Because dest is ByRef, a caller's Nothing variable receives the new instance. Nested
        ''' groups such as TotalPrint, FunctionLimit and BoxNumberLimit are written into the objects
        ''' dest already holds, not replaced. The caller must pass a non-Nothing source, since its
        ''' members are read directly.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As CAuthUserSetting, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting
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

                ' Total print carries only a limit and its switch, while the black-and-white and
                ' color blocks below also carry IsPrint.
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

                ' Only the send switch is carried over for color sending.
                .ColorSend.IsSend = source.ColorSend.IsSend

                ' The first pass copies the on/off function switches unchanged. In the second
                ' block, the copy, print and print-send values go through the common helper
                ' together with oAppOption, while the scan and fax-send values are copied
                ' directly.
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
                End With
                ' V60以降 機能権限2対応
                ' 2013/08/09 機能権限２対応  Mod Start
                With .FunctionLimit
                    ' コピー機能
                    .EnableCopy2 = V72toV65.Common.CCommon.ConvertFunctionLimitV72toV65forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    ' プリント機能
                    .EnablePrint2 = V72toV65.Common.CCommon.ConvertFunctionLimitV72toV65forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    ' 印刷と送信機能
                    .EnablePrintSend2 = V72toV65.Common.CCommon.ConvertFunctionLimitV72toV65forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    ' スキャンtoホーム機能
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    ' FAX送信機能
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' 2013/08/09 機能権限２対応  Mod End
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' both forms match the source.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when it is Nothing. ConvertItem
        ''' passes Nothing on every call, so each call there yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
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
        ''' Follows the same pattern as ConvertTypeCounter, but the count is keyed by paper size
        ''' code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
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
