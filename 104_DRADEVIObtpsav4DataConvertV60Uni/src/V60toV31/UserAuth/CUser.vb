' Converts V60 user authentication records into V31 ones, either as new objects or by overwriting
' existing V31 entries. CreateCollection and MoveCollection both hand each source item to
' ConvertItem. ConvertItem builds the auth user setting through ConvertAuthUserSetting, copies
' card data, and rebuilds each counter list with ConvertTypeCounter and ConvertSizeCounter. The
' CAppOption passed in is read only inside ConvertAuthUserSetting, where
' BulkFunctionConvertBluckOnlyIsTrue decides how "BlackOnly" function settings become booleans.
' UserAuthData and AuthCounter are checked for Nothing, but the other source sub-objects, such as
' AuthUserSetting and the counter lists, are read without checks and must exist.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter

Namespace V60toV31.UserAuth
    ''' <summary>
    ''' Shared converters from the V60 user authentication objects to the V31 ones. The class holds
    ''' no state.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Converts every source item into a new V31 object, because Nothing is passed as the
        ''' target, and adds the results in source order. No item is filtered by edit flag. An empty
        ''' source gives an empty collection, and a Nothing element yields a Nothing entry because
        ''' ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) _
            As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection

            '変換先のコレクションを宣言
            Dim oDest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection()
            For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo In sourceList
                'セット
                oDest.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next
            Return oDest
        End Function

        ''' <summary>
        ''' Overwrites existing target items in place instead of adding new ones. From intStartIndex
        ''' on, target items flagged Udate or Delete are collected in order as slots. Each source
        ''' item flagged Add, None or Update is converted into the next slot, while other source
        ''' items are skipped and use no slot. Returns the number of items written. Nothing is
        ''' written unless intStartIndex is below Count and at least one slot is found.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' i walks the target collection and j counts the reusable slots found in it.
            Dim i As Integer
            Dim j As Integer
            ' Holds the target indices of the reusable slots in the order found. It stays Nothing
            ' when no slot exists, which the j > 0 check below guards against.
            Dim intUpdateIndex() As Integer = Nothing
            ' Counts items written, and also serves as the index into intUpdateIndex of the next
            ' free slot.
            Dim intCopyCount As Integer = 0

            j = 0

            With destList

                '編集フラグ削除がセット
                If intStartIndex <= .Count - 1 Then

                    ' For example, with Count 5, intStartIndex 1 and flags Modified, another flag,
                    ' Deleted, another flag at indices 1 to 4, the slots are indices 1 and 3, and
                    ' j ends at 2.
                    For i = intStartIndex To .Count - 1
                        '新規追加分を除外する
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified,
                                DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element for each slot; Preserve keeps the
                                ' indices already stored.
                                ReDim Preserve intUpdateIndex(j)
                                intUpdateIndex(j) = i
                                j = j + 1
                        End Select
                    Next i

                    If j > 0 Then
                        ' Continuing the example, take sources flagged Appended, Deleted,
                        ' Modified, Registered. The first fills index 1, the Deleted one is
                        ' skipped and uses no slot, and the third fills index 3. The fourth finds
                        ' intCopyCount 2 equal to j and ends the loop, so 2 is returned. The slot
                        ' check comes before the write, so surplus sources are dropped rather than
                        ' reading past intUpdateIndex.
                        For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo In sourceList
                            Select Case oSource.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Appended,
                                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered,
                                    DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'コピー元の編集フラグによる処理
                                    If intCopyCount >= j Then Exit For
                                    ' The return value is ignored because ConvertItem fills the
                                    ' existing target item in place. It still replaces that item's
                                    ' AuthUserSetting with a new object and, when the source has
                                    ' counters, its AuthCounter too.
                                    ConvertItem(oSource, .Item(intUpdateIndex(intCopyCount)), oAppOption)

                                    intCopyCount = intCopyCount + 1
                            End Select
                        Next
                    End If

                End If

            End With

            ' Zero when intStartIndex is past the end, when no slot is found, or when no source
            ' item has a qualifying flag.
            Return intCopyCount
        End Function

        ''' <summary>
        ''' Fills dest from source, or a new object when dest is Nothing, and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo,
                                           ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo
            Dim iIndex As Integer
            Dim i As Integer
            Dim oCUserReferLicenceGroup As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
            Dim oCUserInfo As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo
            Dim oCAuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            If (source Is Nothing) Then Return Nothing

            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo

            oCUserInfo = dest

            '認証に使用されるユーザー設定情報
            oCAuthUserSetting = Nothing
            ' Nothing is passed as the target, so AuthUserSetting is always a new object built
            ' from the source, and any setting dest held before is discarded. This step must come
            ' first, because the card data and refer licence steps below write into the new
            ' setting.
            oCUserInfo.AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, oCAuthUserSetting, oAppOption)

            '外部デバイス認証情報を設定する
            If Not source.UserAuthData Is Nothing Then

                With oCUserInfo.UserAuthData
                    ' Card data is copied only when the method is "CardAuth" and the card type is
                    ' "Felica" or "Mifare". In every other case dest.UserAuthData keeps the values
                    ' it already had, which matters when MoveCollection reuses an entry.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                        'カードタイプが"Felica"、"Mifare"の場合のみ書勘定作員値をセット
                        Select Case source.UserAuthData.CardType
                            Case "Felica", "Mifare"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' Written through dest, which is the same object as oCUserInfo,
                                ' into the AuthUserSetting created above.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select

                    End If
                End With

            End If

            With oCUserInfo

                '認証カウンター(ThinClientで更新するカウンター)を設定する
                If Not source.AuthCounter Is Nothing Then

                    ' When the source has no counter, dest.AuthCounter is left as it was.
                    ' Otherwise it is replaced by a new object, so no old counts survive.
                    .AuthCounter = New CAuthCounter

                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        iIndex = 0

                        'Total
                        .TotalCounterList = New CTypeCounterCollection()
                        ' Each list is rebuilt from scratch with one new V31 counter per source
                        ' entry, in the same order. An empty source list gives an empty list,
                        ' while a Nothing source list throws.
                        For iIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1

                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iIndex), Nothing))

                        Next

                        'Copy
                        .CopyCounterList = New CTypeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1

                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iIndex), Nothing))

                        Next

                        'Printer
                        .PrintCounterList = New CTypeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1

                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iIndex), Nothing))

                        Next

                        'ScanFax
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1

                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iIndex), Nothing))

                        Next

                        'Total size
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1

                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iIndex), Nothing))

                        Next
                    End With

                End If

                '参照可能ライセンスの設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Requires source.AuthUserSetting.ReferLicence and its ReferLevelSetting to
                    ' exist; both level values are copied as they are.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are appended to the list of the new
                    ' AuthUserSetting. No group data is read from the source.
                    For i = 1 To 20
                        oCUserReferLicenceGroup = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oCUserReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oCUserReferLicenceGroup)
                    Next
                End With

            End With
            '共通項目変換
            oCUserInfo.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV31.Common.CCommon.GetEditFlag(source.EditFlag)
            ' IsExecuteCounterClear is copied as it is, unlike the edit flag above, which is
            ' mapped by CCommon.GetEditFlag.
            oCUserInfo.IsExecuteCounterClear = source.IsExecuteCounterClear
            Return dest

        End Function

        ''' <summary>
        ''' Copies source into dest, creating dest when it is Nothing; because dest is ByRef, a
        ''' caller's Nothing variable receives the new object. The function limits and the print and
        ''' send flags are not copied as they stand but are rewritten below. source must not be
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            Dim oCAuthUserSetting As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting

            oCAuthUserSetting = dest

            With oCAuthUserSetting
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                '20120507  change PSP
                .Password = source.Password

                'IT#207
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                ' TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit are
                ' written into sub-objects that dest already holds, so each must exist on dest as
                ' well as on source.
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

                With .FunctionLimit

                    ' The direct copies of Print, Scan, PrintSend, Copy and FaxSend are all
                    ' overwritten below from the matching string fields. Only IsEnableBox keeps
                    ' the value copied here.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint

                    .IsEnableScan = source.FunctionLimit.IsEnableScan

                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend

                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy

                    'アジア圏IPファックス対応
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    With source.FunctionLimit
                        ' 番号１と番号２の情報を長い方にあわせて出力する
                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        ' Print send follows the same three-way mapping.
                        If .EnablePrintSend2 = "BlackOnly" Then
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

                        ' Copy follows the same three-way mapping.
                        If .EnableCopy2 = "BlackOnly" Then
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

                        ' Scan follows the same three-way mapping.
                        If .EnableScan2 = "BlackOnly" Then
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

                        ' Fax send follows the same three-way mapping.
                        If .EnableFaxSend2 = "BlackOnly" Then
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
                        ' These three flags are forced to True after being copied above, so the
                        ' source IsSend and IsPrint values never reach dest.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True

                    End With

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
        ''' Copies type and count into dest, creating dest when it is Nothing. ConvertItem always
        ''' passes Nothing, so each call there yields a new counter; a Nothing source throws.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies size code and count into dest, creating dest when it is Nothing. ConvertItem
        ''' always passes Nothing, so each call there yields a new counter; a Nothing source throws.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
