' Converts user authentication records from the v65 data objects into the objects imported as v69,
' in two ways. CreateCollection builds a new list with one converted entry per source entry.
' MoveCollection writes converted data over destination entries whose edit flag marks them as
' reusable, and returns how many it filled. Both paths go through ConvertItem, which rebuilds the
' user setting through ConvertAuthUserSetting, copies card data and usage counters through the
' counter helpers, and maps the edit flag. IsMonochrome matters only in the function-limit copy,
' where it rewrites black-only colour limits.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports v65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports v69 = DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V65toV74.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Every source entry yields one new destination entry, in the same order and with no
        ''' filtering. ConvertItem receives Nothing as dest, so each result is a newly created
        ''' object, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v65.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v69.Device.UserAuth.CUserInfoCollection
            Dim ret As New v69.Device.UserAuth.CUserInfoCollection
            For Each source As v65.Device.UserAuth.CUserInfo In sourceList
                ret.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return ret
        End Function

        'UnityToUnity-03-002
        Public Shared Function MoveCollection(ByVal sourceList As v65.Device.UserAuth.CUserInfoCollection, ByRef destList As v69.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' index holds the destList positions that may be overwritten. It stays Nothing until
            ' the first match and grows by one through ReDim Preserve on each match, and len
            ' counts its entries.
            Dim index() As Integer = Nothing
            Dim len As Integer = 0
            ' jj is both the cursor into index and the return value, that is, the number of
            ' destination entries actually overwritten.
            Dim jj As Integer = 0
            With destList
                'ソース情報によって更新が必要なリストを検索
                If intStartIndex <= .Count - 1 Then
                    ' Scanning happens only when intStartIndex is at most the last index of
                    ' destList. All slot indices are gathered before any conversion, so the
                    ' EditFlag that ConvertItem rewrites cannot change which slots are chosen.
                    For ii As Integer = intStartIndex To .Count - 1
                        Select Case destList(ii).EditFlag
                            Case v69.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v69.Device.Common.CEnumDefine.EEditFlag.Registered

                                ReDim Preserve index(len)
                                index(len) = ii
                                len += 1
                        End Select
                    Next

                    '転送すべき要素が存在する場合
                    If len > 0 Then
                        ' Example: destList has five entries, intStartIndex is 1, and the entries
                        ' at 2 and 4 are Modified or Registered, so index is {2, 4} and len is 2.
                        ' If sourceList holds three Appended, Modified or Registered items, the
                        ' first converts into entry 2, the second into entry 4, the loop exits
                        ' before the third, and 2 is returned.
                        For Each source As v65.Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case v65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v65.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     v65.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Pairing is by order, not by key: the nth source entry
                                    ' flagged Add, Update or Both overwrites the nth destination
                                    ' entry found above. Slots beyond the qualifying source
                                    ' entries are left unchanged. Qualifying items beyond the last
                                    ' slot are not converted.
                                    If jj >= len Then Exit For
                                    ' ConvertItem updates the existing destination object in
                                    ' place, so its return value is not needed here; entries in
                                    ' slots outside index are never touched.
                                    ConvertItem(source, .Item(index(jj)), oAppOption, IsMonochrome)
                                    jj += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is 0 when no slot qualifies, when sourceList has no qualifying item, or
            ' when intStartIndex is past the end.
            Return jj
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
        ''' source returns Nothing and leaves dest alone. With an existing dest, AuthUserSetting is
        ''' always replaced and AuthCounter is replaced whenever the source has one, while
        ''' UserAuthData is written field by field and only in the card branch.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v65.Device.UserAuth.CUserInfo, ByVal dest As v69.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v69.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v69.Device.UserAuth.CUserInfo
            With dest
                ' ConvertAuthUserSetting gets Nothing, so a new setting object is always built and
                ' assigned. The card data and refer settings further down are written onto this
                ' new object, so this call has to come before them.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' The card fields, and the card data inside AuthUserSetting, are copied
                        ' only when the method equals "CardAuth"; any other value leaves the
                        ' fields of dest.UserAuthData as they were.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            '2011/11/07 UReq-070430 Add start -------------------------------------------
                            '認証デバイスが「なし」の場合は保持しない
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            '2011/11/07 UReq-070430 Add end   -------------------------------------------
                            'UnityToUnity-04-001
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' This block runs only when source.AuthCounter is set. Otherwise dest keeps its
                ' previous AuthCounter. All five source counter lists must be non-Nothing here, or
                ' the loops throw.
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is created even for an existing dest, so counters from
                    ' an earlier conversion never mix with the copied ones.
                    .AuthCounter = New v69.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' ii is shared by the five loops below and each loop restarts it at 0;
                        ' each list is copied in source order into a freshly created collection,
                        ' and an empty source list gives an empty one.
                        Dim ii As Integer = 0
                        .TotalCounterList = New v69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            '2011/12/07 UReq-780 Chg Start -------------------------------------------
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ii), Nothing))
                            '2011/12/07 UReq-780 Chg End   -------------------------------------------
                        Next

                        .CopyCounterList = New v69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            '2011/12/07 UReq-780 Chg Start -------------------------------------------
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ii), Nothing))
                            '2011/12/07 UReq-780 Chg End   -------------------------------------------
                        Next

                        .PrintCounterList = New v69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            '2011/12/07 UReq-780 Chg Start -------------------------------------------
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ii), Nothing))
                            '2011/12/07 UReq-780 Chg End   -------------------------------------------
                        Next

                        .ScanFaxCounterList = New v69.Device.UserAuth.Parameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            '2011/12/07 UReq-780 Chg Start -------------------------------------------
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ii), Nothing))
                            '2011/12/07 UReq-780 Chg End   -------------------------------------------
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies SizeCode where
                        ' the type counters copy CounterType.
                        .TotalSizeCounterList = New v69.Device.UserAuth.Parameter.CSizeCounterCollection
                        For ii = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            '2011/12/07 UReq-780 Chg Start -------------------------------------------
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ii), Nothing))
                            '2011/12/07 UReq-780 Chg End   -------------------------------------------
                        Next
                    End With
                End If

                'UnityToUnity-03-002
                ' eve-CR047 Add start -------------------------------------------
                'ReferLevel制限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    '保護オブジェクトの操作権限拡張の有効／無効state
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    '保護オブジェクトの操作権限上限状態state
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' eve-CR047 Add end   -------------------------------------------
                ' eve-391 Add Start --------------------------------------

                'ReferGroup制限
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicencegroup As v69.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty group entries numbered "1" to "20" are appended to ReferGroupList on
                    ' each call. Only ReferGroupNo is set, and no source group data is read.
                    For i As Integer = 1 To 20
                        referLicencegroup = New v69.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicencegroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referLicencegroup)
                    Next
                End With
                ' eve-391 Add end   --------------------------------------

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' 2013/02/04 FullHD_caradt-88 Add Start --------------------------------------
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                ' 2013/02/04 FullHD_caradt-88 Add End   --------------------------------------
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the account, limit and function-limit values field by field into dest, creating
        ''' dest when it is Nothing. Because dest is ByRef, a created object is also written back to
        ''' the caller's variable. source and each of its nested groups must be non-Nothing, since
        ''' every value is read without a check.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v65.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v69.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v69.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New v69.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword ' 2012/07/05 Memory Leak Add
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                ' Each With block writes into a nested object that dest already holds; none of
                ' these nested objects is created here.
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
                    '2011/11/30 UReq-070432 Add start -------------------------------------------
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    '2011/11/30 UReq-070432 Add end   -------------------------------------------
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy 'Unity-CR091 Add End
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    '2011/10/14 Unit-CR100 Add Start --------------------------------------------
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput ' 2012/02/14 Unit-CR231 Add
                    '2011/10/14 Unit-CR100 Add End   --------------------------------------------
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '2012/04/25 GUD-184 Add end --------------------------------------------------

                    ' UnityToUnity-01-001 Add Start --------------------------------------------
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    ' UnityToUnity-01-001 Add End   --------------------------------------------
                    '2013/10/18 FullHD-CR065 Add Start --------------------------------------------
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '2013/10/18 FullHD-CR065 Add End --------------------------------------------
                    If Not IsMonochrome Then
                        '2012/09/18 FL-753-83 Add Start ----------------------------------------------
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        ' On a colour target all three values pass through unchanged, "BlackOnly"
                        ' included.
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else  '2012/09/18 FL-753-83 Add End   ----------------------------------------------
                        '2012/09/18 FL-753-83 Add Start ----------------------------------------------
                        '白黒仕向けの場合はBlackOnlyをAllで補正する
                        '2013/10/18 FullHD-CR065 Add Start --------------------------------------------
                        '黒単色以外はそのままRGBを設定する.
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' On a monochrome target a "BlackOnly" copy limit is widened:
                            ' EnableCopy2 "BlackOnly" with IsMonochrome True becomes "All", while
                            ' any other value, such as "All" itself, is copied unchanged.
                            .EnableCopy2 = "All"
                        Else
                            '2013/10/18 FullHD-CR065 Add End --------------------------------------------
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        ' Print and print-send get the same rewrite, each tested on its own value,
                        ' so only the fields equal to "BlackOnly" change.
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            '2013/10/18 FullHD-CR065 Add End --------------------------------------------
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                        '2013/10/18 FullHD-CR065 Add End --------------------------------------------
                    End If

                    ' Scan and fax-send limits are copied as they are, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    '2012/09/18 FL-753-83 Add End ------------------------------------------------
                    'UnityToUnity-04-002
                End With

                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are both copied as
                ' given; nothing here ties one pair to the other.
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
        ''' Copies one counter's type and count. dest is created when Nothing and, being ByRef,
        ''' handed back to the caller's variable; ConvertItem passes Nothing, so each list entry is
        ''' a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v65.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v69.Device.UserAuth.Parameter.CTypeCounter) As v69.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v69.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count of one
        ''' size counter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v65.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v69.Device.UserAuth.Parameter.CSizeCounter) As v69.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v69.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
