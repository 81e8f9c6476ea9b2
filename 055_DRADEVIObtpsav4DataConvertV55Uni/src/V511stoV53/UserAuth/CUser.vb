' Converts user authentication records from the V511s data objects into V53 data objects.
' CreateCollection builds a new V53 collection by passing each source record through ConvertItem.
' MoveCollection instead overwrites chosen entries of an existing destination collection in place.
' For one record, ConvertItem builds a new auth user setting through ConvertAuthUserSetting,
' copies card data, rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter, and
' fills the reference licence settings. ConvertAuthUserSetting has to run first inside
' ConvertItem, because the card and reference steps write into the setting object it returns.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter

Namespace V511stoV53.UserAuth
''' <summary>
''' Has only Shared functions and no fields, so calls carry no state from one to the next.
''' </summary>
Public Class CUser

#Region "CUserInfoCollection"
    ''' <summary>
    ''' CUserInfoCollection作成
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As CUserInfoCollection
        ' Each source record gives exactly one entry, in source order, and each is a new CUserInfo
        ' because Nothing is passed as dest. An empty source gives an empty collection.
        Dim destList As New CUserInfoCollection

        For Each SourceItem As DataObjectV511s.Device.UserAuth.CUserInfo In sourceList

            ' A Nothing source entry is added as Nothing, because ConvertItem returns Nothing for
            ' it.
            destList.Add(ConvertItem(SourceItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' 項目に移送（要素作成機能は含まれません。）
    ''' </summary>
    ''' <returns>更新コレクション数</returns>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As CUserInfoCollection, _
                            ByVal intStartIndex As Integer, _
                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim intCnt As Integer
        Dim intUpdateCnt As Integer = 0
        Dim intSourceCnt As Integer = 0
        ' Will hold, in ascending order, the destination indices from intStartIndex onward whose
        ' flag is Appended or Registered. Only these slots are ever overwritten, and ReDim
        ' Preserve grows the array by one element per match.
        Dim intIndex() As Integer = Nothing

        With destList
            '項目の履歴を格納する項目はコピーしない
            If (intStartIndex <= .Count - 1) Then
                ' The scan runs only when intStartIndex is a valid index. For example, with Count
                ' 3 and a start of 3, nothing is scanned or written and 0 is returned.
                For intCnt = intStartIndex To .Count - 1
                    ' Example: with a start of 1 and entries 1 to 4 flagged Appended, Modified,
                    ' Registered, Appended, intIndex becomes 1, 3, 4 and intUpdateCnt becomes 3.
                    ' The Modified entry is not a slot.
                    Select Case .Item(intCnt).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intIndex(intUpdateCnt)
                            intIndex(intUpdateCnt) = intCnt
                            intUpdateCnt += 1
                    End Select
                Next
                ' With no qualifying slot, the source list is never enumerated and the function
                ' returns 0.
                If intUpdateCnt > 0 Then
                    For Each SourceItem As DataObjectV511s.Device.UserAuth.CUserInfo In sourceList

                        ' Only source items flagged Appended, Registered or Modified use up a
                        ' slot. Items with other flags are skipped and do not move the slot
                        ' position.
                        Select Case SourceItem.EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Qualifying source items fill the collected slots in order, so
                                ' the first goes to intIndex(0), the second to intIndex(1), and so
                                ' on. Items beyond the slots are not written.
                                If intSourceCnt >= intUpdateCnt Then Exit For
                                ' ConvertItem fills the existing destination object, so its return
                                ' value is not needed. That object gets a new AuthUserSetting, and
                                ' also a new AuthCounter when the source has one.
                                ConvertItem(SourceItem, .Item(intIndex(intSourceCnt)), oAppOption)
                                intSourceCnt += 1
                            Case Else
                                '何もしない
                        End Select

                    Next
                End If

            End If

        End With

        ' This is the number of slots written, between 0 and intUpdateCnt. In the example above,
        ' four qualifying source items give 3, and the fourth item is not converted.
        Return intSourceCnt

    End Function
#End Region

#Region "項目"
    ''' <summary>
    ''' 項目に変換する
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo

        ' A Nothing source returns Nothing and leaves any supplied dest unchanged.
        If source Is Nothing = True Then
            Return Nothing
        Else
            '２．引数としてcUnitインスタンスがわたってきていない場合は、新規にインスタンス生成
            If dest Is Nothing = True Then
                ' A new record is created only when the caller supplies none. Otherwise the
                ' caller's object is changed and returned.
                dest = New CUserInfo
            End If

            With dest
                ' This always replaces dest.AuthUserSetting with a new object, so any setting
                ' already on dest is dropped. The card and reference steps below write into this
                ' new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        '9.6	指定された認証形式がカード認証(CardAuth)の場合
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            ' Card data is copied only when the method string equals "CardAuth"
                            ' exactly. For any other method, dest.UserAuthData keeps its current
                            ' values and CardAuthData is not set.
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' CardAuthData is taken from source.AuthUserSetting, not from
                            ' UserAuthData. It is assigned after ConvertAuthUserSetting has built
                            ' the new setting object, so that object keeps it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If
                    End With
                End If

                ' When the source has no counter data, dest.AuthCounter is left as it was.
                ' Otherwise a new CAuthCounter replaces it.
                If source.AuthCounter Is Nothing = False Then

                    .AuthCounter = New CAuthCounter

                    With .AuthCounter
                        '9.8	ユーザ別カウンター情報(AuthCounter)の格納
                        '　カウンター情報AuthCounter以下をすべてセット
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intCnt As Integer = 0

                        ' Each of the five lists is rebuilt from an empty collection with new
                        ' counter objects, in source order. The source lists are read without
                        ' Nothing checks, so each one must exist.
                        .TotalCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCnt), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCnt), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCnt), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCnt), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCnt), Nothing))
                        Next
                    End With
                End If

                '9.3.	ユーザー毎の閲覧設定の格納
                '・ReferLevelの設定作成
                '・ReferGroupを規定値数(=20)だけ作成し、設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' source.AuthUserSetting is read here without a Nothing check, so the source
                    ' is expected to carry a setting. Only the level values come from the source.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim ReferLicenceGroup As CUserReferLicenceGroup
                    Dim intLoopCnt As Integer

                    ' Appends twenty groups numbered "1" to "20" as strings to the setting created
                    ' above. No group detail comes from the source; only the number is set.
                    For intLoopCnt = 1 To 20
                        ReferLicenceGroup = New CUserReferLicenceGroup
                        ReferLicenceGroup.ReferGroupNo = intLoopCnt.ToString
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With

                ' The flag goes through GetEditFlag rather than being assigned directly, because
                ' the source and target flags are enums of different data object versions.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End If
    End Function

    ''' <summary>
    ''' Copies one source setting into dest, creating dest when it is Nothing. Because dest is
    ''' ByRef, the caller's variable also receives the new object. The source must not be Nothing,
    ''' since its members are read at once.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByRef dest As CAuthUserSetting, _
                                                     ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
        If dest Is Nothing = True Then
            dest = New CAuthUserSetting
        End If

        '9.2.4	ユーザー認証情報の追加情報の生成
        '１．UserInfo.AuthUserSettingの設定方法について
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

            '・Track Nameが設定がある場合は、本情報を使用
            If String.IsNullOrEmpty(.TrackName) = False Then
                ' The test reads the TrackName just copied into dest. For example, "Sales" gives
                ' "On", while Nothing or "" gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' FunctionLimit is filled in place on the object dest already holds, so it is not
            ' replaced.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                ' Print, print send and copy follow one rule. When the function is enabled, colour
                ' print permission gives "All"; failing that, black-and-white permission gives
                ' "BlackOnly"; otherwise the value stays "Off". For example, enabled with
                ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                If source.FunctionLimit.IsEnablePrint = True Then
                    .EnablePrint2 = "Off"
                    If source.ColorPrint.IsPrint = True Then
                        .EnablePrint2 = "All"
                    ElseIf source.BwPrint.IsPrint = True Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend = True Then
                    .EnablePrintSend2 = "Off"
                    If source.ColorPrint.IsPrint = True Then
                        .EnablePrintSend2 = "All"
                    ElseIf source.BwPrint.IsPrint = True Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                ' Scan and fax send depend on ColorSend, not on the print flags. When enabled,
                ' IsSend True gives "All" and IsSend False gives "BlackOnly", so "Off" appears
                ' only when the function itself is disabled.
                If source.FunctionLimit.IsEnableScan = True Then
                    If source.ColorSend.IsSend = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy = True Then
                    .EnableCopy2 = "Off"
                    If source.ColorPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                    ElseIf source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit groups below are copied member by member into the objects dest already
            ' holds. None of them is replaced.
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
    ''' Copies type and count, creating dest when it is Nothing. ConvertItem always passes Nothing
    ''' here, so every list element is a new object and the source counter is not shared.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                                      ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Works like ConvertTypeCounter but copies the size code and count. It creates dest when it is
    ''' Nothing and hands it back through the ByRef parameter and the return value.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                                       ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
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
