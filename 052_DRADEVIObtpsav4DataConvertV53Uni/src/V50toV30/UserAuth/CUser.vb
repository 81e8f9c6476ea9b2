' Converts user records from the V50 data model into the V30 model, using application options to
' decide how "BlackOnly" function limits map to V30. CreateCollection builds a new V30 collection.
' MoveCollection writes into chosen entries of an existing one. Both pass each user through
' ConvertItem, which builds the V30 auth settings with ConvertAuthUserSetting and copies the
' counters. It then fills the refer-level fields, appends 20 numbered refer groups, and maps the
' edit flag. In ConvertAuthUserSetting, function permissions come from the V50 string fields and
' the colour print, black-and-white print and colour send flags are set True.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth

Namespace V50toV30.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Returns a new collection with one converted user per source item, in order. oAppOption
        ''' is passed through to each conversion.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection
            Dim dest As New v3.DataObjectV30.Device.UserAuth.CUserInfoCollection()

            For Each srcItem As v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                dest.Add(ConvertItem(srcItem, Nothing, oAppOption))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' Overwrites existing destination entries instead of appending. Slots are destList entries
        ''' from intStartIndex on whose V30 flag is NotRegistered or Deleted. Source users flagged
        ''' Appended or Modified are converted into those slots in order. The return value is how
        ''' many slots were written, and 0 when intStartIndex is at or past the end.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v3.DataObjectV30.Device.UserAuth.CUserInfoCollection, _
                                              intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim intCurrentCount As Integer = 0
            Dim arrListLimitOn As Integer() = Nothing

            Dim intCounter As Integer = 0
            '新リストの未入力数分の現リスト位置
            If intStartIndex < destList.Count Then
                With destList
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' Example: flags at indexes 3..6 of NotRegistered, Modified, Deleted,
                            ' Deleted with intStartIndex = 3 give slots {3, 5, 6} and
                            ' intCurrentCount = 3.
                            Case v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.NotRegistered, _
                                 v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted

                                '移行コレクション項目数のカウントと現在位置の記憶
                                ReDim Preserve arrListLimitOn(intCurrentCount)
                                arrListLimitOn(intCurrentCount) = i
                                intCurrentCount += 1
                        End Select
                    Next
                End With
                '旧情報の移行
                If intCurrentCount > 0 Then
                    For Each srcitem As v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                        Select Case srcitem.EditFlag
                            Case v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                '作成、適用済、更新の場合コンバートする
                                If intCounter >= intCurrentCount Then Exit For
                                ' Return value ignored: the entry passed as dest is filled in
                                ' place by ConvertItem.
                                ConvertItem(srcitem, destList.Item(arrListLimitOn(intCounter)), oAppOption)
                                intCounter += 1
                        End Select

                    Next

                End If
            End If

            Return intCounter

        End Function
        ''' <summary>
        ''' A Nothing source returns Nothing. Otherwise dest, or a new user when dest is Nothing, is
        ''' filled and returned. AuthUserSetting is always replaced by a newly built object, so
        ''' earlier settings on a reused dest are discarded.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v3.DataObjectV30.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As v3.DataObjectV30.Device.UserAuth.CUserInfo
            ' Number of refer groups added to each converted user, numbered 1 to 20.
            Const INTERNAL_USER_LEVEL_REFERGROUP_ITEMCOUNT As Integer = 20

            Dim i As Integer
            Dim intTotalCount As Integer
            Dim referLevelGroup As v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup
            Dim lstTypeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            Dim lstSizeCounter As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            '格納先がない場合は作成
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.CUserInfo()

            With dest
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' With no source counter block, dest.AuthCounter is left as it was. Otherwise a
                ' new counter object with freshly built lists replaces it.
                If Not (source.AuthCounter Is Nothing) Then
                    dest.AuthCounter = New v3.DataObjectV30.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intTotalCount = 0
                        ' Each list mirrors the source list one-for-one through the shared
                        ' ConvertTypeCounter copy.
                        .TotalCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        .TotalSizeCounterList = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'ユーザー・レベル参照グループNo設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer-level values are copied here because ConvertAuthUserSetting does not
                    ' touch ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds groups with ReferGroupNo "1" to "20" onto whatever ReferGroupList the
                    ' new setting object holds. Nothing is copied from source groups.
                    For i = 1 To INTERNAL_USER_LEVEL_REFERGROUP_ITEMCOUNT
                        referLevelGroup = New v3.DataObjectV30.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        referLevelGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(referLevelGroup)
                    Next
                End With

                ' The V50 edit flag is mapped to its V30 value through the shared
                ' CCommon.GetEditFlag.
                .EditFlag = v4.DataConvertV53.UnityToUnity.V50toV30.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        '認証ユーザー設定
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting
            '格納先がない場合は作成

            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CAuthUserSetting()
            ' Copies identity, track link, limits and box limits field by field. The function
            ' permissions and the three colour/print flags are then overridden by the rules below,
            ' so the copied values do not all survive.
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
                '総印刷設定
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'モノクロ印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    '未設定項目なのでTrue固定
                    .IsSend = source.ColorSend.IsSend
                End With
                'ファンクション制限
                With .FunctionLimit
                    ' These booleans are copied first, but Print, PrintSend, Copy, Scan and
                    ' FaxSend are reassigned from the string fields below. Only IsEnableBox keeps
                    ' its copied value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    With source.FunctionLimit
                        '印刷
                        If .EnablePrint2 = "BlackOnly" Then
                            '条件（4c黒は白黒のみ）の場合はオプションに従う
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                ' For each of the five functions the rule is the same. "BlackOnly"
                                ' follows oAppOption.BulkFunctionConvertBluckOnlyIsTrue, "All"
                                ' gives True, and anything else gives False. Example: EnableCopy2
                                ' = "BlackOnly" yields IsEnableCopy True when the option is True
                                ' and False when it is False.
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            'カラー許可
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            ' Any other string, including Nothing (which VB's = treats as empty),
                            ' disables the function.
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        '印刷送信
                        If .EnablePrintSend2 = "BlackOnly" Then
                            '条件（4c黒は白黒のみ）の場合はオプションに従う
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf .EnablePrintSend2 = "All" Then
                            'カラー許可
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                        'コピー
                        If .EnableCopy2 = "BlackOnly" Then
                            '条件（4c黒は白黒のみ）の場合はオプションに従う
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            'カラー許可
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                        'スキャン
                        If .EnableScan2 = "BlackOnly" Then
                            '条件（4c黒は白黒のみ）の場合はオプションに従う
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            'カラー許可
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                        'Fax送信
                        If .EnableFaxSend2 = "BlackOnly" Then
                            '条件（4c黒は白黒のみ）の場合はオプションに従う
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf .EnableFaxSend2 = "All" Then
                            'カラー許可
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    End With

                    'AdvanceColorSendは固定
                    dest.ColorSend.IsSend = True
                    ' These three flags are forced True whatever the source held, overriding the
                    ' values copied above.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
                'ボックス数
                With .BoxNumberLimit
                    ' All four box-limit fields are copied unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter
            ' The same counter-type and count copy as in CTrack, kept here for user counters.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter
            ' The same size-code and count copy as in CTrack, kept here for user size counters.
            If dest Is Nothing Then dest = New v3.DataObjectV30.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
