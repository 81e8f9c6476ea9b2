' Converts user authentication records from the V40 data objects into the V66 data objects.
' CreateCollection builds a new V66 list, and MoveCollection writes converted items into existing
' slots of a V66 list. Both hand each record to ConvertItem, which passes the user settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' class holds no fields, so calls share no state. The CAppOption argument only decides whether an
' enabled function is mapped to colour or to black-only output.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V40toV66.Common

Namespace V40toV66.UserAuth

    ''' <summary>
    ''' ユーザ認証用ユーティリティー
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザ情報リストのConvert
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <param name="oAppOption">コンバートオプションセッティングs</param>
        ''' <returns>変換済みのリスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) _
                As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

            ' Builds a new V66 list with one converted entry per source entry, in source order. An
            ' empty source gives an empty list.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

            For Each item As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V66
                ' record. A Nothing source item comes back as Nothing and is still added, so the
                ' counts stay equal.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next item

            Return destList

        End Function

        ''' <summary>
        ''' ユーザ情報リストのMove
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <param name="destList">変換先のリスト</param>
        ''' <param name="intStartIndex">分割変換開始位置</param>
        ''' <param name="oAppOption">コンバートオプションセッティングs</param>
        ''' <returns>編集済みの件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) _
                As Integer

            ' Reuses existing destination records rather than appending. First it gathers the
            ' indices of eligible slots from intStartIndex onward. Then it fills those slots with
            ' converted source items. The return value is the number of slots actually
            ' overwritten.
            Dim i As Integer
            Dim intDestIndexList() As Integer = Nothing
            Dim intCount As Integer = 0
            Dim j As Integer = 0

            With destList
                ' A start index past the last element leaves the destination untouched and returns
                ' 0. This covers an empty destination list.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots whose V66 flag is Modified or Registered become targets. All
                        ' other slots are skipped and keep their contents.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The index array grows by one element per hit. For example,
                                ' eligible slots at 3 and 7 give intDestIndexList = {3, 7} and
                                ' intCount = 2.
                                ReDim Preserve intDestIndexList(intCount)
                                intDestIndexList(intCount) = i
                                intCount += 1
                        End Select
                    Next i
                    ' With no eligible slot, the source list is never enumerated and the function
                    ' returns 0.
                    If intCount > 0 Then
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                    ' Source entries flagged Add, Modify or NoData are paired in
                                    ' order with the collected slots: the first such entry
                                    ' overwrites the first Modify/Reference slot, the second the
                                    ' next, and so on. Other source entries use no slot. Once
                                    ' every slot is filled, the remaining items are not moved.
                                    If j >= intCount Then Exit For
                                    ' ConvertItem writes into the existing slot object, so its
                                    ' return value is not needed. That record's AuthUserSetting
                                    ' and AuthCounter are replaced with newly built objects. Its
                                    ' UserAuthData fields are overwritten in place.
                                    ConvertItem(item, .Item(intDestIndexList(j)), oAppOption)
                                    j += 1
                            End Select
                        Next item
                    End If
                End If
            End With

            ' j counts the source items placed. It is the smaller of the eligible slot count and
            ' the number of qualifying source items. For example, 2 slots and 5 qualifying items
            ' return 2.
            Return j

        End Function

        ''' <summary>
        ''' デバイス設定情報のConvert
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <param name="oAppOption">コンバートオプションセッティングs</param>
        ''' <returns>変換済みデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) _
                As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo

            ' A Nothing source gives Nothing back, whatever dest was. An existing dest passed in
            ' is then left unchanged.
            If IsNothing(source) Then
                Return Nothing
            End If

            ' When called from CreateCollection, dest is always Nothing here, so a new V66 record
            ' is built. MoveCollection supplies an existing one instead.
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
            End If

            Dim i As Integer

            With dest
                'ユーザ設定
                If Not IsNothing(source.AuthUserSetting) Then
                    ' Nothing is passed, so a brand-new settings object replaces whatever dest
                    ' already held. This must run before the card data copy below; otherwise that
                    ' copy would land on the old object and be discarded.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption) 'MODIFY 2016.01.20 クラウド対応
                End If

                'カード認証パスワード
                If Not IsNothing(source.UserAuthData) Then
                    With .UserAuthData
                        ' Biometric entries are not copied. The destination's UserAuthData keeps
                        ' its current values: defaults for a new record, or the earlier values of
                        ' a reused slot.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card authentication data lives on the settings object just created
                            ' from the source. It is assigned by reference from the source's
                            ' settings, not converted.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData 'MODIFY 2015.11.18 BugTrackerNo.849 ユーザ追加時にカード認証数が増えるバグの修正
                        End If
                    End With
                End If

                If Not IsNothing(source.AuthCounter) Then
                    ' The counter block is always rebuilt from scratch. Each of the five lists
                    ' below is a new collection filled in source order, so list lengths and order
                    ' match the source.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo

                        .UserType = source.AuthCounter.UserType ' ユーザータイプをmagicColor3130対応へプロパティ追加

                        i = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each entry becomes a new V66 counter because Nothing is passed as the
                        ' target. An empty source list yields an empty destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next i
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next i

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i

                    End With
                End If

                Dim referGroupList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

                'ユーザ認証ライセンス
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer level values are copied from the source licence. The group
                    ' list that follows is generated rather than copied.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends exactly 20 group entries numbered "1" to "20" as strings. Only
                    ' ReferGroupNo is set on each. The source's own group entries are never read.
                    For i = 1 To 20
                        referGroupList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroupList.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroupList)
                    Next i
                End With

                'データ編集状態へ変更(未編集=>変換) レコード削除はMoveCollectionで対応している
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                'カウンタクリア実行フラグ(初期値:False)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' The same object the caller passed in is returned when dest was supplied, or the
            ' newly created record when it was Nothing.
            Return dest

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) _
                As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' also ends up pointing at the new object. ConvertItem passes a literal Nothing, so it
            ' relies only on the return value.
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Plain field copies. Strings, including Password, are assigned as they are, with
                ' no transformation.
                .AuthNo = source.AuthNo
                .UserType = source.UserType 'Magiccolor3130対応
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID

                'DeviceAccount.SynchronizedTrack 暫定対応（片方向の同期）
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' SynchronizedTrack is derived rather than copied. It is "On" whenever a track
                    ' name is present and "Off" for Nothing or an empty string. For example,
                    ' TrackName "Sales" gives "On".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限の設定
                With .FunctionLimit
                    ' The V40 boolean flags are kept as they are. Five of them also feed the
                    ' string-valued "2" settings below. Box, manual address input and scan to USB
                    ' have no such counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    'ソース/ドメイン/出力先別出力制限
                    If source.FunctionLimit.IsEnablePrint Then
                        ' Each derived setting follows one rule. A disabled function gives "Off".
                        ' An enabled one gives "All" when BulkFunctionConvertTrueIsColor is set
                        ' and "BlackOnly" otherwise. For example, IsEnableCopy True with the
                        ' option False gives EnableCopy2 = "BlackOnly".
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                '総印刷枚数制限
                With .TotalPrint
                    ' The limit groups are copied value by value into the sub-objects that the new
                    ' V66 settings object already holds. No limit is checked or range-adjusted.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'ブラック印刷可能枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷可能枚数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信可能
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス数制限
                With .BoxNumberLimit
                    ' Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' carried over independently. No consistency is enforced between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' Returns dest, which is either the object passed in or the one created above.
            Return dest

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            ' Same ByRef pattern as ConvertAuthUserSetting: a Nothing target is replaced by a new
            ' counter, and the caller's variable sees it.
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Counter type and count are copied directly. No counter type is remapped between
                ' versions.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            ' Allocates a new size counter only when the caller supplied none. An existing one is
            ' overwritten in place.
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' Size code and count pass through unchanged, so totals per paper size are
                ' preserved one-to-one.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            ' ConvertItem always passes Nothing, so each size counter it adds is a newly created
            ' object.
            Return dest

        End Function

    End Class

End Namespace
