' Converts V4.01 user-authentication records into the V72 data objects. CreateCollection builds a
' new collection with one newly converted item per source entry. MoveCollection instead overwrites
' existing destination items in place, pairing source entries with destination slots by their edit
' flags. Both go through ConvertItem, which hands the per-user settings to ConvertAuthUserSetting
' and the counter lists to ConvertTypeCounter and ConvertSizeCounter. The oAppOption argument is
' passed down unchanged and is read only in ConvertAuthUserSetting, where it decides the colour
' level of the derived function limits.
Imports DRADEVIO.bt.psa.v2

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V401toV72.UserAuth

    ''' <summary>
    ''' ユーザー認証設定クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' UserAuthのRマージ
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            ' The result is always a new collection in source order, because passing Nothing as
            ' dest makes ConvertItem allocate a new CUserInfo for every entry.
            Dim cDest As New CUserInfoCollection

            For Each cItem As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
                ' A Nothing entry in sourceList makes ConvertItem return Nothing, which is added
                ' to the collection as it is.
                cDest.Add(ConvertItem(cItem, Nothing, oAppOption))
            Next

            Return cDest
        End Function

        ''' <summary>
        ''' UserAuthのUマージ
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <returns>(Common_3. 3.)</returns>
        ''' <remarks>
        ''' sourceListの全項目の内容をdestListの全項目にコピーする
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' iFlag collects the destination indices that may receive data. i counts those indices
            ' and j counts the source items actually written.
            Dim iFlag() As Integer = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim lngRet As Integer
            Dim cEditFlag As CEnumDefine.EEditFlag

            '2) に基づきdestListの項目がsourceList全項目数より大きい場合のみ処理を行う
            If intStartIndex < destList.Count Then
                'Add or Delete,Updateの項目数を求める
                For lngRet = intStartIndex To destList.Count - 1
                    ' Only destination slots at or after intStartIndex flagged Appended or
                    ' Modified are eligible; slots flagged Registered, Deleted or anything else
                    ' are left alone.
                    cEditFlag = destList.Item(lngRet).EditFlag
                    If cEditFlag = CEnumDefine.EEditFlag.Appended OrElse cEditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' The array grows by one per match, so after the loop iFlag holds i
                        ' indices in ascending order.
                        ReDim Preserve iFlag(i)
                        iFlag(i) = lngRet
                        i = i + 1
                    End If
                Next

                ' With no eligible slot the source list is never read and the method returns 0.
                If i > 0 Then

                    ' Example: intStartIndex 2 with destination flags (-, -, Appended, Registered,
                    ' Modified, Deleted) gives iFlag {2, 4}. Source flags (Deleted, Registered,
                    ' Appended, Modified) then write the Registered item into slot 2 and the
                    ' Appended item into slot 4. The Deleted item is skipped without using a slot,
                    ' the loop stops at the Modified item, and the method returns 2.
                    For Each cItem As DataObjectV401.Device.UserAuth.CUserInfo In sourceList
                        Select Case cItem.EditFlag
                            Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every eligible slot is filled, so any further source
                                ' items are not written.
                                If j >= i Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' returned reference is not needed. Its AuthUserSetting is
                                ' replaced by a new object rather than merged.
                                ConvertItem(cItem, destList.Item(iFlag(j)), oAppOption)
                                j = j + 1
                        End Select
                    Next

                End If

            End If

            ' Returns the number of source items written. This is at most the number of eligible
            ' slots, and 0 when intStartIndex is not below destList.Count.
            Return j
        End Function

        ''' <summary>
        ''' UserAuth項目のコピー(変換)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New CUserInfo
            With dest
                ' AuthUserSetting is always rebuilt from scratch because Nothing is passed as its
                ' destination. Every later write into .AuthUserSetting, including the card-copy
                ' flag and the refer-licence settings, must come after this line or it would be
                ' lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'ユーザー認証情報 - IDm
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Identity data is copied only for the exact method string "CardAuth"; any
                        ' other method leaves dest.UserAuthData as it was. In that case
                        ' CardAuthData is also copied into the rebuilt AuthUserSetting, since
                        ' ConvertAuthUserSetting does not carry it.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            'ユーザー情報 - NFCタッチでコピーON/OFF
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '2014/06/19 Rチーム・課題管理表No.30対応
                'ユーザー認証機能カウンタ
                If Not source.AuthCounter Is Nothing Then
                    ' If the source has no counter, dest keeps its existing AuthCounter.
                    .AuthCounter = New CAuthCounter
                    ' A new CAuthCounter replaces any existing one. Each of its five lists is
                    ' rebuilt as a new collection, converting entries in index order so positions
                    ' match the source.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim j As Integer = 0
                        'トータルカウンタ
                        .TotalCounterList = New CTypeCounterCollection
                        For j = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing))
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New CTypeCounterCollection
                        For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
                        Next

                        'プリントカウンタ
                        .PrintCounterList = New CTypeCounterCollection
                        For j = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing))
                        Next

                        'スキャン/Faxカウンタ
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For j = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing))
                        Next

                        'トータルサイズカウンタ
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count, whereas the type lists above copy CounterType and Count.
                        For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With
                End If

                '2015/03/05 Rチーム・課題管理表No.125対応
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is not handled by ConvertAuthUserSetting, so it is copied
                    ' here into the newly rebuilt setting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim ogroup As CUserReferLicenceGroup
                    ' Groups are not taken from the source. Twenty new groups numbered "1" through
                    ' "20" are appended to ReferGroupList, each with only ReferGroupNo set.
                    For j As Integer = 1 To 20
                        ogroup = New CUserReferLicenceGroup()
                        ogroup.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(ogroup)
                    Next
                End With
                'EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is copied unchanged, after the edit flag has been
                ' mapped to the V72 enumeration.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the object passed as dest when one was given, otherwise the newly created
            ' one.
            Return dest
        End Function

        ''' <summary>
        ''' AuthUserSetting項目のコピー（変換）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>ユーザー認証設定</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As CAuthUserSetting
            ' Only dest may be Nothing, in which case a new CAuthUserSetting is created. The
            ' source and its FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and
            ' BoxNumberLimit members are read directly, so all of them must be present.
            If dest Is Nothing Then dest = New CAuthUserSetting
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                '認証をしない対応
                '20090225
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                '新海南対応20090403
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' SynchronizedTrack is derived rather than copied. It is "On" when the
                    ' just-copied TrackName has any text, and "Off" when TrackName is Nothing or
                    ' empty.
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                '機能利用制限
                With .FunctionLimit
                    ' The eight boolean permissions are copied one to one. IsEnableBox,
                    ' IsEnableAddressManualInput and IsEnableScanToUsb have no three-state
                    ' counterpart below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each of the five "2" fields turns its boolean into a three-state value.
                    ' False gives "Off". True gives "All" when
                    ' oAppOption.BulkFunctionConvertTrueIsColor is True, and "BlackOnly" when it
                    ' is False. For example, IsEnableCopy True with that option False yields
                    ' EnableCopy2 = "BlackOnly". oAppOption is read only for flags that are True.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = False Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "All"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = False Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "All"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = False Then
                            .EnableScan2 = "BlackOnly"
                        Else
                            .EnableScan2 = "All"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = False Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "All"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = False Then
                            .EnableFaxSend2 = "BlackOnly"
                        Else
                            .EnableFaxSend2 = "All"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                '上限設定 - 上限設定（目安）
                With .TotalPrint
                    ' Limits are copied field by field into the destination's existing sub-objects
                    ' rather than replacing those objects.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ上限設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー上限設定/Send可能
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' Only IsSend is carried over for colour sending.
                .ColorSend.IsSend = source.ColorSend.IsSend

                'ボックス設定の上限設定
                With .BoxNumberLimit
                    ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as
                    ' given; neither is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' Because dest is ByRef, the caller's variable also receives any newly created object.
            Return dest
        End Function

        ''' <summary>
        ''' TypeCounter項目のコピー（変換）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>TypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' A new counter is created only when dest is Nothing; otherwise the passed object is
            ' overwritten in place and returned.
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' SizeCounter項目のコピー（変換）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>SizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, copying SizeCode and Count instead
            ' of CounterType and Count.
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
