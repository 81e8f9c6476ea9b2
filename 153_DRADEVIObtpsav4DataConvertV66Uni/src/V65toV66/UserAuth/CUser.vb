' Converts user-authentication records from the V65 data objects into the V66 ones.
' CreateCollection builds a new V66 collection by running ConvertItem on every source item, while
' MoveCollection writes source items into existing Appended or Modified entries of a V66
' collection in place. ConvertItem hands the settings block to ConvertAuthUserSetting and each
' counter to ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag travels down to
' ConvertAuthUserSetting, where it decides how the colour-restriction strings are carried over.
' All members are Shared and hold no state between calls.
Namespace V65toV66.UserAuth

    Public Class CUser
        ''' <summary>
        ''' V65 -> V66 コレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション v65</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <param name="IsMonochrome">True:モノクロMFP Falsecカラー/ハイブリッドMFP</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

            ' The result collection gets one Add per source item, in the source order.
            Dim oCollection As New DataObjectV66.Device.UserAuth.CUserInfoCollection

            ' コレクション内の各アイテムの変換処理へ
            For Each oItem As DataObjectV65.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V66 item, and a Nothing
                ' source item makes ConvertItem return Nothing, which is handed to Add as it is.
                oCollection.Add(ConvertItem(oItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return oCollection
        End Function

        ''' <summary>
        ''' V65 -> V66 コレクション変換(move)
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション v65</param>
        '''<param name="destList">変換先コレクション v66</param>
        '''<param name="intStartIndex">開始位置 v66</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <param name="IsMonochrome">True:モノクロMFP Falsecカラー/ハイブリッドMFP</param>
        ''' <returns>処理数</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As Integer

            ' intIndex collects the destination positions that may be overwritten and intCount is
            ' its length; i2 counts the source items actually written and becomes the return
            ' value.
            Dim intDestCount As Integer
            Dim intCount As Integer
            Dim intIndex() As Integer = Nothing

            intCount = 0
            Dim i2 As Integer = 0

            With destList
                '開始位置があるか判断（２から）
                If intStartIndex <= .Count - 1 Then

                    '新規or更新があるか調べる
                    For intDestCount = intStartIndex To .Count - 1
                        ' Only Appended or Modified entries become slots, and all other entries at
                        ' or after intStartIndex are left untouched. Example: flags from index 2
                        ' of Appended, Registered, Modified give intIndex = {2, 4} and intCount =
                        ' 2.
                        Select Case .Item(intDestCount).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' 作業領域拡張
                                ReDim Preserve intIndex(intCount)
                                ' コピーデータ(開始位置含む)
                                intIndex(intCount) = intDestCount
                                intCount += 1
                        End Select
                    Next

                    ' With no slot found, sourceList is not read at all and the function returns
                    ' 0.
                    If intCount > 0 Then
                        Dim oUserInfo As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CUserInfo
                        For Each oUserInfo In sourceList
                            Select Case oUserInfo.EditFlag
                                Case DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' The n-th source item flagged NOCHANGE, UPDATE or ADDUPDATE
                                    ' is written into the n-th ADD or UPDATE item found from
                                    ' intStartIndex on. Source items with any other flag take no
                                    ' slot. Once every slot is filled, the remaining items are
                                    ' not moved.
                                    If i2 >= intCount Then Exit For
                                    ' The existing destination entry is passed as dest, so
                                    ' ConvertItem updates that object itself and its return value
                                    ' is not needed here.
                                    ConvertItem(oUserInfo, .Item(intIndex(i2)), oAppOption, IsMonochrome)
                                    i2 += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count is never above intCount. Example: 2 slots and 3 eligible source items
            ' write the first two items and return 2.
            Return i2
        End Function

        ''' <summary>
        ''' V65 -> V66 アイテム/オブジェクト変換
        ''' </summary>
        ''' <param name="source">変換元アイテム/オブジェクト v65</param>
        ''' <param name="dest">変換先アイテム/オブジェクト v66</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <param name="IsMonochrome">True:モノクロMFP Falsecカラー/ハイブリッドMFP</param>
        ''' <returns>変換先アイテム/オブジェクト v66</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV65.Device.UserAuth.CUserInfo, _
            ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfo

            ' CreateCollection relies on this Nothing result when it meets an empty source slot.
            If (source Is Nothing) Then
                '変換元情報が無ければ、次の項目へ
                Return Nothing
            End If

            ' A new item is built only when the caller gives none. With an item from
            ' MoveCollection, any field that is not assigned below keeps its previous value.
            If (dest Is Nothing) Then
                Dim oItem As New DataObjectV66.Device.UserAuth.CUserInfo
                dest = oItem
            End If

            With dest
                ' Nothing is passed as dest, so the settings object is always replaced by a new
                ' one rather than updated. This must run before the card data, refer level and
                ' refer group steps below, which all write into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                ' User auth data is copied only when the source method is exactly the string
                ' "CardAuth". For any other method the V66 item keeps its own UserAuthData, and
                ' the With block needs that object to exist already.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This assignment goes into the settings object created above; if it
                            ' ran before that line it would be overwritten.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Counters are rebuilt only when the source has them; otherwise the destination
                ' keeps whatever AuthCounter it already held.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim l As Integer
                        l = 0
                        ' Each counter list is a new collection filled in source order, so
                        ' counters already in the destination are dropped. Every source list must
                        ' be non-Nothing, and an empty one gives an empty list because For 0 To -1
                        ' runs no times.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For l = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(l), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For l = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(l), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For l = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(l), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For l = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(l), Nothing))
                        Next

                        ' Size counters follow the same pattern but go through ConvertSizeCounter.
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For l = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(l), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is copied
                ' here into the new settings object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oUserLicenseGroup As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim i As Integer
                    ' Refer groups are not taken from the source. Twenty entries numbered "1" to
                    ' "20" are added as strings to whatever the list already holds.
                    For i = 1 To 20
                        oUserLicenseGroup = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oUserLicenseGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(oUserLicenseGroup)
                    Next
                End With

                ' The edit flag goes through GetEditFlag because the V65 and V66 flags are
                ' separate enum types and cannot be assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Every branch above ends here, so the edit flag and the counter-clear flag are
                ' set for every non-Nothing source, card or not.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V65 -> V66 プロパティ変換
        ''' </summary>
        ''' <param name="source">変換元プロパティ v65</param>
        ''' <param name="dest">変換先プロパティ v66</param>
        ''' <param name="oAppOption">AppOptionオブジェクト</param>
        ''' <param name="IsMonochrome">True:モノクロMFP Falsecカラー/ハイブリッドMFP</param>
        ''' <returns>変換先プロパティ v66</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting( _
            ByVal source As DataObjectV65.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, an object created here is also written back to the caller's
            ' variable. ConvertItem passes a literal Nothing, so there only the return value is
            ' used.
            If (dest Is Nothing) Then
                Dim oMember As New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
                dest = oMember
            End If

            With dest
                ' The scalar fields are copied as they are. Each nested block below reads a source
                ' sub-object and writes into the destination's existing one, so both must be
                ' non-Nothing.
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
                    ' On colour or hybrid devices the three copy, print and print-send restriction
                    ' strings are copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a "BlackOnly" restriction is widened to "All" and
                        ' any other value passes through. Example: EnableCopy2 = "BlackOnly"
                        ' becomes "All" when IsMonochrome is True and stays "BlackOnly" when it is
                        ' False.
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
                    ' Scan and fax-send restrictions are copied the same way on both device types.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both pairs of box-number limit fields are copied, so the destination keeps both
                ' of them.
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
        '''  V65 -> V66 TypeCounter変換
        ''' </summary>
        ''' <param name="source">変換元プロパティ v65</param>
        ''' <param name="dest">変換先プロパティ v66</param> 
        ''' <returns>変換先プロパティ v66</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As DataObjectV65.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            ' ConvertItem always passes Nothing, so each counter there is a new object; with a
            ' supplied dest, only CounterType and Count are overwritten.
            If (dest Is Nothing) Then
                Dim oItem As New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
                dest = oItem
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' V65 -> V66 SizeCounter変換
        ''' </summary>
        ''' <param name="source">変換元プロパティ v65</param>
        ''' <param name="dest">変換先プロパティ v66</param>
        ''' <returns>変換先プロパティ v66</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As DataObjectV65.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            ' As with ConvertTypeCounter, a new counter is built when dest is Nothing, and only
            ' SizeCode and Count are set.
            If (dest Is Nothing) Then
                Dim oItem As New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
                dest = oItem
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class

End Namespace
