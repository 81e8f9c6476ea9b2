' Converts user-authentication records from the V42 data model into the V69 model.
' CreateCollection builds a new V69 collection by converting each source entry into a fresh
' object. MoveCollection instead overwrites existing V69 entries in place, pairing source and
' destination entries by order of appearance. Both send each entry through ConvertItem.
' ConvertItem rebuilds the user setting through ConvertAuthUserSetting, copies card data only for
' card authentication, and rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. oAppOption is passed down unchanged and decides the colour level written for
' enabled functions.
Imports v2_Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v2_Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports v3_Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v4_Device = DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports v4_DeviceV42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device


Namespace V42toV69.UserAuth
    Public Class CUser

#Region "CreateCollection"

        ''' <summary>
        ''' 新規コレクション作成
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4_DeviceV42.UserAuth.CUserInfoCollection, _
                                                          ByVal oAppOption As v2_Plugin.InterfaceDefine.AppOption.CAppOption) As v4_Device.UserAuth.CUserInfoCollection
            ' Each source entry becomes a new V69 object because ConvertItem receives Nothing as
            ' dest, so order is preserved and an empty source gives an empty collection. A Nothing
            ' entry in sourceList makes ConvertItem return Nothing, and that Nothing is then
            ' passed to Add.
            Dim destList As New v4_Device.UserAuth.CUserInfoCollection
            For Each item As v4_DeviceV42.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

#End Region

#Region "MoveCollection"

        ''' <summary>
        ''' コレクション移行
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <param name="intStartIndex">検索開始INDEX</param>
        ''' <returns>追加/更新件数</returns>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4_DeviceV42.UserAuth.CUserInfoCollection, ByRef destList As v4_Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, _
                                                        ByVal oAppOption As v2_Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' Holds, in order, the dest indexes that may be overwritten. It stays Nothing until
            ' the first match, and intDestindex doubles as its length.
            Dim intDestIndexList As Integer() = Nothing
            Dim intDestindex As Integer = 0

            ' Counts the source entries written so far. It is both the result and the position in
            ' intDestIndexList for the next write.
            Dim intSourceIndex As Integer = 0
            ' destList is never reassigned here, so the caller's reference is unchanged; only the
            ' entries it holds are modified in place.
            With destList
                ' This runs only when at least one dest entry lies at or after intStartIndex;
                ' with Count 5, starts 0 to 4 qualify. Otherwise nothing changes and 0 is
                ' returned.
                If intStartIndex <= .Count - 1 Then
                    '前提条件：.NET Frameworkでは登録・更新・削除フラグがソートキーであること
                    '登録・更新対象の取得
                    For intIndex As Integer = intStartIndex To .Count - 1
                        ' Appended and Modified dest entries are collected; Registered matches an
                        ' empty case, so it is skipped like any other flag. Example: with start 0
                        ' and flags Registered, Appended, Modified, Registered, the loop gives
                        ' intDestIndexList {1, 2} and intDestindex 2.
                        Select Case .Item(intIndex).EditFlag
                            Case v4_Device.Common.CEnumDefine.EEditFlag.Appended
                                ' ReDim Preserve grows the array by one slot and keeps the earlier
                                ' indexes; on the first match it creates the array from Nothing.
                                ReDim Preserve intDestIndexList(intDestindex)
                                intDestIndexList(intDestindex) = intIndex
                                intDestindex += 1
                            Case v4_Device.Common.CEnumDefine.EEditFlag.Registered
                            Case v4_Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intDestIndexList(intDestindex)
                                intDestIndexList(intDestindex) = intIndex
                                intDestindex += 1
                        End Select
                    Next

                    ' With no eligible dest entry the array is still Nothing, so skipping here
                    ' keeps the loop below from indexing it; sourceList is then not read and 0 is
                    ' returned.
                    If intDestindex > 0 Then
                        '上書き
                        For Each info As v4_DeviceV42.UserAuth.CUserInfo In sourceList
                            Select Case info.EditFlag
                                ' The nth qualifying source entry overwrites the nth collected
                                ' dest entry. Source entries flagged NONE take a slot, unlike NONE
                                ' dest entries. Qualifying source entries beyond the last
                                ' collected index are not written.
                                Case v4_DeviceV42.Common.CEnumDefine.EEditFlag.Appended, v4_DeviceV42.Common.CEnumDefine.EEditFlag.Registered, v4_DeviceV42.Common.CEnumDefine.EEditFlag.Modified
                                    ' Continuing the example with three qualifying source entries:
                                    ' the first two overwrite dest items 1 and 2, then
                                    ' intSourceIndex reaches 2 and the loop ends, returning 2.
                                    If intSourceIndex >= intDestindex Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the object it is given, which is the collection's own
                                    ' entry.
                                    ConvertItem(info, destList.Item(intDestIndexList(intSourceIndex)), oAppOption)
                                    intSourceIndex += 1
                            End Select
                        Next

                    End If
                End If
            End With

            ' The number of dest entries overwritten, from 0 up to the number collected.
            Return intSourceIndex
        End Function

#End Region

#Region "変換"
        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertItem(ByVal source As v4_DeviceV42.UserAuth.CUserInfo, _
                                                     ByVal dest As v4_Device.UserAuth.CUserInfo, _
                                                     ByVal oAppOption As v2_Plugin.InterfaceDefine.AppOption.CAppOption) As v4_Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing even when a dest was supplied, and that dest is
            ' left unchanged.
            If (source Is Nothing) Then
                Return Nothing
            End If

            If dest Is Nothing Then
                ' dest is passed ByVal, so a newly created object reaches the caller only through
                ' the return value.
                dest = New v4_Device.UserAuth.CUserInfo
            End If
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting on every call,
                ' so an overwritten dest loses its previous AuthUserSetting object. The later
                ' writes into .AuthUserSetting act on this new object and must stay after this
                ' line.
                .AuthUserSetting = UserAuth.CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    ' data refers to dest's existing UserAuthData object, which is filled in place
                    ' rather than replaced.
                    Dim data As v4_Device.UserAuth.Parameter.CUserAuthData = .UserAuthData
                    ' Only a method equal to "CardAuth" copies the card fields. For any other
                    ' method, dest's UserAuthData keeps its previous values and no card data is
                    ' set on the new AuthUserSetting.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        data.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        data.AuthNo = source.UserAuthData.AuthNo
                        data.AuthDataSize = source.UserAuthData.AuthDataSize
                        data.AuthData = source.UserAuthData.AuthData
                        data.CardType = source.UserAuthData.CardType
                        ' The card data comes straight from the source setting onto the
                        ' AuthUserSetting built above, because ConvertAuthUserSetting does not
                        ' copy it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End If

                ' Without a source AuthCounter, dest keeps its counter.
                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter object replaces dest's old one, so counters left from an
                    ' earlier conversion are not merged with the source's.
                    .AuthCounter = New v4_Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim index As Integer = 0
                        '合計
                        .TotalCounterList = New v4_Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt in source order with new counter objects. An empty
                        ' source list leaves an empty list, since a loop from 0 to -1 does not
                        ' run.
                        For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        'コピー
                        .CopyCounterList = New v4_Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        'プリント
                        .PrintCounterList = New v4_Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        'ScanFax
                        .ScanFaxCounterList = New v4_Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        '合計枚数
                        .TotalSizeCounterList = New v4_Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which carries the size code
                        ' and count, instead of the type-and-count pair used above.
                        For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(UserAuth.CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With
                End If

                '参照レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-level values are copied here because ConvertAuthUserSetting does
                    ' not touch ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '参照グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends 20 group entries numbered "1" to "20" as strings, whatever groups
                    ' the source has; no source group data is read.
                    For intIndex As Integer = 1 To 20
                        Dim item As New v4_Device.UserAuth.Parameter.CUserReferLicenceGroup
                        item.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(item)
                    Next
                End With

                '編集フラグ
                .EditFlag = UnityToUnity.V42toV69.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v4_DeviceV42.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As v4_Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByVal oAppOption As v2_Plugin.InterfaceDefine.AppOption.CAppOption) As v4_Device.UserAuth.Parameter.CAuthUserSetting
            'コピー先NULLの場合、コピー先生成
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable gets the new object in it as well
                ' as in the return value. ConvertItem passes Nothing, so there only the return
                ' value is used.
                dest = New v4_Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' Identity, password, track, icon and account-stop fields are copied one to one.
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
                ' SynchronizedTrack is derived from the copied TrackName: "On" when it has any
                ' text, "Off" when it is Nothing or empty.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '各機能制限
                With .FunctionLimit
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

                    ' Print, print-send, scan, copy and fax-send each get a three-valued "2"
                    ' field. An enabled flag gives "All" when BulkFunctionConvertTrueIsColor is
                    ' set and "BlackOnly" otherwise; a disabled flag gives "Off". oAppOption is
                    ' read only for enabled flags. Example: print enabled with the option False
                    ' gives EnablePrint2 "BlackOnly".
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

                '累計枚数
                With .TotalPrint
                    ' The total, black-and-white and full-colour print settings are copied field
                    ' by field into dest's existing objects.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'フルカラー
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'フルカラースキャン
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' item aliases dest.BoxNumberLimit, so the writes below change dest directly. Both
                ' pairs of limit fields are copied as they are.
                Dim item As v4_Device.UserAuth.Parameter.CUserBoxLimit = .BoxNumberLimit
                item.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                item.Limit = source.BoxNumberLimit.Limit
                item.LimitOn = source.BoxNumberLimit.LimitOn
                item.LimitValue = source.BoxNumberLimit.LimitValue


            End With
            Return dest
        End Function

        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4_DeviceV42.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As v4_Device.UserAuth.Parameter.CTypeCounter) As v4_Device.UserAuth.Parameter.CTypeCounter
            'コピー先NULLの場合、コピー先生成
            If dest Is Nothing Then
                ' A new counter is created when dest is Nothing, and because dest is ByRef the
                ' caller's variable receives it too.
                dest = New v4_Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' 変換
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4_DeviceV42.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As v4_Device.UserAuth.Parameter.CSizeCounter) As v4_Device.UserAuth.Parameter.CSizeCounter
            'コピー先NULLの場合、コピー先生成
            If dest Is Nothing Then
                ' A new size counter is created when dest is Nothing, and the caller's variable
                ' receives it through ByRef.
                dest = New v4_Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                ' Only the size code and its count are carried over.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

    End Class
End Namespace
