' Converts user-authentication records from the v3 (V32) data objects into the v4 (V72) data
' objects. CreateCollection builds a new destination collection by converting every source item.
' MoveCollection instead overwrites existing destination items, from a start index onward, whose
' edit flag is Appended or Modified, pairing them in order with source items flagged Registered,
' Appended or Modified. ConvertItem does the per-user copy and hands the authentication settings
' to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' The application option object is passed down unchanged and is read only when print, print-send,
' scan, copy and fax permissions become the v4 "All", "BlackOnly" or "Off" strings.
Namespace V32toV72.UserAuth
    ''' <summary>
    ''' Holds no fields and exposes only Shared functions, so its conversions share no state and can
    ''' be called in any order.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollectionコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">作成対象リスト</param>
        ''' <returns>CUserInfoCollection</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            '** ローカル変数宣言 *****************************************************************
            Dim destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            Dim tItemSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo

            '******************************************************************** [コレクション]
            destList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            ' Each source item is converted with Nothing as the destination, so ConvertItem
            ' creates a fresh v4 item. A Nothing source item makes ConvertItem return Nothing, and
            ' that Nothing is added as is. An empty source list yields an empty collection.
            For Each tItemSource In sourceList
                destList.Add(ConvertItem(tItemSource, Nothing, oAppOption))
            Next tItemSource

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination items in place instead of appending, and returns how
        ''' many it overwrote. The destination items chosen for overwriting are fixed before any
        ''' source item is read.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            '** ローカル変数宣言 *****************************************************************
            Dim tItemSource As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' Positions in destList of the items that may be overwritten. The array grows by one
            ' slot per match through ReDim Preserve and stays Nothing when nothing matches.
            Dim intIndexList() As Integer = Nothing
            Dim intRegistCnt As Integer = 0
            Dim intEditCnt As Integer = 0

            '******************************************************************** [コレクション]
            With destList
                ' When the start index is at or past the end of destList, nothing is scanned or
                ' converted and the function returns 0.
                If intStartIndex < .Count Then
                    For intCnt As Integer = intStartIndex To .Count - 1
                        Select Case .Item(intCnt).EditFlag
                            Case v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Example: destList has 5 items, intStartIndex is 2, and items 2,
                                ' 3 and 4 are flagged Appended, Registered and Modified. This
                                ' gives intIndexList = {2, 4} and intRegistCnt = 2. Item 3 is left
                                ' untouched.
                                ReDim Preserve intIndexList(intRegistCnt)
                                intIndexList(intRegistCnt) = intCnt
                                intRegistCnt += 1
                        End Select
                    Next

                    If 0 < intRegistCnt Then
                        ' Source items in any other edit state are skipped and do not use up a
                        ' destination slot.
                        For Each tItemSource In sourceList
                            '** [IF]レコード抽出条件 *********************************************
                            Select Case tItemSource.EditFlag
                                Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot has been filled, so extra
                                    ' qualifying source items are ignored. If fewer source items
                                    ' qualify than there are slots, the remaining destination
                                    ' items keep their old contents.
                                    If intEditCnt >= intRegistCnt Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' its return value is not needed. Continuing the example with
                                    ' three qualifying source items: the first goes to dest(2),
                                    ' the second to dest(4), and the third hits the exit check.
                                    ' The function returns 2.
                                    Call ConvertItem(tItemSource, .Item(intIndexList(intEditCnt)), oAppOption)
                                    intEditCnt += 1
                            End Select
                        Next tItemSource
                    End If
                End If
            End With

            ' This is the number of destination items actually overwritten, which can be less than
            ' the number of editable slots found.
            Return intEditCnt
        End Function

        ''' <summary>
        ''' CUserInfoを作成します。
        ''' </summary>
        ''' <param name="source">コピー元
        ''' <param name="dest">コピー先
        ''' <returns>CUserInfo</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV72.Device.UserAuth.CUserInfo
            '** ローカル変数宣言 *****************************************************************
            Dim cTypeCounter As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter = Nothing
            Dim cSizeCounter As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter = Nothing

            ' A missing source yields Nothing and leaves dest unchanged. CreateCollection adds
            ' this Nothing to its result.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When a destination is passed in, as MoveCollection does, it is updated in place, and
            ' any member not assigned below keeps its previous value.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest
                If Not (source.AuthUserSetting Is Nothing) Then
                    ' Nothing is passed as the destination, so the setting is always replaced by a
                    ' newly built object rather than merged into the one dest already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                If Not (source.UserAuthData Is Nothing) Then
                    ' Writes into the UserAuthData object that dest already carries. No new one is
                    ' created here.
                    With .UserAuthData
                        ' For "BiometricAuth" records, none of these authentication fields are
                        ' copied, and neither is the card authentication data. The destination
                        ' keeps whatever values it had.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card authentication data comes from the source's
                            ' AuthUserSetting, not from UserAuthData, and is set on the setting
                            ' object assigned above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object is always created, so any counters dest held before are
                    ' discarded, not merged.
                    .AuthCounter = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt element by element in source
                        ' order. An empty source list gives an empty destination list.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next

                    End With
                End If

                ' Runs after AuthUserSetting has been assigned above, so the reference level lands
                ' on the newly converted setting object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting          ' 参照権限レベル設定
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel      ' 参照権限レベル使用フラグ
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel                      ' 参照権限レベル
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting      ' 参照権限グループ設定

                    '参照権限グループ情報の追加
                    For intCnt As Integer = 1 To 20
                        ' Twenty groups numbered "1" to "20" are added with only their group
                        ' number set. They do not depend on any source group data and are appended
                        ' after whatever the list already holds.
                        Dim cUserReferLicenceGroup As New v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        cUserReferLicenceGroup.ReferGroupNo = intCnt.ToString()
                        Call .ReferGroupList.Add(cUserReferLicenceGroup)
                    Next

                End With
                ' The v3 edit flag is mapped to its v4 value through CCommon.GetEditFlag. This is
                ' the flag MoveCollection later uses to pick which items to overwrite.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Copies one v3 authentication setting onto a v4 one. dest is ByRef, so when it is Nothing
        ''' the new object is created here and written back to the caller's variable as well as
        ''' returned. The source and its sub-objects are read without checks.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            '** 関数処理 *************************************************************************
            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword   ' 重書：ある/無し
                .Password = source.Password

                '**V4追加項目
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' SynchronizedTrack is derived from TrackName: a Nothing or empty name gives
                ' "Off", and any other value gives "On". For example, TrackName "A" sets "On".
                If String.IsNullOrEmpty(.TrackName) Then
                    'TrackNameが無い場合、追尾機能はOFF
                    .SynchronizedTrack = "Off"
                Else
                    'TrackNameがある場合、追尾機能はON
                    .SynchronizedTrack = "On"
                End If

                '○機能制限設定 (v4.DataObjectV72.Device.UserAuth.Parameter.CFunctionLimit)
                With .FunctionLimit

                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint                 ' プリント使用可否
                    .IsEnableScan = source.FunctionLimit.IsEnableScan                   ' スキャン使用可否
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend         ' プリント送信使用可否
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy                   ' コピー使用可否
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend             ' FAX送信使用可否
                    .IsEnableBox = source.FunctionLimit.IsEnableBox                     ' Box使用可否
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb         ' USBスキャン使用可否

                    ' With the option BulkFunctionConvertTrueIsColor set, any enabled print
                    ' becomes "All". Otherwise the result depends on BwPrint.IsPrint. Example:
                    ' IsEnablePrint True, option False and BwPrint.IsPrint False leave
                    ' EnablePrint2 unassigned, so it keeps the object's existing value.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            ' モノクロプリント可
                            If source.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print sending follows the same three-way rule as print, and it is also gated
                    ' by the monochrome print flag rather than any send-specific flag.
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            ' モノクロプリント可
                            If source.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Unlike print, print send and copy, an enabled scan never consults BwPrint.
                    ' Without the color option, it always becomes "BlackOnly".
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If

                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the same rule as print. Without the color option, it is set only
                    ' when monochrome printing is allowed.
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            ' モノクロプリント可
                            If source.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the scan rule: enabled means "All" or "BlackOnly" depending
                    ' only on the option, and disabled means "Off".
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

                '○印刷数量 (v4.DataObjectV72.Device.UserAuth.Parameter.CTotalPrint)
                With .TotalPrint

                    ' The overall print quantity limit and its on/off switch are copied unchanged,
                    ' and no check ties them to the per-color limits below.
                    .Limit = source.TotalPrint.Limit                                    ' 印刷数量上限
                    .IsLimitOn = source.TotalPrint.IsLimitOn                            ' 印刷数量制限

                End With

                '○モノクロ印刷可否 (v4.DataObjectV72.Device.UserAuth.Parameter.CBwPrint)
                With .BwPrint

                    ' Monochrome limits are copied as is, and BwPrint.IsPrint is also what the
                    ' permission strings above consulted.
                    .IsLimitOn = source.BwPrint.IsLimitOn                                   ' モノクロ印刷数量上限有効／無効
                    .IsPrint = source.BwPrint.IsPrint                                       ' モノクロ印刷
                    .Limit = source.BwPrint.Limit                                           ' モノクロ印刷数量上限

                End With

                '○アシスト色印刷可否 (v4.DataObjectV72.Device.UserAuth.Parameter.CColorPrint)
                With .ColorPrint

                    ' The assist-color print limits are copied as is and are not consulted by the
                    ' permission mapping above.
                    .IsLimitOn = source.ColorPrint.IsLimitOn                                ' アシスト色印刷数量上限有効／無効
                    .IsPrint = source.ColorPrint.IsPrint                                    ' アシスト色印刷
                    .Limit = source.ColorPrint.Limit                                        ' アシスト色印刷数量上限

                End With

                '○アシスト色送信可否 (v4.DataObjectV72.Device.UserAuth.Parameter.CColorSend)
                With .ColorSend

                    ' Only the send permission exists for assist-color sending, so it is the one
                    ' value carried over.
                    .IsSend = source.ColorSend.IsSend                                       ' アシスト色送信

                End With

                '○Boxボックス枚数制限 (v4.DataObjectV72.Device.UserAuth.Parameter.CUserBoxLimit)
                With .BoxNumberLimit

                    ' Both pairs of box limit fields are copied independently, with no
                    ' reconciliation between IsLimitOn/Limit and LimitOn/LimitValue.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn                            ' ボックス枚数
                    .Limit = source.BoxNumberLimit.Limit                                    ' ボックス上限数
                    .LimitOn = source.BoxNumberLimit.LimitOn                                ' ボックス枚数制限
                    .LimitValue = source.BoxNumberLimit.LimitValue                          ' ボックス上限数

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies a counter's type and count. As in the other converters, a Nothing dest is
        ''' replaced by a new object that is written back through ByRef.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies a size-based counter's size code and count, following the same create-if-Nothing
        ''' pattern as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
