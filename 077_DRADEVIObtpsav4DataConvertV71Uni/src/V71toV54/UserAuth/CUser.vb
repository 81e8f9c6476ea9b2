' Converts user-authentication records from V71 data objects to V54 ones, either as a new
' collection (CreateCollection) or by overwriting selected entries of an existing V54 collection
' (MoveCollection). Both paths rely on ConvertItem. ConvertItem first builds the user setting
' through ConvertAuthUserSetting, then layers card-auth data, usage counters, refer-level values
' and a fixed set of refer groups on top of it. Order matters: ConvertItem writes into the
' AuthUserSetting object that ConvertAuthUserSetting has just returned, so those writes must come
' after that call. The app option is read only when the print-related function limits are handed
' to CCommon.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV54.Common

Namespace V71toV54.UserAuth
Public Class CUser

    ''' <summary>
    ''' CUserInfoCollection変換　（V6.9→5.4）
    ''' </summary>
    ''' <param name="sourceList">CUserInfoCollection</param>
    ''' <param name="oAppOption">CAppOption</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection _
       , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
       ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection

        ' Makes one new V54 entry per source entry, in source order. Each ConvertItem call gets
        ' Nothing as dest, so a new object is made. A Nothing source entry gives Nothing to Add.
        Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection()
        For Each userInfo As CUserInfo In sourceList
            ret.Add(ConvertItem(userInfo, Nothing, oAppOption))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' CUserInfoCollection変換　（V6.9→5.4）
    ''' </summary>
    ''' <param name="sourceList">CUserInfoCollection</param>
    ''' <param name="destList">変換先CUserInfoCollection</param>
    ''' <param name="intStartIndex">開始位置</param>
    ''' <returns>変換数</returns>
    ''' <remarks></remarks>
    ''' <param name="oAppOption">CAppOption</param>
    Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection _
       , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection _
       , ByVal intStartIndex As Integer _
       , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
       ) As Integer

        ' destIndex holds the positions of destList entries that may be overwritten. intIndexCount
        ' is how many positions were found, and intCount is how many have been written, which is
        ' the return value.
        Dim destIndex() As Integer = Nothing
        Dim intIndexCount As Integer = 0
        Dim intCount As Integer = 0
        With destList
            ' Nothing is written and 0 is returned unless intStartIndex is at or before the last entry.
            ' For example, with 5 entries a start of 4 scans entry 4, but a start of 5
            ' scans none.
            If intStartIndex <= (.Count - 1) Then
                ' 次の登録項目が存在する場合は、更新前の箇所から探します
                For intIndex As Integer = intStartIndex To .Count - 1
                    ' Unlike the track conversion, destination entries flagged Deleted are taken
                    ' as slots as well as those flagged Appended. Example: flags [Appended, other,
                    ' Deleted, Appended] with intStartIndex 1 give slots {2, 3}.
                    Select Case .Item(intIndex).EditFlag
                        Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' 該当要素数を拡張
                            ReDim Preserve destIndex(intIndexCount)
                            destIndex(intIndexCount) = intIndex
                            intIndexCount += 1
                        Case Else
                            ' それ以外なので何もしない
                    End Select
                Next
                If intIndexCount > 0 Then
                    For Each userInfo As CUserInfo In sourceList
                        ' Source entries flagged Add, Edit or Delete fill the collected slots in
                        ' order. Other entries use no slot. Such entries beyond the
                        ' slots collected are not written.
                        Select Case userInfo.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Once every slot is filled, remaining source entries are ignored,
                                ' so the result is never above intIndexCount. With slots {2, 3}
                                ' and source flags [Modified, other, Appended, Deleted], source 0
                                ' goes into slot 2, source 2 goes into slot 3, and 2 is returned.
                                If intCount >= intIndexCount Then Exit For
                                ' The converted data goes into the existing destination object, so
                                ' the returned reference is not needed.
                                ConvertItem(userInfo, .Item(destIndex(intCount)), oAppOption)
                                intCount += 1
                            Case Else
                                '何もしない
                        End Select
                    Next
                End If
            End If
        End With
        Return intCount
    End Function

    ''' <summary>
    ''' CUserInfo変換　（V6.9→5.4）
    ''' </summary>
    ''' <param name="source">CUserInfo(Source)</param>
    ''' <param name="dest">CUserInfo(Destination)</param>
    ''' <returns>変換先のオブジェクト</returns>
    ''' <remarks></remarks>
    ''' <param name="oAppOption">CAppOption</param>
    Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo,
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo

        Dim intIndex As Integer
        Dim intLoopCount As Integer

        ' A Nothing source returns Nothing without touching dest. Otherwise dest is filled in
        ' place, or created when Nothing, and then returned.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' AuthUserSetting is always replaced with a new object from ConvertAuthUserSetting, so
            ' any setting already on dest is dropped. Every later write to AuthUserSetting in this
            ' method lands on that new object and must stay after this line.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not (source.UserAuthData Is Nothing) Then
                ' ユーザー認証設定用データ
                With .UserAuthData
                    ' Card data is copied only when the method is "CardAuth"; for any other
                    ' method, dest.UserAuthData keeps its existing values. CardAuthData is copied
                    ' from source here because ConvertAuthUserSetting does not carry it. This copy
                    ' must follow the replacement of AuthUserSetting above.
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

            If Not (source.AuthCounter Is Nothing) Then
                ' 使用枚数カウンタ
                .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intIndex = 0
                    .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next

                End With
            End If

            'レベル制限
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Refer-level values are set directly on the new AuthUserSetting, because
                ' ConvertAuthUserSetting does not copy them.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'グループ制限
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim uReferLicenseGroup As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' Adds 20 groups numbered "1" to "20", each carrying only its number; the source's
                ' refer-group settings are not read. The list is appended to, not cleared, so it
                ' holds these 20 groups in addition to anything the new AuthUserSetting already
                ' had.
                For intLoopCount = 1 To 20
                    uReferLicenseGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    uReferLicenseGroup.ReferGroupNo = intLoopCount.ToString
                    .ReferGroupList.Add(uReferLicenseGroup)
                Next
            End With

            ' 書込み用パラメータ
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            ' Set for every non-null source, whether or not the optional card and counter blocks
            ' were present.
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With
        Return dest

    End Function

    ''' <summary>
    ''' CAuthUserSetting変換　（V6.9→5.4）
    ''' </summary>
    ''' <param name="source">CAuthUserSetting(Source)</param>
    ''' <param name="dest">CAuthUserSetting(Destination)</param>
    ''' <returns>変換先のオブジェクト</returns>
    ''' <remarks></remarks>
    ''' <param name="oAppOption">CAppOption</param>
    Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting,
                                                  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting,
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

        ' Copies the V71 user setting into dest and returns it; dest is created when Nothing and
        ' passed back through ByRef. source and its nested groups are read without checks, and
        ' dest's nested groups are written through With blocks, so all of them must exist.
        ' Card-auth data and refer-licence settings are not copied here; ConvertItem adds them
        ' afterwards.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting()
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

            ' 合計制限
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' モノクロプリント
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' カラープリント
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' カラー送信制限
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With


            ' 機能制限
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
                ' Copy, print and print-send limits go through CCommon together with oAppOption.
                ' The boolean flags and the scan and fax-send limits are copied unchanged. Unlike
                ' the track setting conversion, this path takes no monochrome parameter.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV54forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV54forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV54forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            'BOX利用制限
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
    ''' CTypeCounter変換　（V6.9→5.4）
    ''' </summary>
    ''' <param name="source">CTypeCounter(Source)</param>
    ''' <param name="dest">CTypeCounter(Destination)</param>
    ''' <returns>変換先のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        ' Copies the type and count into dest, which is created when Nothing and also handed back
        ' through ByRef. source must not be Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounter変換　（V6.9→5.4）
    ''' </summary>
    ''' <param name="source">CSizeCounter(Source)</param>
    ''' <param name="dest">CSizeCounter(Destination)</param>
    ''' <returns>変換先のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        ' Same pattern for size counters: the size code and count are copied onto dest, which is
        ' created when Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
