' Converts user-authentication records from the V74 data objects into the V512s data objects.
' Records either go into a brand-new collection or overwrite selected entries of an existing one.
' CreateCollection and MoveCollection both hand each record to ConvertItem, which rebuilds the
' authentication settings through ConvertAuthUserSetting and the counter lists through
' ConvertTypeCounter and ConvertSizeCounter. Every method is shared and keeps no state between
' calls; the only thing carried across items is the slot index list that MoveCollection builds
' before it writes. Some destination values are forced rather than copied, such as the twenty
' licence groups and several print and send permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV512s.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CUser

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function CreateCollection( _
                                            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                       ) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection
            Dim objInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = Nothing

            ' The result always has one entry per source item, in source order.
            Dim restList As New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection

            For Each objInfo In sourceList
                ' ConvertItem gets Nothing as its target, so each source item becomes a freshly
                ' created destination object. A Nothing entry in sourceList is added as Nothing,
                ' because ConvertItem returns Nothing for it.
                restList.Add(ConvertItem(objInfo, Nothing, oAppOption))
            Next


            Return restList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' コレクション編集フラグを考慮したマージ
        ''' </summary>
        ''' <param name="sourceList">変換元オブジェクト</param>
        ''' <param name="destList">変換後オブジェクト</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>更新件数</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection( _
                                ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
                                ByVal intStartIndex As Integer, _
                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           ) As Integer
            Dim objInfo As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo = Nothing

            ' Holds the indexes into destList of the slots that may be overwritten, grown one
            ' element at a time by ReDim Preserve. It stays Nothing when no slot qualifies, which
            ' is why it is read only under intDestCount > 0.
            Dim arrDest() As Integer = Nothing
            Dim intDestCount As Integer = 0
            ' Counts the items written and becomes the return value; it also selects the next slot
            ' in arrDest.
            Dim intSourceCounter As Integer = 0
            Dim intCounter As Integer

            ' destList is ByRef but is never reassigned; changes reach the caller through its
            ' existing items.
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only slots at or after intStartIndex whose V512s flag is Modified or Deleted
                    ' are gathered, in ascending order. For example, with intStartIndex 1 and
                    ' flags at indexes 1 to 4 of Modified, another flag, Deleted, Modified,
                    ' arrDest becomes {1, 3, 4} and intDestCount is 3.
                    For intCounter = intStartIndex To .Count - 1
                        Select Case .Item(intCounter).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ReDim Preserve arrDest(intDestCount)
                                arrDest(intDestCount) = intCounter
                                intDestCount += 1
                        End Select
                    Next

                    If intDestCount > 0 Then

                        ' Each source item flagged Normal, Add or Modify takes the next collected
                        ' slot in order. Qualifying items beyond the last slot are not converted.
                        For Each objInfo In sourceList
                            ' Source items with any other flag are skipped and use no slot.
                            ' Continuing the example, if five source items qualify, the first
                            ' three are written to indexes 1, 3 and 4, and 3 is returned.
                            Select Case objInfo.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If intSourceCounter >= intDestCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place,
                                    ' so the entry keeps its position in destList and the return
                                    ' value is not needed. The entry's edit flag is overwritten
                                    ' from the source flag as part of that conversion.
                                    ConvertItem(objInfo, .Item(arrDest(intSourceCounter)), oAppOption)
                                    intSourceCounter += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Counts the destination entries overwritten, not the source items examined.
            Return intSourceCounter
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 項目の変換処理
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                            As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing and leaves any given dest unchanged.
            If source Is Nothing Then Return Nothing

            ' With no target, a new object is filled. With a target, as MoveCollection passes, its
            ' fields are overwritten in place and that same object is returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' AuthUserSetting is always replaced by a newly built object, because Nothing is
                ' passed as its target, so settings already on dest are discarded rather than
                ' merged. Anything later that writes into dest.AuthUserSetting must come after
                ' this line, or it would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for card authentication. For any
                        ' other method, or when the source has none, dest.UserAuthData keeps
                        ' whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            '【N順項目】で追加
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data goes onto the AuthUserSetting created above, which is
                            ' why this copy cannot move before that assignment.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counters, dest.AuthCounter is left as it was. Otherwise a
                ' new counter object replaces it, and each of its lists is rebuilt from scratch.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DataObjectV512s.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()

                        ' Counters are converted one by one into new objects, keeping source
                        ' order; an empty source list gives an empty destination list.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Copy, print and scan/fax counters follow the same pattern as the total
                        ' counters.
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter and carry a size code in
                        ' place of a counter type.
                        .TotalSizeCounterList = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If

                '*******************************************************************************************************************
                '2008.02 Start
                '・【GA用】
                '　新仕様（No148)で追加
                '　ライセンス管理
                '*******************************************************************************************************************
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the level setting is copied from the source licence data; the group
                    ' list below is not.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim objReferLicenceGroup As DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty groups numbered "1" to "20" as strings, whatever groups the
                    ' source had. Nothing else on each group is set here.
                    For i As Integer = 1 To 20
                        objReferLicenceGroup = New DataObjectV512s.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        objReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End With
                '*************************
                '2008.02 End
                '*************************

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV512s.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 項目の変換処理（認証ユーザー管理情報）
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                       ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller passing a Nothing variable also gets the new object back
            ' in that variable; ConvertItem passes a literal Nothing and uses only the return
            ' value. source must not be Nothing, since its members are read without a check.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword

                '*******************************************************************************************************************
                '2007.01 Start
                '・【N順項目】
                '　No.169_画面遷移に関する処理不備
                '　【問題】画面遷移時にSetユーザー情報を保有していない為
                '　        再取得しなければならない（制限値は存在しても良い）
                '　【修正】取得場所を変更
                '*******************************************************************************************************************
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID

                '総印刷枚数制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒印刷枚数制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    ' The IsPrint copied here is later forced to True, so only the limit fields
                    ' keep the source values.
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷枚数制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    ' As with the black-and-white settings, IsPrint is overridden further down and
                    ' only IsLimitOn and Limit survive from the source.
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信制限
                .ColorSend.IsSend = source.ColorSend.IsSend

                'ファンクション制限
                With .FunctionLimit
                    ' These five flags are copied first but then overwritten below from the string
                    ' settings, so IsEnableBox is the only flag in this group whose source value
                    ' survives.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' FaxOnly is mapped to Off; every other value, including Off, passes through
                    ' unchanged.
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If
                    ' The USB, browser, authentication-device, mobile-print and USB-read
                    ' permissions are copied straight across and are not touched again.
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    ' Each string setting maps to a boolean by a single test: "Off" gives False
                    ' and any other value gives True. For example, EnableCopy2 "On" with
                    ' IsEnableCopy False in the source yields IsEnableCopy True.
                    With source.FunctionLimit
                        ' パラメータの入れ替え 
                        ' Print
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        ' PrintSend
                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If
                        ' Copy
                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If
                        ' Scan
                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If
                        ' Fax
                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With

                    ' 固定値を入れる 
                    dest.ColorSend.IsSend = True
                    ' Along with ColorSend.IsSend just above, these permissions are set to True
                    ' whatever the source held, overriding the copies made earlier in this method.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With  ' function

                'ボックス制限
                With .BoxNumberLimit
                    ' Both the boolean and value forms of the box limit are copied side by side.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' The same object is returned as is left in dest, so callers may use either.
            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 項目の変換処理（色別枚数情報）
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter

            ' Fills the given counter or a new one. Callers in this class always pass Nothing, so
            ' each converted counter is a distinct new object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only the counter type and count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' 項目の変換処理（用紙サイズ別枚数情報）
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter) _
                                                    As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern as ConvertTypeCounter, keyed by size code instead of
            ' counter type.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Only the size code and count are carried over.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
