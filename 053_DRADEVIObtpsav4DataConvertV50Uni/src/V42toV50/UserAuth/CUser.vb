' Converts user-authentication records from the V42 data model to V50, either as a new list, into
' entries already held by a V50 list, or one record at a time. CreateCollection and MoveCollection
' both pass each record to ConvertItem. ConvertItem builds the account settings through
' ConvertAuthUserSetting and rebuilds the usage counters through ConvertTypeCounter and
' ConvertSizeCounter. CreateCollection always allocates new V50 records, while MoveCollection
' overwrites selected existing records in place. The passed CAppOption is used only in
' ConvertAuthUserSetting, where BulkFunctionConvertTrueIsColor decides how enabled functions are
' mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V42toV50.Common
Namespace V42toV50.UserAuth
''' <summary>
''' PI情報;V4→V5
''' </summary>
Public Class CUser
#Region "共通"
    ''' <summary>
    ''' リスト変換処理（V42→V50）
    ''' </summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="oAppOption">AppConfig</param>
    ''' <returns>変換先データ</returns>
    Public Shared Function CreateCollection( _
                                             ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                             ByVal oAppOption As CAppOption _
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection


        ' The result is always a new list with one entry per source entry, in source order;
        ' passing Nothing as the target makes ConvertItem allocate a fresh V50 record for each.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection

        Dim oItem As DataObjectV42.Device.UserAuth.CUserInfo
        For Each oItem In sourceList
            ' A Nothing entry in the source adds Nothing to the result, because ConvertItem
            ' returns Nothing for it.
            destList.Add(ConvertItem(oItem, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' リスト移送処理（V42→V50）
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <param name="destList">変換先リスト</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <param name="oAppOption">AppConfig</param>
    ''' <returns>移行数</returns>
    Public Shared Function MoveCollection( _
                                       ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                       ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                       ByVal intStartIndex As Integer, _
                                       ByVal oAppOption As CAppOption) As Integer
        ' Only records already in destList are overwritten; no entry is added or removed, and the
        ' return value is the number of source records written.
        Dim intCount As Integer
        Dim intSelectionIndices() As Integer = Nothing
        Dim intAddCount As Integer = 0
        Dim intSrcCount As Integer = 0

        With destList
            ' Selection runs only when intStartIndex is within the list. With Count 5, start
            ' values 0 to 4 are processed; start 5 or more moves nothing and returns 0.
            If intStartIndex < .Count Then
                'データ変換対象の確認
                For intCount = intStartIndex To destList.Count - 1
                    ' The empty Registered and Modified branches fall through to the recording
                    ' step below, and any other flag skips the entry. For example, with six
                    ' entries and a start of 2, where entries 2, 4 and 5 are Registered or
                    ' Modified and entry 3 is not, the selection becomes {2, 4, 5} and intAddCount
                    ' becomes 3.
                    Select Case .Item(intCount).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

                        Case Else
                            Continue For
                    End Select
                    ' The index array grows by one for each selected entry, so intAddCount always
                    ' equals its length; it stays Nothing when nothing is selected, and the
                    ' intAddCount check below keeps it from being read then.
                    ReDim Preserve intSelectionIndices(intAddCount)
                    intSelectionIndices(intAddCount) = intCount
                    intAddCount += 1
                Next
                'データ変換対象がある場合
                If intAddCount > 0 Then
                    Dim oList As DataObjectV42.Device.UserAuth.CUserInfo
                    ' Source entries pair with targets by order: the n-th entry flagged All,
                    ' Limited or OnlyPassword goes to the n-th selected slot. Entries with other
                    ' flags use no slot, and eligible entries past the last selected slot are
                    ' left out.
                    For Each oList In sourceList
                        ' Stops once every selected slot is filled, so the returned count never
                        ' exceeds intAddCount.
                        If intSrcCount >= intAddCount Then Exit For
                        Select Case oList.EditFlag
                            Case CEnumDefine.EEditFlag.Registered
                                ' ConvertItem writes straight into the existing destination
                                ' record, so its return value is not needed. In the example above,
                                ' the first three Registered source entries land in slots 2, 4 and
                                ' 5, and 3 is returned.
                                ConvertItem(oList, .Item(intSelectionIndices(intSrcCount)), oAppOption)
                                intSrcCount += 1
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Registered
                                ConvertItem(oList, .Item(intSelectionIndices(intSrcCount)), oAppOption)
                                intSrcCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Zero when the start index is past the end, when no destination entry is selected, or
        ' when no source entry is Registered.
        Return intSrcCount
    End Function

    ''' <summary>
    ''' Fills dest from one V42 record, or a new V50 record when dest is Nothing, and returns it.
    ''' Because dest is ByVal, a caller that passes Nothing must use the return value. A Nothing
    ''' source returns Nothing and leaves dest untouched.
    ''' </summary>
    Public Shared Function ConvertItem( _
                                        ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo


        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CUserInfo()
        End If

        Dim intCount As Integer
        Dim intReferGroupNo As Integer
        Dim oReferLicenceGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
        With dest
            ' AuthUserSetting is always replaced by a newly built object, so any setting the
            ' existing record held is discarded, including on records passed in by MoveCollection.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' Authentication data is copied only for the "CardAuth" method. Any other method, or a
            ' missing UserAuthData, leaves dest's values as they were. The values go into the
            ' UserAuthData object dest already holds; no new one is created.
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    Select Case source.UserAuthData.DeviceAuthMethod
                        Case "CardAuth"
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must run after the AuthUserSetting assignment above, which
                            ' would otherwise replace the setting and lose the card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End Select
                End With
            End If

            If Not source.AuthCounter Is Nothing Then
                ' When the source has counters, a new counter object and five new lists replace
                ' those on dest. When it has none, dest's counters are left as they were.
                .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter()
                With .AuthCounter '認証カウンタデータ
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intCount = 0
                    .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is converted element by element, in source order, into new counter
                    ' objects. An empty source list gives an empty list, because a loop from 0 to
                    ' Count - 1 does not run.
                    For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
                    Next
                    .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
                    Next
                    .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
                    Next
                End With
            End If

            ' The refer level is copied here because ConvertAuthUserSetting does not copy it. Both
            ' the source and the new setting must have non-Nothing ReferLicence and
            ' ReferLevelSetting objects, since they are read without checks.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                '存在しないグループの追加
                For intReferGroupNo = 1 To 20
                    oReferLicenceGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    oReferLicenceGroup.ReferGroupNo = intReferGroupNo.ToString()
                    .ReferGroupList.Add(oReferLicenceGroup)
                Next
            End With

            ' The edit flag is mapped through CCommon.GetEditFlag rather than copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

#End Region

    ''' <summary>
    ''' Copies account data, function limits, and print, send and box limits into dest, creating
    ''' dest when it is Nothing. Because dest is ByRef, a caller that passes a variable also
    ''' receives the new object there. source must not be Nothing, because its members are read
    ''' without a check.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting


        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
            .AccountStop = source.AccountStop

            ' SynchronizedTrack is derived, not copied: any non-empty track name gives "On", and a
            ' Nothing or empty name gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '機能制限情報の設定
            With .FunctionLimit
                ' The boolean flags are copied unchanged, and five of them also drive the string
                ' settings derived below.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                '変換仕様，OPN仕様２．２のシート３２参照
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

                '変換仕様，OPN仕様２．２のシート３３参照
                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                '変換仕様，OPN仕様２．２のシート３４参照
                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                '変換仕様，OPN仕様２．２のシート３５参照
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

            '総印刷枚数制限の設定
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'Ｂ＆Ｗ印刷有効設定の設定
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'カラー印刷有効設定の設定
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'カラー送信有効の設定
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'BOX No.制限設定の設定
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged, so the V50 object keeps both forms.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count into dest, creating dest when it is Nothing. ConvertItem
    ''' always passes Nothing, so each call there yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Works the same way as ConvertTypeCounter, but for paper-size counters, keyed by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function


End Class
End Namespace
