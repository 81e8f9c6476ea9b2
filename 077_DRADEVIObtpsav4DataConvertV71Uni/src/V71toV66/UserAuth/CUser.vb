' Converts V71 user-authentication records into V66 ones. CreateCollection builds a new list by
' converting every item. MoveCollection instead writes converted values into existing V66 entries,
' which it picks by edit flag starting at a given index, and returns how many it filled.
' ConvertItem does the per-user work: it delegates the user setting to ConvertAuthUserSetting,
' copies card-auth data, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and fills the refer-licence settings. Because the user setting is rebuilt
' first, every later step that writes into it must follow that call.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV66.Common
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66

Namespace V71toV66.UserAuth

    ''' <summary>
    '''ユーザー認証管理クラス
    ''' </summary>
    Public Class CUser

        '#################################################################################
        ' 関数/メソッド
        '#################################################################################
        '=================================================================================
        ''' <summary>
        ''' 変換（V71->V66）
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="oAppOption">アプリケーション動作環境情報</param>
        ''' <returns>変換結果</returns>
        '=================================================================================
        Public Shared Function CreateCollection(ByVal sourceList As V71.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V66.Device.UserAuth.CUserInfoCollection
            ' Each source item is converted in order into a new V66 object. A Nothing source item
            ' yields a Nothing entry, so the result keeps the same count and positions as
            ' sourceList.
            Dim destList As New V66.Device.UserAuth.CUserInfoCollection

            ' ConvertItem gets Nothing as dest, so the new object exists only through its return
            ' value.
            For Each item As V71.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

        '=================================================================================
        ''' <summary>
        ''' 変換（V71->V66）、コレクションの中身をクラスインスタンスにし任せ（値のみの変換）
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">変換開始インデックス番号（自由項目の変換の場合に使用）</param>
        ''' <param name="oAppOption">アプリケーション動作環境情報</param>
        ''' <returns>変換した件数</returns>
        '=================================================================================
        Public Shared Function MoveCollection(ByVal sourceList As V71.Device.UserAuth.CUserInfoCollection, ByRef destList As V66.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Holds the indexes of destination slots that may receive data, grown one element at a
            ' time with ReDim Preserve. It stays Nothing when no slot qualifies.
            Dim intListSubscript() As Integer = Nothing
            Dim intAddCount As Integer = 0
            ' Counts the source items written so far; it is both the return value and the position
            ' of the next slot to use.
            Dim intUpdateCount As Integer = 0
            ' 最後にコレクションに追加されたアイテムの要素番号を得る
            If intStartIndex < destList.Count Then
                ' Slots are searched only from intStartIndex onward. A start index at or past
                ' Count skips all work, and the method returns 0.
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only destination entries flagged Appended or Modified become slots, recorded
                    ' in ascending index order.
                    Select Case destList.Item(i).EditFlag
                        Case V66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            V66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intListSubscript(intAddCount)
                            intListSubscript(intAddCount) = i
                            intAddCount += 1
                    End Select
                Next

                ' Example: destList has 5 entries and intStartIndex is 2, with Appended at index
                ' 2, some other flag at 3 and Modified at 4. The slots are then {2, 4}. If
                ' sourceList is Registered, Deleted, Appended, Modified, the Registered item fills
                ' slot 2, the Deleted item is skipped, the Appended item fills slot 4, and the
                ' Modified item reaches the limit and ends the loop. The method returns 2.
                If intAddCount > 0 Then
                    For Each OldItem As V71.Device.UserAuth.CUserInfo In sourceList
                        Select Case OldItem.EditFlag
                            ' Source items flagged Appended, Modified or Registered use up slots
                            ' in order, and items with other flags take none. Once every slot is
                            ' filled the loop exits, leaving later matching items unconverted.
                            Case V71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                V71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                V71.Device.Common.CEnumDefine.EEditFlag.Registered
                                If intUpdateCount >= intAddCount Then Exit For
                                ' The existing destination object is filled in place, so the list
                                ' keeps its object references and the return value is not needed.
                                ConvertItem(OldItem, destList.Item(intListSubscript(intUpdateCount)), oAppOption)

                                intUpdateCount += 1
                        End Select
                    Next
                End If
            End If
            Return intUpdateCount
        End Function

        '=================================================================================
        ''' <summary>
        ''' 変換（V71->V66）、クラスのコピー
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーション動作環境情報</param>
        ''' <returns>変換結果</returns>
        '=================================================================================
        Public Shared Function ConvertItem(ByVal source As V71.Device.UserAuth.CUserInfo, ByVal dest As V66.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As V66.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so an object created here reaches the caller only through the return
            ' value. CreateCollection relies on that, while MoveCollection passes an existing
            ' entry that is filled in place.
            If dest Is Nothing Then
                dest = New V66.Device.UserAuth.CUserInfo
            End If
            With dest
                ' AuthUserSetting is replaced by a newly built object, not updated. The card-auth
                ' and refer-licence steps below write into this new object, so they must run after
                ' this line or their values would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    ' This writes into dest's existing UserAuthData, which must not be Nothing
                    ' when the source uses card authentication. For any other DeviceAuthMethod
                    ' nothing is copied, and dest's UserAuthData keeps its previous values.
                    With .UserAuthData
                        ' 認証方法で必要な情報をコピーする
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so it is set
                            ' here, and only for card authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'カウンタ
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces dest's. When source has no counter, dest keeps
                    ' whatever counter it already had.
                    .AuthCounter = New V66.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' subScript is reused by all five loops, and each loop restarts it at 0.
                        ' An empty source list gives an empty destination list, because For 0 To
                        ' -1 runs no iterations.
                        Dim subScript As Integer = 0
                        '合計
                        .TotalCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subScript = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(subScript), Nothing))
                        Next
                        'コピー
                        .CopyCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subScript = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(subScript), Nothing))
                        Next
                        'ファクス印字
                        .PrintCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subScript = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(subScript), Nothing))
                        Next
                        'スキャン送信・ファクス送信
                        .ScanFaxCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subScript = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(subScript), Nothing))
                        Next

                        '合計サイズ
                        .TotalSizeCounterList = New V66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, and the four type-counter
                        ' lists go through ConvertTypeCounter.
                        For subScript = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(subScript), Nothing))
                        Next
                    End With

                End If

                ' 参照制限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is copied here rather than in ConvertAuthUserSetting, onto
                    ' the AuthUserSetting built at the start of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oCUserReferLicenceGroup As V66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Refer groups are not read from source. The loop appends 20 new groups to the
                    ' new AuthUserSetting's ReferGroupList and sets only ReferGroupNo. Do...Loop
                    ' While tests after the body, so intCount runs 1 to 20, giving "1" to "20",
                    ' and stops at 21.
                    Dim intCount As Integer = 1
                    Do
                        oCUserReferLicenceGroup = New V66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' 参照グループNo.
                        oCUserReferLicenceGroup.ReferGroupNo = intCount.ToString
                        ' ユーザーが所属している参照グループリストに追加する
                        .ReferGroupList.Add(oCUserReferLicenceGroup)

                        intCount += 1
                    Loop While intCount <= 20
                End With

                ' EditFlag is mapped through CCommon rather than assigned, because V71 and V66
                ' declare separate EEditFlag enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear flag is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '=================================================================================
        ''' <summary>
        ''' 認証ユーザー情報変換（V71->V66）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーション動作環境情報</param>
        ''' <returns>データ変換</returns>
        '=================================================================================
        Public Shared Function ConvertAuthUserSetting(ByVal source As V71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                                      As V66.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a Nothing passed by the caller is replaced by the new object.
            ' ConvertItem passes a literal Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New V66.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' source and its nested objects, and dest's matching nested objects, are dereferenced
            ' without checks, so none of them may be Nothing.
            With dest
                '基本情報設定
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

                '部課設定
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

                'アクセス制限
                With .FunctionLimit
                    ' The boolean flags and the "2" string fields are copied independently of each
                    ' other, and neither is derived from the other.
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
                    ' Only the copy, print and print-send strings pass through
                    ' CCommon.ConvertFunctionLimitV71toV66forPrint together with oAppOption. The
                    ' scan and fax strings below are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV66forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV66forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV66forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                'ボックス制限
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied as
                    ' they stand.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        '=================================================================================
        ''' <summary>
        ''' カウンタ情報（機能ごと）変換（V71->V66）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>データ変換</returns>
        '=================================================================================
        Public Shared Function ConvertTypeCounter(ByVal source As V71.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V66.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As V66.Device.UserAuth.Parameter.CTypeCounter
            ' dest is ByRef, so a Nothing passed by the caller is replaced by the new counter.
            ' ConvertItem passes Nothing for every list element, so each element becomes a new
            ' object holding CounterType and Count.
            If dest Is Nothing Then
                dest = New V66.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '=================================================================================
        ''' <summary>
        ''' カウンタ情報（サイズ別）変換（V71->V66）
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>データ変換</returns>
        '=================================================================================
        Public Shared Function ConvertSizeCounter(ByVal source As V71.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V66.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As V66.Device.UserAuth.Parameter.CSizeCounter
            ' This follows the same pattern as ConvertTypeCounter: a Nothing dest is replaced by a
            ' new size counter holding SizeCode and Count, and source must not be Nothing.
            If dest Is Nothing Then
                dest = New V66.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
