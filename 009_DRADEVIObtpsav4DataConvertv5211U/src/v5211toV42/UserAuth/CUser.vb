' Converts user-authentication data from the V5211 object model (SrcCNDNS) into the V42 model
' (DstCNDNS), either into a new collection or into selected items of an existing one.
' CreateCollection and MoveCollection both send each user through ConvertItem. ConvertItem
' rebuilds the nested auth setting with ConvertAuthUserSetting and the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. All methods are Shared and keep no state; only the
' passed objects and the application option carry data. Function permissions come from the
' source's string-valued "2" fields rather than its boolean flags, and the option decides how
' black-only access is mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DstCNDNS = DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports SrcCNDNS = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DstCommon = DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports BledsContext = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV42.Common.CCommon
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace v5211toV42.UserAuth

    ''' <summary>
    ''' データクラス　ユーザーデータ
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' コレクションを作成する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">アプリケーション設定エリア</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
                                ByVal sourceList As SrcCNDNS.CUserInfoCollection, _
                                ByVal oAppOption As AppOption.CAppOption _
                            ) As DstCNDNS.CUserInfoCollection

            ' Each source item becomes a newly created destination item in source order, so the
            ' result holds one entry per source item.
            Dim _dstList As New DstCNDNS.CUserInfoCollection

            'srcList --> dstList
            For Each sourceItem As SrcCNDNS.CUserInfo In sourceList

                ' Passing Nothing as dest makes ConvertItem allocate a new CUserInfo for this
                ' entry.
                _dstList.Add(ConvertItem(sourceItem, Nothing, oAppOption))

            Next

            Return _dstList
        End Function

        ''' <summary>
        ''' コレクション内容を移動する
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">変換先開始インデックス</param>
        ''' <param name="oAppOption">アプリケーション設定エリア</param>
        ''' <returns>移動件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                                ByVal sourceList As SrcCNDNS.CUserInfoCollection, _
                                ByRef destList As DstCNDNS.CUserInfoCollection, _
                                ByVal intStartIndex As Integer, _
                                ByVal oAppOption As AppOption.CAppOption _
                            ) As Integer

            Dim intCnt As Integer
            Dim intCnt2 As Integer
            ' intDestPtrArr collects the indices of destList slots that may receive data, and
            ' intDestPtrCnt is its used length; the array grows one element at a time with ReDim
            ' Preserve.
            Dim intDestPtrArr As Integer() = Nothing
            Dim intDestPtrCnt As Integer = 0
            Dim sourceItem As SrcCNDNS.CUserInfo
            Dim destItem As DstCNDNS.CUserInfo

            With destList
                ' When intStartIndex is past the last item, including an empty destList, nothing
                ' is scanned and the method returns 0 because intCnt2 is never assigned.
                If intStartIndex <= .Count - 1 Then
                    For intCnt = intStartIndex To .Count - 1
                        '## 処理対象確認
                        Select Case .Item(intCnt).EditFlag
                            ' Only slots flagged Appended or Modified become targets. For example,
                            ' flags [Registered, Appended, Modified, Appended] with intStartIndex
                            ' 1 give pointers [1, 2, 3].
                            Case DstCommon.CEnumDefine.EEditFlag.Appended, DstCommon.CEnumDefine.EEditFlag.Modified
                            Case Else
                                '### 処理対象外
                                Continue For
                        End Select

                        '## 転送対象：ポインタの退避
                        ReDim Preserve intDestPtrArr(intDestPtrCnt)
                        intDestPtrArr(intDestPtrCnt) = intCnt
                        intDestPtrCnt += 1
                    Next

                    If intDestPtrCnt > 0 Then
                        intCnt2 = 0
                        '## データ移送
                        For Each sourceItem In sourceList

                            ' Source items are paired with target slots by position: the n-th
                            ' qualifying source item (Appended, Registered or Modified) is written
                            ' into the slot at the n-th saved pointer. Source flags [Modified,
                            ' other, Appended, Registered] with pointers [1, 2, 3] map source 0 to
                            ' slot 1, source 2 to slot 2 and source 3 to slot 3, returning 3.
                            Select Case sourceItem.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified
                                    ' Once every saved slot is filled, further qualifying source
                                    ' items are ignored, so the count never exceeds intDestPtrCnt.
                                    ' With fewer qualifying source items, the remaining slots keep
                                    ' their old contents.
                                    If intCnt2 >= intDestPtrCnt Then Exit For
                                    destItem = .Item(intDestPtrArr(intCnt2))
                                    ' The existing destination object is updated in place rather
                                    ' than replaced.
                                    ConvertItem(sourceItem, destItem, oAppOption)
                                    intCnt2 += 1
                            End Select
                        Next
                    End If
                End If

            End With
            ' The result is the number of source items written into destination slots.
            Return intCnt2
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">移動元アイテム</param>
        ''' <param name="dest">移動先アイテム</param>
        ''' <param name="oAppOption">アプリケーション設定エリア</param>
        ''' <returns>移動先アイテム</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                                    ByVal source As SrcCNDNS.CUserInfo, _
                                    ByVal dest As DstCNDNS.CUserInfo, _
                                    ByVal oAppOption As AppOption.CAppOption _
                                ) As DstCNDNS.CUserInfo

            ' A Nothing source yields Nothing without creating or touching dest; in
            ' CreateCollection that Nothing is what gets added to the list.
            If source Is Nothing Then
                Return Nothing 'Add 2011/12/02
            End If
            ' A caller-supplied dest is filled in place; MoveCollection relies on this to update
            ' items already in its list.
            If dest Is Nothing Then
                dest = New DstCNDNS.CUserInfo
            End If

            Dim intCount As Integer
            Dim intCntUserGroupList As Integer
            Dim ReferLicenceGroupAdd As CUserReferLicenceGroup

            With dest
                '未使用の項目には初期セットを行う。
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Auth data is copied only for card authentication, into dest's existing
                        ' UserAuthData object. For any other method that object keeps what it
                        ' held: its initial values for a new item, or the previous values for a
                        ' reused one.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new CAuthCounter replaces any existing one, and each counter list is
                    ' rebuilt from scratch with entries in source order. Every source list must be
                    ' non-Nothing because its Count is read.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intCount = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' For an empty source list the upper bound is -1, so the loop body never
                        ' runs and an empty collection remains.
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count() - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count() - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count() - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count() - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies SizeCode and
                        ' Count instead of CounterType.
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count() - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With

                    'ユーザー別レベル設定項目をデフォルト設定にする
                    Dim userReferLevelList As CUserReferLevelSetting = .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Resetting the level settings happens only when the source has an
                    ' AuthCounter, because these steps sit inside that If.
                    userReferLevelList.SetDefault()

                    'ユーザー別グループ設定項目を追加
                    Dim userReferGroupList As CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting

                    '★グループメンバーリストのセット
                    'これはCOM I/Fの時点でもっていないのでデフォルト値をセットする
                    For intCntUserGroupList = 1 To 20
                        'Add 2011/10/11
                        ReferLicenceGroupAdd = New CUserReferLicenceGroup
                        ' Twenty group entries numbered "1" to "20", as strings, are appended to
                        ' the ReferGroupList of the freshly built AuthUserSetting. A source
                        ' without an AuthCounter gets none of them.
                        ReferLicenceGroupAdd.ReferGroupNo = intCntUserGroupList.ToString()
                        userReferGroupList.ReferGroupList.Add(ReferLicenceGroupAdd)
                    Next
                End If

                ' EditFlag is translated between the two enum types by GetEditFlag. It is set
                ' whether or not the optional parts above were present.
                .EditFlag = BledsContext.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' AuthUserSettingを変換する
        ''' </summary>
        ''' <param name="source">移動元アイテム</param>
        ''' <param name="dest">移動先アイテム</param>
        ''' <param name="oAppOption">アプリケーション設定エリア</param>
        ''' <returns>移動先アイテム</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting( _
                                    ByVal source As SrcCNDNS.Parameter.CAuthUserSetting, _
                                    ByRef dest As DstCNDNS.Parameter.CAuthUserSetting, _
                                    ByVal oAppOption As AppOption.CAppOption _
                                ) As DstCNDNS.Parameter.CAuthUserSetting

            ' dest is ByRef, so a newly created object also replaces the caller's variable. source
            ' is not checked: a Nothing source fails with NullReferenceException at the first
            ' field read.
            If dest Is Nothing Then
                dest = New DstCNDNS.Parameter.CAuthUserSetting
            End If

            With dest
                ' These scalar fields, including Password and OverWritePassword, are copied
                ' unchanged.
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

                With .ColorSend
                    ' This copied value is later overwritten: ColorSend.IsSend, ColorPrint.IsPrint
                    ' and BwPrint.IsPrint are all set to True at the end, whatever the source
                    ' says.
                    .IsSend = source.ColorSend.IsSend
                End With

                '---機能別利用制限
                With .FunctionLimit
                    ' All six boolean flags are copied first, but IsEnablePrint, IsEnableCopy,
                    ' IsEnableScan and IsEnableFaxSend are overwritten below from the string
                    ' fields. Only IsEnablePrintSend and IsEnableScanToUsb keep their source
                    ' values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Inside this block a leading dot refers to source.FunctionLimit, which is why
                    ' every destination write is spelled out through dest.
                    With source.FunctionLimit
                        'プリンタの利用制限:= EnablePrint2、.EnablePrintを使用する
                        If .EnablePrint2 = "BlackOnly" Then
                            'BWプリント可能時(ALL[SearchKey]=DENYまたはEnablePrint2=ALLか((EnablePrint2=BlackOnlyかつColorMode=BlackOnlyか))、IsEnablePrint2=FALSE)
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            'ALL時(EnablePrint2=ALLかつColorMode=ALLか((EnablePrint2=BlackOnlyかつColorMode=ALL)))、Enable2＝TRUE
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            '上記以外の場合、IsEnablePrint2=FALSE
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        'ユーザーデータ移行(コピー)
                        If .EnableCopy2 = "BlackOnly" Then
                            'BWコピー可能時(ALL[SearchKey]=DENYまたはEnablePrint2=ALLか((EnablePrint2=BlackOnlyかつColorMode=BlackOnlyか))、IsEnablePrint2=FALSE)
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                ' The copy permission uses the same three-way mapping, driven by
                                ' EnableCopy2.
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            'ALL時(EnablePrint2=ALLかつColorMode=ALLか((EnablePrint2=BlackOnlyかつColorMode=ALL)))、Enable2＝TRUE
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            '上記以外の場合、IsEnablePrint2=FALSE
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        'ユーザーデータ移行(スキャン)
                        If .EnableScan2 = "BlackOnly" Then
                            ' The scan permission is driven by EnableScan2 with the same mapping.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        'ユーザーデータ移行(送信)
                        If .EnableFaxSend2 = "BlackOnly" Then
                            ' The fax-send permission is driven by EnableFaxSend2 with the same
                            ' mapping.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If

                        'カラー送信機能を使用する
                        dest.ColorSend.IsSend = True
                        'カラープリント機能を使用する
                        dest.ColorPrint.IsPrint = True
                        'モノクロプリント機能を使用する
                        dest.BwPrint.IsPrint = True
                    End With
                End With

            End With

            ' The returned object is the same instance now held in dest.
            Return dest
        End Function

        ''' <summary>
        ''' TypeCounterを変換する
        ''' </summary>
        ''' <param name="source">移動元アイテム</param>
        ''' <param name="dest">移動先アイテム</param>
        ''' <returns>移動先アイテム</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
                                    ByVal source As SrcCNDNS.Parameter.CTypeCounter, _
                                    ByRef dest As DstCNDNS.Parameter.CTypeCounter _
                                ) As DstCNDNS.Parameter.CTypeCounter

            ' A Nothing dest gets a new counter; otherwise the given counter is overwritten in
            ' place.
            If dest Is Nothing Then
                dest = New DstCNDNS.Parameter.CTypeCounter
            End If

            With dest
                ' Both fields are copied as they are, with no range check on Count.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' SizeCounterを変換する
        ''' </summary>
        ''' <param name="source">移動元アイテム</param>
        ''' <param name="dest">移動先アイテム</param>
        ''' <returns>移動先アイテム</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
                                    ByVal source As SrcCNDNS.Parameter.CSizeCounter, _
                                    ByRef dest As DstCNDNS.Parameter.CSizeCounter _
                                ) As DstCNDNS.Parameter.CSizeCounter

            ' As with type counters, a Nothing dest is replaced by a new object visible to the
            ' caller through ByRef.
            If dest Is Nothing Then
                dest = New DstCNDNS.Parameter.CSizeCounter
            End If

            With dest
                ' SizeCode and Count are copied unchanged, so each size entry keeps its source
                ' pairing.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
