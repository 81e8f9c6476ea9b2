' Converts user-authentication records from the V322 data objects into the V66 data objects.
' CreateCollection builds a new V66 collection with one converted entry per source item.
' MoveCollection instead overwrites existing destination entries flagged Deleted or Modified,
' pairing them in order with source items flagged Registered, Appended or Modified. Both send each
' item through ConvertItem, which hands the user settings to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. The application option is passed down
' only to decide whether enabled functions become "All" or "BlackOnly".
#Region "Imports①"

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports CommonV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports CommonV322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322

#End Region

Namespace V322toV66.UserAuth

    ''' <summary>
    ''' ユーザーデータ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "公開メソッド"

        '-------------------------------------------------------------------------------
        '　機能：DTO→DTOコレクション作成メソッド
        '-------------------------------------------------------------------------------
        ''' ------------------------------------------------------------------------------
        ''' <summary>
        ''' DTO→DTOコレクション作成メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元データリスト</param>
        ''' <param name="oAppOption">アプリケーションオプション情報（新規追加）</param>
        ''' <returns>変換後データリスト</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection _
                                                   , oAppOption As CAppOption) As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            ' Each source item is converted with Nothing as the destination, so ConvertItem
            ' allocates a fresh V66 object per entry and nothing is shared with the source
            ' collection's objects.
            Dim destinationList As New v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

            For Each sourceItem As V322.Device.UserAuth.CUserInfo In sourceList
                ' Source order is preserved and the result has exactly as many entries as the
                ' source. A Nothing source item makes ConvertItem return Nothing, and that Nothing
                ' is added as an entry.
                destinationList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destinationList
        End Function

        '-------------------------------------------------------------------------------
        '　機能：既存DTOコレクション更新メソッド
        '-------------------------------------------------------------------------------
        ''' ------------------------------------------------------------------------------
        ''' <summary>
        ''' 既存DTOコレクション更新メソッド
        ''' </summary>
        ''' <param name="sourceList">変換元データリスト</param>
        ''' <param name="destList">変換先データリスト</param>
        ''' <param name="intStartIndex">変換先データリストの検索開始インデックス</param>
        ''' <param name="oAppOption">アプリケーションオプション情報（新規追加）</param>
        ''' <returns>変換元データリスト反映件数</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV322.Device.UserAuth.CUserInfoCollection _
                                                 , ByRef destList As v4.DataObjectV66.Device.UserAuth.CUserInfoCollection _
                                                 , ByVal intStartIndex As Integer _
                                                 , oAppOption As CAppOption) As Integer
            ' intCount indexes the destination scan, intWorkCount counts collected overwrite
            ' slots, intUpdateTagetIndex holds those slot indices, and intUpdateCount counts slots
            ' actually filled, which is the value returned.
            Dim intCount As Integer
            Dim intWorkCount As Integer
            Dim intUpdateTagetIndex() As Integer = Nothing
            Dim intUpdateCount As Integer

            intWorkCount = 0
            intUpdateCount = 0

            '****************************************************
            '置き換え対象項目のリストを作成
            '****************************************************
            With destList
                ' When the start index is past the last index of the destination list, nothing is
                ' collected or converted and 0 is returned.
                If intStartIndex > .Count - 1 Then

                Else
                    ' Only entries from intStartIndex to the end are considered, and only those
                    ' flagged Deleted or Modified become overwrite slots. For example, flags
                    ' [Registered, Modified, Deleted, Appended] with intStartIndex 1 collect
                    ' indices 1 and 2, giving intWorkCount 2.
                    For intCount = intStartIndex To .Count - 1
                        Select Case .Item(intCount).EditFlag
                            Case CommonV66.CEnumDefine.EEditFlag.Deleted, CommonV66.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per slot and keeps earlier
                                ' indices, so its upper bound always equals the slot just being
                                ' stored.
                                ReDim Preserve intUpdateTagetIndex(intWorkCount)
                                intUpdateTagetIndex(intWorkCount) = intCount
                                intWorkCount = intWorkCount + 1

                            Case Else
                                'nop

                        End Select
                    Next

                    '****************************************************
                    '変換元リスト⇒変換先カスタマイズを行った項目用リストのコピー
                    '****************************************************
                    If intWorkCount > 0 Then
                        ' Source items with any other flag are skipped and use up no slot.
                        ' Continuing the example, source flags [Deleted, Registered, Appended,
                        ' Modified] send Registered to index 1 and Appended to index 2, then the
                        ' loop exits at Modified and 2 is returned.
                        For Each sourceItem As V322.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case V322.Device.Common.CEnumDefine.EEditFlag.Registered, V322.Device.Common.CEnumDefine.EEditFlag.Appended, V322.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Pairing is by position: the n-th qualifying source item
                                    ' overwrites the n-th collected Edit/Delete slot. Once every
                                    ' slot is filled, the remaining items are not moved.
                                    If intUpdateCount >= intWorkCount Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' fills it in place and its return value is not needed. Its
                                    ' AuthUserSetting and AuthCounter are replaced by new objects,
                                    ' while the 20 refer-group entries are appended to whatever
                                    ' ReferGroupList that object already holds.
                                    ConvertItem(sourceItem, .Item(intUpdateTagetIndex(intUpdateCount)), oAppOption)
                                    intUpdateCount = intUpdateCount + 1
                                Case Else
                                    'nop
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count is 0 when intStartIndex is out of range, when no destination entry is
            ' Deleted or Modified, or when no source item qualifies. It is never more than the
            ' number of collected slots.
            Return intUpdateCount
        End Function

        '-------------------------------------------------------------------------------
        '　機能：DTO→DTOコピーメソッド
        '-------------------------------------------------------------------------------
        ''' ------------------------------------------------------------------------------
        ''' <summary>
        ''' DTO→DTOコピーメソッド
        ''' </summary>
        ''' <param name="source">変換元DTO</param>
        ''' <param name="dest">変換先DTO</param>
        ''' <param name="oAppOption">アプリケーションオプション情報（新規追加）</param>
        ''' <returns>変換先DTO</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV322.Device.UserAuth.CUserInfo _
                                                     , ByVal dest As v4.DataObjectV66.Device.UserAuth.CUserInfo _
                                                     , oAppOption As CAppOption) As v4.DataObjectV66.Device.UserAuth.CUserInfo
            ' One index variable is reused by all five counter-list loops below.
            Dim counter As Integer

            ' A Nothing source produces Nothing, and no destination object is created.
            If (source Is Nothing) Then
                Return Nothing
            End If

            If (dest Is Nothing) Then
                dest = New v4.DataObjectV66.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Nullの場合のみデフォルトインスタンスを作成
                If Not source.AuthUserSetting Is Nothing Then
                    ' The destination's settings are replaced by a new object built from the
                    ' source's settings. When the source has none, the destination keeps the
                    ' settings it already had.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                Else
                    'nop
                End If
                If Not source.UserAuthData Is Nothing Then
                    ' This writes into the destination's existing UserAuthData instance; no new
                    ' instance is created here.
                    With .UserAuthData
                        ' For "BiometricAuth" none of the authentication or card data is copied,
                        ' so the destination keeps its previous values for these fields.
                        If source.UserAuthData.DeviceAuthMethod = "BiometricAuth" Then
                            'nop
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card authentication data lives on the settings object in V66, so it
                            ' is copied there alongside the UserAuthData fields. At this point
                            ' that settings object is the one built just above whenever the source
                            ' had settings.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                Else
                    'nop
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is assigned rather than reusing one, so counters
                    ' already held by an existing destination are discarded, not merged.
                    dest.AuthCounter = New V66.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        counter = 0
                        ' TotalCounterList
                        .TotalCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is rebuilt entry by entry in source order, with a
                        ' new V66 counter per entry. An empty source list gives an empty
                        ' destination list.
                        For counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(counter), Nothing))
                        Next
                        ' CopyCounterList
                        .CopyCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(counter), Nothing))
                        Next
                        ' PrintCounterList
                        .PrintCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(counter), Nothing))
                        Next
                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New V66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counter), Nothing))
                        Next
                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New V66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' rather than a counter type.
                        For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counter), Nothing))
                        Next
                    End With
                Else
                    'nop
                End If


                ' The refer level is copied from the source settings here, outside the earlier
                ' null check on those settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim referGroupList As V66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries numbered "1" to "20" as strings are generated. No group
                    ' membership is taken from the source; every entry only has its number set.
                    For intCount As Integer = 1 To 20
                        referGroupList = New V66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroupList.ReferGroupNo = intCount.ToString
                        .ReferGroupList.Add(referGroupList)
                    Next
                End With

                ' The V322 flag is passed through GetEditFlag and its result is stored as the V66
                ' flag. MoveCollection relies on this flag for its source filtering and
                ' destination slot selection.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '-------------------------------------------------------------------------------
        '　機能：認証ユーザー設定コピーメソッド
        '-------------------------------------------------------------------------------
        ''' ------------------------------------------------------------------------------
        ''' <summary>
        ''' 認証ユーザー設定コピーメソッド
        ''' </summary>
        ''' <param name="source">変換元DTO</param>
        ''' <param name="dest">変換先DTO</param>
        ''' <param name="oAppOption">アプリケーションオプション情報</param>
        ''' <returns>変換先DTO</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As V322.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     , ByRef dest As V66.Device.UserAuth.Parameter.CAuthUserSetting _
                                                     , oAppOption As CAppOption) As V66.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable gets the new instance back in that
            ' variable. ConvertItem passes Nothing and uses the return value instead.
            If (dest Is Nothing) Then
                dest = New V66.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' The identity, password and track fields are copied unchanged.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' SynchronizedTrack is derived rather than copied: a TrackName of "Sales" gives
                ' "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The flag fields are written into the destination's existing FunctionLimit
                ' object. Box, manual address input and scan-to-USB are copied as they are and
                ' have no derived text counterpart below.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' EnablePrint2
                    If source.FunctionLimit.IsEnablePrint Then
                        ' Each of the five derived fields follows the same rule: a disabled
                        ' function gives "Off", and an enabled one gives "All" when
                        ' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". For
                        ' example, IsEnablePrint True with the option False gives "BlackOnly".
                        ' oAppOption is read only inside these enabled branches.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' EnablePrintSend2
                    If source.FunctionLimit.IsEnablePrintSend Then
                        ' Print-send follows the same three-way mapping as print.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' EnableScan2
                    If source.FunctionLimit.IsEnableScan Then
                        ' Scan follows the same three-way mapping as print.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' EnableCopy2
                    If source.FunctionLimit.IsEnableCopy Then
                        ' Copy follows the same three-way mapping as print.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' EnableFaxSend2
                    If source.FunctionLimit.IsEnableFaxSend Then
                        ' Fax send follows the same three-way mapping as print.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                With .TotalPrint
                    ' The limit groups below are copied field for field into the destination's
                    ' existing sub-objects, and no value is changed or validated on the way.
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
                    ' Only the IsSend flag of the colour-send group is copied.
                    .IsSend = source.ColorSend.IsSend
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the V66 object keeps both forms.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        '-------------------------------------------------------------------------------
        '　機能：種別カウンタコピーメソッド
        '-------------------------------------------------------------------------------
        ''' ------------------------------------------------------------------------------
        ''' <summary>
        ''' 種別カウンタコピーメソッド
        ''' </summary>
        ''' <param name="source">変換元DTO</param>
        ''' <param name="dest">変換先DTO</param>
        ''' <returns>変換先DTO</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As V322.Device.UserAuth.Parameter.CTypeCounter _
                                                 , ByRef dest As V66.Device.UserAuth.Parameter.CTypeCounter) As V66.Device.UserAuth.Parameter.CTypeCounter
            ' A new V66 counter is created only when no destination is given. The counter type and
            ' count are then copied unchanged.
            If (dest Is Nothing) Then
                dest = New V66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '-------------------------------------------------------------------------------
        '　機能：サイズカウンタコピーメソッド
        '-------------------------------------------------------------------------------
        ''' ------------------------------------------------------------------------------
        ''' <summary>
        ''' サイズカウンタコピーメソッド
        ''' </summary>
        ''' <param name="source">変換元DTO</param>
        ''' <param name="dest">変換先DTO</param>
        ''' <returns>変換先DTO</returns>
        ''' <remarks></remarks>
        ''' ------------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As V322.Device.UserAuth.Parameter.CSizeCounter _
                                                 , ByRef dest As V66.Device.UserAuth.Parameter.CSizeCounter) As V66.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter, except that the size code is copied together with the
            ' count.
            If (dest Is Nothing) Then
                dest = New V66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class

End Namespace
