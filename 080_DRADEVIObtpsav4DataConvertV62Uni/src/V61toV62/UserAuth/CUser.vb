' Converts V61 user-authentication records into V62 ones. CreateCollection builds a new V62
' collection with one converted entry per source entry. MoveCollection instead overwrites existing
' V62 entries in place. Both hand each user to ConvertItem, which rebuilds the AuthUserSetting
' through ConvertAuthUserSetting, carries over card data, rebuilds every counter list through
' ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag. IsMonochrome is passed down
' to ConvertAuthUserSetting, where it decides how the colour-related function limits are carried
' over.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V61toV62.Common

Namespace V61toV62.UserAuth
    Public Class CUser
        '2013.05.30 "UserType="Admin""を使ってるロジックを使用しているメソッドを改修
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection
            'コレクションの生成
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection

            ' Entries are converted in the order the collection enumerates them. A Nothing entry
            ' makes ConvertItem return Nothing, and that result is added as is.
            For Each iUserInfo As CUserInfo In sourceList
                ' Passing Nothing as the target makes ConvertItem allocate a fresh V62 object for
                ' every source entry.
                Dim destUserInfo As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo = CUser.ConvertItem(iUserInfo, Nothing, oAppOption, IsMonochrome)
                'コレクションにソース(変換済み)をコピーする
                destList.Add(destUserInfo)
            Next

            'リターン
            Return destList

        End Function
        '2013.05.30 "UserType="Admin""を使ってるロジックを使用しているメソッドを改修
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            '総数
            Dim intTotalCount As Integer

            'インデックス詰めれる配列作成
            Dim aryUpdateIndex() As Integer = Nothing

            '最終更新数
            Dim intUpdate As Integer = 0

            'Iterator
            Dim intIndex As Integer = 0
            Dim iSourceUserInfo As CUserInfo

            ' Works in two passes. The first pass records the indexes, from intStartIndex to the
            ' end, whose V62 edit flag is Modified or Appended. The second pass pours the source
            ' entries into those slots in ascending order. The count of slots actually filled is
            ' returned.
            With destList
                ' destList is left as is and 0 is returned unless intStartIndex is at most the last
                ' index of destList.
                If intStartIndex <= (.Count - 1) Then
                    ' Only slots flagged Modified or Appended are overwritten; all others keep
                    ' their content. aryUpdateIndex grows by one per match, so it stays in
                    ' ascending index order and intUpdate equals its length.
                    For intTotalCount = intStartIndex To (.Count - 1)
                        Select Case .Item(intTotalCount).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended
                                '地震情報（EditFlag = Add 又は、Modify)のインデックス一覧を作成する
                                ReDim Preserve aryUpdateIndex(intUpdate)
                                'インデックスを追加していく
                                aryUpdateIndex(intUpdate) = intTotalCount
                                'インクリメント
                                intUpdate += 1
                            Case Else
                                'なにもしない
                        End Select
                    Next
                    ' With no writable slot the source list is never read, and 0 is returned.
                    If intUpdate > 0 Then
                        '変更処理
                        For Each iSourceUserInfo In sourceList
                            Select Case iSourceUserInfo.EditFlag
                                ' Appended, Registered and Modified sources each take the next
                                ' free slot. When the slots run out, the loop ends, so surplus
                                ' sources are dropped, and fewer sources than slots leaves the
                                ' remaining slots unchanged.
                                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                    'ソース情報の変換、コピー
                                    'fix Bug-8444 modify start
                                    If intIndex >= intUpdate Then Exit For
                                    ' Example: slots at dest indexes 2 and 4 with sources flagged
                                    ' Modified, Deleted, Registered, Appended. Modified goes to
                                    ' index 2, Deleted is skipped, Registered goes to index 4, and
                                    ' Appended stops the loop, so 2 is returned. The dest item is
                                    ' updated in place, but its AuthUserSetting, and its
                                    ' AuthCounter when the source has one, are replaced with new
                                    ' objects.
                                    DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V61toV62.UserAuth.CUser.ConvertItem(iSourceUserInfo, .Item(aryUpdateIndex(intIndex)), oAppOption, IsMonochrome)
                                    'fix Bug-8444 modify end
                                    'インクリメント
                                    intIndex += 1
                                ' Deleted sources take no slot and leave intIndex unchanged.
                                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered
                                    '変換情報と同じ地震情報がない場合、何もしない
                            End Select
                        Next
                    End If
                End If

            End With

            'リターン
            Return intIndex 'intUpdate変数の方がSubinteger数よりわかりずらいから、あえてインデックスのカウント数を代入
        End Function

        '2013.05.30 "UserType="Admin""を使ってるロジックを使用しているメソッドを改修
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo
            'nullチェック
            If (source Is Nothing) Then Return Nothing

            'インスタンス生成
            If (dest Is Nothing) Then
                ' Allocated only when the caller gave no target; otherwise the caller's object is
                ' updated and also returned.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always replaced by a newly built object, even when dest
                ' already had one. It must be set here because the card branch and the
                ' ReferLicence block below write into it. source.AuthUserSetting must be present,
                ' since ConvertAuthUserSetting reads its fields directly.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    'UserAuthData参照
                    With .UserAuthData
                        ' Only card authentication carries over. For any other DeviceAuthMethod
                        ' the dest UserAuthData keeps its previous values, and CardAuthData stays
                        ' as ConvertAuthUserSetting left it.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            'UserAuthData
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            'CardAuthData
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' Without a source AuthCounter, the destination counters are left untouched.
                If Not source.AuthCounter Is Nothing Then
                    'AuthCounter参照
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim k As Integer = 0
                        ' Each of the five counter lists is a new collection filled element by
                        ' element in source order, each element converted with a Nothing target.
                        ' Every source list must be non-Nothing, because its Count is read.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For k = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(k), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For k = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(k), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For k = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(k), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For k = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(k), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For k = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(k), Nothing))
                        Next

                    End With
                End If

                'AuthUserSetting参照
                With .AuthUserSetting
                    ' Level settings are taken straight from the source ReferLicence.
                    With .ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With
                    With .ReferLicence.ReferGroupSetting
                        Dim idx As Integer
                        ' The group list is not read from the source: 20 groups numbered "1"
                        ' through "20" are appended. Because AuthUserSetting was rebuilt at the
                        ' start of this method, converting into the same dest again does not pile
                        ' up groups.
                        For idx = 1 To 20
                            Dim iReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            iReferGroup.ReferGroupNo = idx.ToString
                            .ReferGroupList.Add(iReferGroup)
                        Next
                    End With
                End With

                '2008.08.25 unity 4次改造 start
                'EditFlagの変換
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                '2008.08.25 unity 4次改造 end
                'IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' CreateCollection adds this returned object, while MoveCollection ignores the result
            ' and relies on the in-place update.
            Return dest
        End Function
        '2013.05.30 "UserType="Admin""を使ってるロジックを使用しているメソッドを改修
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a newly allocated setting is also written back into the caller's
            ' variable. ConvertItem passes Nothing, so it always gets a new one.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Nested parts such as TotalPrint, FunctionLimit and BoxNumberLimit are filled field
            ' by field into the objects dest already holds, so both source and dest must have them
            ' set.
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

                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    '2016.06.21 add start
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '2016.06.21 add end

                    '2016.12.22 add start
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    '2016.12.22 add end
                    '2017.04.07 add start
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    '2017.04.07 add end
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    '2011.06.16 add start
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    '2011.06.16 add end

                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    'CL #14629
                    If Not IsMonochrome Then
                        'カラー機
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'モノクロ機 BlackOnlyならAllに
                        'EnableCopy2
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' On a monochrome device, "BlackOnly" becomes "All" for copy, print
                            ' and print-send, and any other value passes through unchanged. A
                            ' colour device keeps "BlackOnly" as it is.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'EnablePrint2
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'EnablePrintSend2
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send limits are copied unchanged whatever IsMonochrome says.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over
                ' as they are.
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
        ''' Copies counter type and count, allocating dest when it is Nothing. source must be
        ''' non-Nothing, since its fields are read without a check.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CTypeCounter

            With dest
                'CounterType
                .CounterType = source.CounterType
                'Count
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.Parameter.CSizeCounter

            With dest
                'SizeCode
                .SizeCode = source.SizeCode
                'Count
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
