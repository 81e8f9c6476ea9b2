' Converts user authentication records from the DataObjectV74 model into the DataObjectV345 model.
' CreateCollection builds a new target list by running ConvertItem over each source item, while
' MoveCollection writes converted source items into existing target entries chosen by their edit
' flags and returns how many it filled. ConvertItem is the per-user step: it rebuilds the
' authentication settings through ConvertAuthUserSetting, copies card data and counters using
' ConvertTypeCounter and ConvertSizeCounter, appends refer-group entries and maps the edit flag.
' All four converters accept a target object and create a new one when it is Nothing, so each can
' either fill a given object or produce a fresh one.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V74toV345.UserAuth

    ''' <summary>
    ''' ユーザー情報変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' コレクション生成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption) _
                                                As DataObjectV345.Device.UserAuth.CUserInfoCollection
            ' The source is walked in order, so target entry N comes from source item N; Nothing
            ' is passed as the target so every entry is a new object, and a source item that is
            ' Nothing yields a Nothing entry because ConvertItem returns Nothing for it.
            Dim oDestList As New DataObjectV345.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                oDestList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return oDestList
        End Function

        ''' <summary>
        ''' コレクション内容変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                               ByRef destList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                               ByVal intStartIndex As Integer, _
                                               ByVal oAppOption As AppOption.CAppOption) As Integer
            ' arrIndexes grows by one slot per matching target entry through ReDim Preserve, and j
            ' counts the matches, so after the scan j equals the array length and 0 means no slot
            ' was found.
            Dim arrIndexes() As Integer = Nothing
            Dim j As Integer = 0
            Dim intConvertedItemCount As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Example: with five target entries, intStartIndex 2, and flags Modified,
                    ' another flag, Appended at indexes 2, 3 and 4, arrIndexes becomes {2, 4} and
                    ' j becomes 2.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve arrIndexes(j)
                                arrIndexes(j) = i
                                j += 1
                            Case Else
                                '編集対象外の為、処理は行わない
                        End Select
                    Next

                    ' The source list is not scanned when no target slot qualified, so the method
                    ' returns 0 in that case.
                    If j > 0 Then
                        For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.DELETED

                                    ' Eligible source items are written onto the collected target
                                    ' entries strictly in order, so the Nth non-added source item
                                    ' updates the Nth UPDATED or ADD_UPDATED entry. Qualifying
                                    ' items beyond the last slot are not converted.
                                    If intConvertedItemCount >= j Then Exit For
                                    ' The existing target object is passed in, so ConvertItem
                                    ' fills it in place and its return value is not needed;
                                    ' intConvertedItemCount also serves as the next position in
                                    ' arrIndexes.
                                    ConvertItem(sourceItem, .Item(arrIndexes(intConvertedItemCount)), oAppOption)
                                    intConvertedItemCount += 1

                                Case Else
                                    '対象外(追加？)なので処理は行わない
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result lies between 0 and j and counts only source items actually written into
            ' target slots.
            Return intConvertedItemCount
        End Function

        ''' <summary>
        ''' ユーザー情報（DataObjectV74）をユーザー情報（DataObjectV345）に変換する
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV345.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption) _
                                           As DataObjectV345.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing without creating or touching any target object.
            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                dest = New DataObjectV345.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Nothing is passed as the target, so a new CAuthUserSetting always replaces
                ' whatever the target held; the card data copy and the refer-level and refer-group
                ' steps below write into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '変換元の認証データが存在する場合
                If (source.UserAuthData IsNot Nothing) Then
                    ' Fields are written into the target's existing UserAuthData object; when the
                    ' method is not "CardAuth" or the card type is not one of the three listed,
                    ' the target's authentication data and CardAuthData are left as they were.
                    With .UserAuthData
                        '変換元の認証方式がカード認証の場合
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            ' Both the method and the card type are matched as exact strings, so a
                            ' value differing only in case falls through without copying.
                            Select Case source.UserAuthData.CardType
                                '変換元の認証データのカード種がFelica、Mifare、もしくはHidの場合
                                Case "Felica", "Mifare", "Hid"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    '認証設定　AuthUserSetting > CardAuthData をユーザ情報に格納。
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End Select
                        End If
                    End With
                End If
                '2011/04/20 Add sta -----------------------------------------------------------------------
                If (source.AuthCounter IsNot Nothing) Then
                    ' A new counter object replaces the target's; when the source has no counter,
                    ' the target's existing AuthCounter is kept unchanged.
                    .AuthCounter = New DataObjectV345.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' The single index variable is reused by all five loops below, each
                        ' running from 0 to its own list's Count - 1 and doing nothing for an
                        ' empty list.
                        Dim index As Integer = 0

                        '変換元の認証データの累積枚数ごとのカウンタを移管
                        .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt from scratch, one new converted element per
                        ' source element in the same order, so the target never keeps old counters
                        ' after this block.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next

                        '変換元の認証データのCopyデータを移管
                        .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        '変換元の認証データのPrintデータを移管
                        .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        '変換元の認証データのScan/Faxデータを移管
                        .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        '変換元の認証データのサイズ別累積枚数を移管
                        .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters follow the same one-to-one pattern but go through
                        ' ConvertSizeCounter, copying the size code instead of the counter type.
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                'ユーザー情報　AuthUserSetting　> ReferLicence > ReferLevelSetting に　IsEnableReferLevel と ReferLevel が追加された.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer-level flag and value come from the source; they land in the
                    ' AuthUserSetting just created at the start of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are appended as strings with only
                    ' ReferGroupNo set; nothing else about refer groups is read from the source,
                    ' and existing list entries are not cleared first.
                    For i As Integer = 1 To 20
                        Dim oReferLicenceGroup As New DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With

                ' The V74 edit flag is translated to the V345 enumeration by
                ' Common.CCommon.GetEditFlag rather than copied, since the two models use
                ' different enumeration types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            '2011/04/20 Add end -----------------------------------------------------------------------
            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー情報（DataObjectV74）を認証ユーザー情報（DataObjectV345）に変換する
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption _
                                                      ) As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a caller passing a variable that holds Nothing gets the new
            ' object in that variable as well as in the return value; ConvertItem passes a literal
            ' Nothing, so only the return value reaches it there.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                ' Identity, password and tracking fields are copied as plain values with no
                ' transformation.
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

                '認証情報 > 累積印刷枚数
                With .TotalPrint
                    ' The total print limit and its on/off flag are copied directly.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '認証情報 > カラー出力制御 > BW出力
                With .BwPrint
                    ' The IsPrint value copied here and in the Color block below is later
                    ' overwritten with True.
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '認証情報 > カラー出力制御 > Color印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '認証情報 > カラー出力制御 > Color送信
                .ColorSend.IsSend = source.ColorSend.IsSend

                '認証情報 > 機能制限
                With .FunctionLimit
                    ' Eight booleans are copied first, and then five of them (print, print send,
                    ' copy, scan and fax send) are overwritten by the string-based checks below,
                    ' so only box, manual address input and scan-to-USB keep the copied boolean.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    With source.FunctionLimit
                        ' Only the exact string "Off" disables a function; "On", an empty string,
                        ' Nothing or "off" all give True under the default binary string
                        ' comparison, so a missing value enables the function.
                        If (.EnablePrint2 = "Off") Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If

                        If (.EnablePrintSend2 = "Off") Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
                        End If

                        If (.EnableCopy2 = "Off") Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If

                        If (.EnableScan2 = "Off") Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If

                        If (.EnableFaxSend2 = "Off") Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If
                    End With
                End With
                ' These three flags end up True for every user, whatever the source's ColorSend,
                ' ColorPrint and BwPrint values were.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

                'ユーザー情報　AuthUserSetting　> BoxNumberLimit  に IsLimitOn,Limit,LimitOn,LimitValue が追加された.
                With .BoxNumberLimit
                    ' The two older fields and the two added fields of the box limit are copied
                    ' side by side, with no value derived from another.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        '2011/04/20 Add sta ---------------------------------------

        ''' <summary>
        ''' タイプカウンタ情報（DataObjectV74）をタイプカウンタ情報（DataObjectV345）に変換する
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

            ' A new counter is created only when no target is supplied; otherwise the given object
            ' is overwritten in place and returned.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

            With dest
                ' Only the counter type and count are carried over, so any other field of a
                ' supplied target keeps its previous value.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズカウンタ情報（DataObjectV74）をサイズカウンタ情報（DataObjectV345）に変換する
        ''' </summary>
        ''' <param name="source">データ変換元</param>
        ''' <param name="dest">データ変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

            ' Same create-or-reuse rule as ConvertTypeCounter, applied to size counters.
            If dest Is Nothing Then dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter

            With dest
                ' Only the size code and its count are copied.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
        '2011/04/20 Add end ---------------------------------------

    End Class
End Namespace
