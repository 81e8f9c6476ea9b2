' Converts V34 user-auth user records, with their settings, authentication data and usage
' counters, into V53 objects. CreateCollection builds a new V53 list from every source item.
' MoveCollection instead writes source items into existing destination entries flagged Modified or
' Deleted, pairing them by order from a start index. Both use ConvertItem, which hands the user
' settings to ConvertAuthUserSetting and the counters to ConvertTypeCounter and
' ConvertSizeCounter. The caller's CAppOption is passed through, and its
' BulkFunctionConvertTrueIsColor decides whether an enabled function becomes "All" or "BlackOnly".
' Unqualified type names and EEditFlag resolve to the V53 namespaces imported here, while V34
' types are written through the V34 alias or the DataObjectV34 prefix.
Imports KM = DRADEVIO.bt.psa.v4
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV53.UserAuth
    Public Class CUser

#Region "public function（Collection数を1件ずつ）"

        ''' <summary>データのコピーをする(Collectionを作成)</summary>
        ''' <param name="sourceList">コピー元データリスト</param>
        ''' <returns>結果（EEditFlagはsourceListのまま）</returns>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

            ' Each entry is a new object from ConvertItem, added in source order; an empty source
            ' gives an empty list.
            Dim rtnList As New CUserInfoCollection

            For Each oItem As V34.CUserInfo In sourceList
                rtnList.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next

            Return rtnList

        End Function

        ''' <summary>データのコピーをする(list作成済み)</summary>
        ''' <param name="sourceList">コピー元データリスト</param>
        ''' <param name="destList">コピー先データリスト</param>
        ''' <param name="intStartIndex">追加開始位置</param>
        ''' <returns>最後にデータを追加した次の序数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As CAppOption _
                                                        ) As Integer

            ' i walks the destination, and j counts the recorded slots and so is the length of
            ' pos. k counts the slots already filled and becomes the return value.
            Dim i As Integer
            Dim j As Integer
            'UpdateとAddの元リストのポインタ位置保持
            Dim pos() As Integer = Nothing
            j = 0

            'Update位置の記録（このデータに対してはUpdateを実行）
            Dim k As Integer = 0
            With destList
                ' Positions are collected only when intStartIndex is at most the last index. A
                ' start beyond the last entry leaves destList untouched and returns 0.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Modified or Deleted become targets; any
                        ' other flag, Appended included, is passed over.
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Modified, EEditFlag.Deleted
                                ReDim Preserve pos(j)
                                pos(j) = i
                                j = j + 1
                            Case Else

                        End Select
                    Next
                    If j > 0 Then
                        For Each info As V34.CUserInfo In sourceList
                            Select Case info.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Source and destination are paired by order: the k-th source
                                    ' item flagged NOCHANGE, Update or Delete overwrites the k-th
                                    ' recorded slot. Source items with any other flag are skipped.
                                    ' Once every recorded slot is filled, the loop stops and the
                                    ' remaining qualifying source items are not moved.
                                    If k >= j Then Exit For
                                    ' Example: destination flags Modified, Appended, Deleted from
                                    ' start 0 give pos 0 and 2. Source flags Appended, Modified,
                                    ' Registered, Deleted then send source items 1 and 2 to slots
                                    ' 0 and 2. Item 3 meets k = 2, and 2 is returned. ConvertItem
                                    ' rewrites each slot in place, its EditFlag included.
                                    ConvertItem(info, .Item(pos(k)), oAppOption)
                                    k = k + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of destination entries overwritten, and 0 when nothing
            ' qualified.
            Return k
        End Function

        ''' <summary>データのコピーをする(1アイテム)</summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー先データ</param>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            ' For a Nothing source, returns Nothing and leaves dest as it was. Otherwise dest, or
            ' a new CUserInfo when dest is Nothing, is filled and returned.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo()
            With dest
                '個別プロパティのコピー
                '認証ユーザー設定
                If source.AuthUserSetting IsNot Nothing Then
                    ' Nothing is passed as the target, so AuthUserSetting is replaced by a new
                    ' object. This must run before the CardAuthData and ReferLicence steps below,
                    ' because they write into dest.AuthUserSetting and would otherwise target the
                    ' object that gets replaced here.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '認証データ
                If source.UserAuthData IsNot Nothing Then
                    ' UserAuthData is not replaced: its fields are written into the object dest
                    ' already holds. When the source method is "BiometricAuth", none of them are
                    ' copied and dest keeps its previous values.
                    With .UserAuthData
                        '特にPasswordは空白データ反映時に注意すること
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then   'DeviceAuthMethodが"BiometricAuth"はV69マージ時に追加したタイプ
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' dest is named explicitly because the inner With refers to
                            ' UserAuthData. The value is read from source.AuthUserSetting, not
                            ' from source.UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData     'CardAuthDataは"******"変換が行われるので、変換後に代入
                        End If
                    End With
                End If
                '認証カウンタ
                If source.AuthCounter IsNot Nothing Then
                    ' A new CAuthCounter replaces any previous one, and each of its five lists is
                    ' rebuilt with one converted entry per source entry, in order. Without a
                    ' source counter, dest keeps its old AuthCounter.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        '認証ユーザ－カウンタ : TotalCounter用
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i

                        '認証ユーザ－カウンタ : CopyCounter用
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i

                        '認証ユーザ－カウンタ : PrintCounter用
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i

                        '認証ユーザ－カウンタ : ScanFaxCounter用
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        '認証ユーザ－カウンタ : TotalSizeCounter用
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With
                End If

                ' 1～20のCUserReferLicenceGroupを生成
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer-level values come from the source; no group data is read from
                    ' source.AuthUserSetting.ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty fresh groups numbered "1" to "20" as strings are appended, each with
                    ' only ReferGroupNo set; for example, i = 7 gives "7". Add appends, so any
                    ' groups already in ReferGroupList stay ahead of them.
                    For i As Integer = 1 To 20
                        Dim referGroup As New CUserReferLicenceGroup
                        referGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroup)
                    Next
                End With

                ' The V53 flag comes from CCommon.GetEditFlag applied to the source's V34 flag, so
                ' a MoveCollection target takes on the flag of the item written into it.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V34toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>認証ユーザー設定設定をコピー元から更新内容のあるものだけをコピー先に渡す</summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                          ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting

            If dest Is Nothing Then dest = New CAuthUserSetting()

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

                ' SynchronizedTrack follows the copied TrackName: any non-empty name, even one
                ' made only of spaces, gives "On"; Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限
                With .FunctionLimit
                    ' IsEnableBox, IsEnableAddressManualInput and IsEnableScanToUsb are copied
                    ' only as flags. The other five flags also drive the string settings below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each string setting comes from its own flag: False gives "Off"; True gives
                    ' "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly" otherwise.
                    ' Example: IsEnableCopy True with the option False gives EnableCopy2
                    ' "BlackOnly". oAppOption is read only for enabled functions.
                    If source.FunctionLimit.IsEnablePrint Then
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

                ''Total Printの制限枚数
                With .TotalPrint
                    ' Limits are copied unchanged. Unlike in the track conversion, the IsPrint
                    ' flags here do not feed FunctionLimit, which comes from the source's own
                    ' function flags above.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '黒白Print枚数カウンタ
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー Print枚数カウンタ
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' BoxNumberLimit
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
        ''' Copies the counter type and count into dest, creating it when Nothing; ConvertItem
        ''' always passes Nothing, so each call yields a new counter.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it when Nothing; as with type
        ''' counters, ConvertItem passes Nothing each time.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region


    End Class
End Namespace
