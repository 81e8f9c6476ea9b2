' Converts user authentication data from the DataObjectV5211 device model into the DataObjectV41
' model. CreateCollection builds a fresh destination collection, while MoveCollection writes
' converted source users into existing destination entries; both hand each user to ConvertItem.
' ConvertItem uses ConvertAuthUserSetting for the per-user settings, and ConvertTypeCounter and
' ConvertSizeCounter for the counter lists. The CAppOption passed down is only read by
' ConvertAuthUserSetting, where it decides how "BlackOnly" function limits become booleans. All
' members are Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV41.Common
Imports dstSource = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports dstDest = DRADEVIO.bt.psa.v4.DataObjectV41.Device

Namespace v5211toV41.UserAuth
    ''' <summary>
    ''' ユーザー認証データクラス
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Returns a new collection holding one converted item per source item, in source order.
        ''' ConvertItem is given Nothing as dest, so each entry is a new object. An empty source
        ''' gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As dstSource.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption _
                                                ) As dstDest.UserAuth.CUserInfoCollection
            Dim ret As New dstDest.UserAuth.CUserInfoCollection
            For Each item As dstSource.UserAuth.CUserInfo In sourceList
                ret.Add(CUser.ConvertItem(item, Nothing, oAppOption))
            Next
            Return ret
        End Function

        ''' <summary>
        ''' Overwrites existing destination items and never adds any. The target slots are the
        ''' destination entries from intStartIndex onward whose EditFlag is Appended or Modified.
        ''' Source users flagged Registered, Appended or Modified are converted into those slots in
        ''' order, and the count of slots written is returned. Example: destination entries from
        ''' index 2 flagged Appended, some other flag, Modified, Appended give slots 2, 4 and 5;
        ''' with four qualifying source users only the first three are written and 3 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As dstSource.UserAuth.CUserInfoCollection, _
                                              ByRef destList As dstDest.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption _
                                              ) As Integer
            Dim intIndex As Integer
            ' Grows by one element per matching slot. It stays Nothing when no slot matches, which
            ' is why the second pass is guarded by intCount.
            Dim intTargetList As Integer() = Nothing
            Dim intCount As Integer = 0
            Dim intAppendCount As Integer = 0
            With destList
                ' Nothing is moved unless at least one slot exists from intStartIndex onward. For
                ' example, a list of 5 with intStartIndex 5 returns 0.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        ' The empty Case branches fall through to the slot recording below, and
                        ' any other flag skips the entry.
                        Select Case .Item(intIndex).EditFlag
                            Case dstDest.Common.CEnumDefine.EEditFlag.Appended
                            Case dstDest.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ReDim Preserve intTargetList(intCount)
                        intTargetList(intCount) = intIndex
                        intCount += 1
                    Next

                    If intCount > 0 Then
                        For Each item As dstSource.UserAuth.CUserInfo In sourceList
                            ' Source users with any flag other than these three are never copied
                            ' and do not use up a slot.
                            Select Case item.EditFlag
                                Case dstSource.Common.CEnumDefine.EEditFlag.Registered
                                Case dstSource.Common.CEnumDefine.EEditFlag.Appended
                                Case dstSource.Common.CEnumDefine.EEditFlag.Modified
                                Case Else
                                    Continue For
                            End Select
                            ' This is checked before converting, so once every slot is filled the
                            ' remaining source users are ignored. destList is changed only through
                            ' its items and is never reassigned.
                            If intAppendCount >= intCount Then Exit For
                            ' The existing destination item is passed as dest and updated in
                            ' place, so the return value of ConvertItem is not needed here.
                            CUser.ConvertItem(item, .Item(intTargetList(intAppendCount)), oAppOption)
                            intAppendCount += 1
                        Next
                    End If
                End If
            End With
            Return intAppendCount
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As dstSource.UserAuth.CUserInfo, _
                                           ByVal dest As dstDest.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption _
                                           ) As dstDest.UserAuth.CUserInfo
            '戻り値：変換結果

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New dstDest.UserAuth.CUserInfo
            End If

            Dim oDestKey As dstDest.UserAuth.Parameter.CUserReferLicenceGroup

            Dim intIndex As Integer
            With dest
                ' AuthUserSetting is always replaced by a newly built object, so settings already
                ' held by dest are not merged. source.AuthUserSetting is read without a Nothing
                ' check and must be present.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other
                        ' DeviceAuthMethod the destination UserAuthData keeps its current values.
                        ' The destination UserAuthData is written into rather than replaced, so it
                        ' must already exist on dest.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If
                'End 2011/03/17 CardAuthだけコピー

                If source.AuthCounter IsNot Nothing Then
                    ' A new AuthCounter and new counter lists are built each time, so counters on
                    ' an existing dest are discarded rather than appended to. Each source counter
                    ' list is iterated directly and must not be Nothing.
                    .AuthCounter = New dstDest.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intIndex = 0
                        'ADD 2009/10/05
                        .TotalCounterList = New dstDest.UserAuth.Parameter.CTypeCounterCollection
                        'END 2009/10/05
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each source counter becomes a new destination counter, in the same
                            ' order; the four lists below follow the same pattern.
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), _
                                                                           Nothing))
                        Next


                        'ADD 2009/10/05
                        .CopyCounterList = New dstDest.UserAuth.Parameter.CTypeCounterCollection
                        'END 2009/10/05
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), _
                                                                           Nothing))
                        Next


                        'ADD 2009/10/05
                        .PrintCounterList = New dstDest.UserAuth.Parameter.CTypeCounterCollection
                        'END 2009/10/05
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), _
                                                                           Nothing))
                        Next


                        'ADD 2009/10/05
                        .ScanFaxCounterList = New dstDest.UserAuth.Parameter.CTypeCounterCollection
                        'END 2009/10/05
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), _
                                                                             Nothing))
                        Next


                        'ADD 2009/10/05
                        .TotalSizeCounterList = New dstDest.UserAuth.Parameter.CSizeCounterCollection
                        'END 2009/10/05
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), _
                                                                               Nothing))
                        Next
                    End With

                    '空間活用参照Nol【#113】の初期化処理追加

                    ''デフォルト値の設定@add No.113
                    '参照可能プリセット設定
                    'ADD 2009/09/17
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' These refer-licence defaults run only when the source has an
                        ' AuthCounter. They apply to the AuthUserSetting built at the start of
                        ' this method.
                        .SetDefault()
                    End With
                    'END ADD
                    '参照可能グループ番号
                    'ADD 2009/09/17
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Adds twenty group entries whose ReferGroupNo is the text "1" through
                        ' "20". They are appended to whatever ReferGroupList the new
                        ' AuthUserSetting already holds.
                        For intIndex = 1 To 20
                            oDestKey = New dstDest.UserAuth.Parameter.CUserReferLicenceGroup
                            oDestKey.ReferGroupNo = intIndex.ToString
                            .ReferGroupList.Add(oDestKey)
                        Next
                    End With
                    'END ADD
                End If

                ' The edit flag is translated between the two enum types by CCommon.GetEditFlag
                ' rather than cast.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the per-user settings. dest is ByRef, so when it is Nothing the caller's variable
        ''' receives the new object as well as the return value. source and its ColorSend and
        ''' FunctionLimit parts are read without Nothing checks.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As dstSource.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As dstDest.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption _
                                                      ) As dstDest.UserAuth.Parameter.CAuthUserSetting
            '戻り値：変換結果

            If dest Is Nothing Then
                dest = New dstDest.UserAuth.Parameter.CAuthUserSetting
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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ' All six booleans are copied first, but print, scan, copy and fax send are then
                ' overwritten below from the text settings. Only IsEnablePrintSend and
                ' IsEnableScanToUsb keep the copied value.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each text setting maps the same way: "All" gives True, "BlackOnly" gives the
                    ' value of BulkFunctionConvertBluckOnlyIsTrue, and anything else, including an
                    ' empty or unknown value, gives False. Example: with IsEnablePrint True,
                    ' EnablePrint2 "BlackOnly" and the option False, IsEnablePrint ends as False.
                    With source.FunctionLimit
                        ''Iphoneの設定値受信 20110105 Start
                        If .EnablePrint2 = "BlackOnly" Then
                            '「設定なし」設定がONでも、「黒のみ」設定がONの時の考慮
                            'ADD 2011/04/05 for QA8652 対応
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                            'END 2011/04/05 for QA8652 対応
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        If .EnableCopy2 = "BlackOnly" Then
                            '「設定なし」設定がONでも、「黒のみ」設定がONの時の考慮
                            'ADD 2011/04/05 for QA8652 対応
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                            'END 2011/04/05 for QA8652 対応
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                        If .EnableScan2 = "BlackOnly" Then
                            '「設定なし」設定がONでも、「黒のみ」設定がONの時の考慮
                            'ADD 2011/04/05 for QA8652 対応
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                            'END 2011/04/05 for QA8652 対応
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                        If .EnableFaxSend2 = "BlackOnly" Then
                            '「設定なし」設定がONでも、「黒のみ」設定がONの時の考慮
                            'ADD 2011/04/05 for QA8652 対応
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                            'END 2011/04/05 for QA8652 対応
                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                        ' These three are set True whatever the source holds, so the ColorSend
                        ' value copied earlier does not survive.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True     '5.2.1 functionLimit項目を変換するとき、Colorprint/Bwprintを追加 UI統合 2011-08-23
                        dest.BwPrint.IsPrint = True        '5.2.1 functionLimit項目を変換するとき、Colorprint/Bwprintを追加 UI統合 2011-08-23
                        '20110105 End
                    End With

                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count. As with the other converters, a Nothing dest is
        ''' created and handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As dstSource.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As dstDest.UserAuth.Parameter.CTypeCounter _
                                                  ) As dstDest.UserAuth.Parameter.CTypeCounter
            '戻り値：変換結果

            If dest Is Nothing Then
                dest = New dstDest.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter but is keyed by SizeCode. The callers in this class pass
        ''' Nothing, so each call yields a new counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As dstSource.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As dstDest.UserAuth.Parameter.CSizeCounter _
                                                  ) As dstDest.UserAuth.Parameter.CSizeCounter
            '戻り値：変換結果

            If dest Is Nothing Then
                dest = New dstDest.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
