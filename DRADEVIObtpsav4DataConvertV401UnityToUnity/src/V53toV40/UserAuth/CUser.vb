' Converts V53 user authentication records, including their settings, card authentication data and
' usage counters, into V40 records, using application options for the function limits.
' CreateCollection converts every source user into a new V40 object. MoveCollection instead
' overwrites eligible existing destination users in place. Both call ConvertItem, which first
' rebuilds the user setting through ConvertAuthUserSetting and then adds the card data, the
' counters and the refer-licence settings onto it. ConvertAuthUserSetting turns the V53
' function-limit strings into V40 booleans, and the options object decides the BlackOnly case.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV40.UserAuth
    Public Class CUser


        ''' <summary>ユーザーコレクション変換処理</summary>
        ''' <param name="sourceList">変換元 対象ユーザーコレクション</param>
        ''' <param name="oAppOption">機能設定</param>
        ''' <returns>変換されたユーザーコレクション</returns>
        ''' <remarks>ユーザーコレクションの変換処理を行う。</remarks>
        Public Shared Function CreateCollection( _
                        ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                        ByVal oAppOption As CAppOption _
                                                ) _
                                            As DataObjectV40.Device.UserAuth.CUserInfoCollection

            ' The result keeps the source order. Each user is converted into a new object because
            ' Nothing is passed as dest, and a Nothing source user converts to Nothing, which is
            ' still passed to Add.
            Dim destList As New DataObjectV40.Device.UserAuth.CUserInfoCollection
            Dim oSourceUser As DataObjectV53.Device.UserAuth.CUserInfo

            For Each oSourceUser In sourceList
                destList.Add(ConvertItem(oSourceUser, Nothing, oAppOption))
            Next

            Return destList

        End Function


        Public Shared Function MoveCollection( _
                        ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                        ByRef destList As DataObjectV40.Device.UserAuth.CUserInfoCollection, _
                        ByVal intStartIndex As Integer, _
                        ByVal oAppOption As CAppOption _
                                            ) _
                                        As Integer

            Dim intLoopIdx As Integer
            Dim intTmpCount As Integer = 0
            Dim intWorkIdx As Integer = 0

            ' Holds the destination positions that may be overwritten. It stays Nothing when none
            ' qualify, a case the intTmpCount check guards.
            Dim intUpdateIndex() As Integer = Nothing

            'UPDATEフラグの付いている項目のindexを取得
            If intStartIndex < destList.Count Then
                For intLoopIdx = intStartIndex To destList.Count - 1

                    ' Only Modified and Deleted destination users qualify here. CTrack differs:
                    ' there, Appended qualifies in place of Deleted.
                    Select Case destList.Item(intLoopIdx).EditFlag
                        Case DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intUpdateIndex(intTmpCount)
                            intUpdateIndex(intTmpCount) = intLoopIdx
                            intTmpCount += 1
                    End Select

                Next

                ' Once every slot is filled, the loop stops and the remaining qualifying source
                ' users are not moved. Example: destination flags from index 2 are UPDATE, ADD, DELETE,
                ' UPDATE, so the slots are 2, 4 and 5. Source flags ADD, DELETE, UPDATE then write
                ' to 2 and 4, and 2 is returned.
                If intTmpCount > 0 Then
                    For Each oSourceUser As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        Select Case oSourceUser.EditFlag

                            ' Source users flagged Appended, Registered or Modified are taken; all
                            ' other flags are skipped and use no position.
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                If intWorkIdx >= intTmpCount Then Exit For
                                ' The destination user is changed in place through its reference,
                                ' so destList itself is never reassigned.
                                ConvertItem(oSourceUser, destList.Item(intUpdateIndex(intWorkIdx)), oAppOption)
                                intWorkIdx += 1
                        End Select

                    Next
                End If
            End If

            ' This is the number of destination users overwritten, never more than the number of
            ' eligible positions.
            Return intWorkIdx

        End Function


        Public Shared Function ConvertItem( _
                        ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                        ByVal dest As DataObjectV40.Device.UserAuth.CUserInfo, _
                        ByVal oAppOption As CAppOption _
                                            ) _
                                        As DataObjectV40.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.CUserInfo
            End If

            With dest

                ' The user setting is replaced by a new object before anything else. The card data
                ' and refer-licence steps below write into dest.AuthUserSetting, and their values
                ' would be lost if the setting were replaced after them.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '認証データ
                If source.UserAuthData IsNot Nothing Then
                    ' This writes into the existing UserAuthData of dest without creating one, so
                    ' dest must already have it. Only card authentication with one of the three
                    ' listed card types is copied; any other method or card type leaves that data
                    ' as dest already had it.
                    With .UserAuthData
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                '対応しているカード種別の場合のみ認証データを設定
                                Dim _cardid As String = source.UserAuthData.CardType
                                If _cardid = "Felica" OrElse _
                                   _cardid = "Mifare" OrElse _
                                   _cardid = "Hid" Then
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    ' Card authentication data on the user setting is copied only
                                    ' in this accepted case; ConvertAuthUserSetting does not copy
                                    ' it.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                End If
                        End Select
                    End With
                End If

                '使用状況
                If source.AuthCounter IsNot Nothing Then
                    ' When the source has counters, a new counter object replaces any existing
                    ' one; with no source counters, dest keeps its previous counter object.
                    .AuthCounter = New DataObjectV40.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        Dim intIndex As Integer

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '合計印刷枚数
                        intIndex = 0
                        ' Each of the five counter lists is rebuilt as a new collection in source
                        ' order, and the source lists are read without a null check.
                        .TotalCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        'コピー枚数
                        .CopyCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        'プリントカウンタ
                        .PrintCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        'ScanFaxカウンタ
                        .ScanFaxCounterList = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        'サイズ別合計枚数
                        .TotalSizeCounterList = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next

                    End With
                End If

                '2014/10/28 TSS20141027111700,TSS20141027111100 --- Start
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level settings come straight from the source user.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The group list does not come from the source. Twenty entries numbered "1" to
                    ' "20" are appended to the list on the freshly created setting, so every
                    ' converted user gets the same group numbers.
                    For i As Integer = 1 To 20
                        Dim _target As New DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        _target.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(_target)
                    Next
                End With
                '2014/10/28 TSS20141027111700,TSS20141027111100 --- End

                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V53toV40.Common.CCommon.GetEditFlag(source.EditFlag)
                ' The counter-clear request is passed through unchanged, after the edit flag has
                ' been mapped.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function


        Public Shared Function ConvertAuthUserSetting( _
                        ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                        ByVal oAppOption As CAppOption _
                                                ) _
                                            As DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

            ' A dest passed as Nothing is created here and is also returned through the ByRef
            ' argument. The source must not be Nothing, and its nested objects are read without
            ' checks.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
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

                '累計印刷枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' The IsPrint values copied here, and IsSend below, are replaced by True near the
                ' end of the function-limit block.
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

                ' 機能利用制限
                With .FunctionLimit
                    ' All eight function flags are first copied from the source booleans. Five of
                    ' them are then overwritten from the source's string fields, which leaves box,
                    ' manual address input and scan-to-USB as copied.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    '2014.12.25 START フィーチャー設定の機能差
                    With source.FunctionLimit
                        '変更差分
                        'eComAppでは、モノクロのみが利用できなかったが、BusinessAppでは、カラーのみが利用できない。
                        'より制限は、WriteProtectレベルとする
                        'WriteProtectレベルは、モノクロエリア(画面上OFF)です。
                        'src値==BlackOnly: WriteProtect (More Restrictive)
                        'dst値==True: WriteProtect

                        If .EnablePrint2 = "BlackOnly" Then
                            ' This branch runs only for "BlackOnly", and the application option
                            ' decides whether that value counts as enabled. oAppOption is read
                            ' only in these branches, so it is dereferenced only when some string
                            ' equals "BlackOnly".
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ' Here the leading dot means source.FunctionLimit, so the destination is
                        ' written through dest explicitly. "All" enables, and any other value,
                        ' including Nothing, disables. Example: EnablePrint2 "BlackOnly" with the
                        ' option False gives IsEnablePrint False, while EnableCopy2 "All" gives
                        ' IsEnableCopy True.
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        If .EnablePrintSend2 = "BlackOnly" Then
                            ' Print-send follows the same three-way mapping as printing.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf .EnablePrintSend2 = "All" Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                        If .EnableCopy2 = "BlackOnly" Then
                            ' Copy follows the same three-way mapping.
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        If .EnableScan2 = "BlackOnly" Then
                            ' Scan follows the same three-way mapping.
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

                        If .EnableFaxSend2 = "BlackOnly" Then
                            ' Fax send follows the same three-way mapping.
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
                    End With
                    'TSS20141014090402,TSS20141014090709,TSS20141014090802
                    dest.ColorSend.IsSend = True
                    ' These three are forced to True whatever was copied from the source above, so
                    ' after conversion colour sending and both print kinds always read as allowed.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                    '2014.12.25 END
                End With

                '容量制限
                With .BoxNumberLimit
                    ' The box limit fields are copied one to one.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function


        Public Shared Function ConvertTypeCounter( _
                        ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter _
                                            ) _
                                        As DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

            ' This is the same mapping as CTrack.ConvertTypeCounter: a supplied dest is reused,
            ' and only the counter type and the count are copied.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        Public Shared Function ConvertSizeCounter( _
                        ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                        ByRef dest As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter _
                                            ) _
                                        As DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

            ' Size counters follow the same pattern, copying the size code and the count.
            If dest Is Nothing Then
                dest = New DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function


    End Class

End Namespace
