' Converts user authentication data from the V5.5-and-later object model into the V5.0 object
' model. It either builds a new collection (CreateCollection) or writes into the editable entries
' of an existing V5.0 collection (MoveCollection). Both paths go through ConvertItem, which builds
' the V5.0 setting with ConvertAuthUserSetting, copies card data only for the "CardAuth" method,
' rebuilds the counter lists with ConvertTypeCounter and ConvertSizeCounter, and maps the edit
' flag. The application option is only passed down to the CCommon conversion of the copy, print
' and print-send function limits. All members are Shared and keep no state between calls.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V55toV50.UserAuth
Public Class CUser
    ''' <summary>
    ''' V5.5以降方式で取得したユーザー情報をV5.0方式に変換
    ''' </summary>
    ''' <param name="sourceList">V5.5以降方式ユーザー情報コレクション</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>V5.0方式ユーザー情報コレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection
        ' Entries are converted in enumeration order into new V5.0 objects, so the result has one
        ' entry per source entry.
        Dim resultList As New DataObjectV50.Device.UserAuth.CUserInfoCollection()
        Dim destItem As DataObjectV50.Device.UserAuth.CUserInfo
        For Each sourceItem As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
            ' A Nothing source entry comes back from ConvertItem as Nothing and is passed to Add
            ' as it is.
            destItem = ConvertItem(sourceItem, Nothing, oAppOption)
            resultList.Add(destItem)
        Next
        Return resultList
    End Function
    ''' <summary>
    ''' ユーザー情報コレクションの内容をV5.0の既存のユーザー情報コレクションに反映する
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <param name="intStartIndex"></param>
    ''' <param name="oAppOption"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                           ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                           ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer

        Dim i As Integer
        Dim intCount As Integer = 0
        ' Holds the destList indexes of the editable entries found from intStartIndex on, in
        ' ascending order; intCount is how many there are.
        Dim arrDestIndex() As Integer = Nothing
        ' intDestID is the next position in arrDestIndex to fill, and at the end the number of
        ' destination entries overwritten, which is the return value.
        Dim intDestID As Integer = 0

        With destList
            ' Returns 0 without writing anything when the start index is past the last
            ' entry.
            If intStartIndex > .Count - 1 Then Return intDestID

            '編集可能なデータの位置を把握する
            For i = intStartIndex To .Count - 1
                ' Only entries flagged Appended or Modified may be overwritten. Entries before
                ' intStartIndex and entries with any other flag are left untouched.
                Select Case .Item(i).EditFlag
                    Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                        '編集可のデータが出てきたらインデックスを保持
                        ReDim Preserve arrDestIndex(intCount)
                        ' The array grows by one element per match, and ReDim Preserve keeps the
                        ' indexes already stored.
                        arrDestIndex(intCount) = i
                        intCount = intCount + 1
                End Select
            Next
            ' With no editable entry there is nothing to write, so 0 is returned before sourceList
            ' is read at all.
            If intCount <= 0 Then Return intDestID

            '編集可が見つかったら内容を更新していく
            For Each sourceItem As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                Select Case sourceItem.EditFlag
                    Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                         DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                        ' Each source entry with edit flag None, Add or Modify takes the next
                        ' editable slot in order, until the slots run out. Source entries with any
                        ' other flag are skipped and take no slot.
                        If intDestID >= intCount Then Exit For
                        ' ConvertItem writes into the existing V5.0 object in place, so the
                        ' destList entry changes without being replaced. Example: destList has 4
                        ' entries, intStartIndex is 1, and entries 1 to 3 are flagged Appended,
                        ' some other flag, and Modified. arrDestIndex becomes {1, 3}. With three
                        ' eligible source entries, the first two overwrite entries 1 and 3, the
                        ' third is dropped at Exit For, and 2 is returned.
                        ConvertItem(sourceItem, .Item(arrDestIndex(intDestID)), oAppOption)
                        intDestID = intDestID + 1

                End Select
            Next
        End With
        ' The result is less than the number of eligible source entries when the editable slots
        ' run out. It is less than intCount when the source has fewer eligible entries than there
        ' are slots.
        Return intDestID
    End Function

    ''' <summary>
    ''' V5.5以降方式で取得したユーザー情報を、V5.0方式に変換
    ''' </summary>
    ''' <param name="source">V5.5以降方式ユーザー情報</param>
    ''' <returns>V5.0方式ユーザー情報</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, _
                                        ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo
        ' A Nothing source gives Nothing and leaves dest untouched. A Nothing dest gets a new V5.0
        ' object, which lets this function serve both CreateCollection and the in-place update of
        ' MoveCollection.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.CUserInfo
        End If
        Dim i As Integer
        Dim j As Integer
        Dim group As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
        'AuthUserSetting
        With dest
            ' dest's AuthUserSetting is replaced by a new object every time, even when dest was
            ' passed in, so values held only on the old setting do not survive.
            ' source.AuthUserSetting is read without a Nothing check and must be set.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            'UserAuthData
            If source.UserAuthData IsNot Nothing Then
                ' dest.UserAuthData is used as it is and must already exist. When the method is
                ' anything other than CardAuth, its current values stay.
                With dest.UserAuthData
                    'CardAuthの場合だけ設定
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' This must run after AuthUserSetting is rebuilt above, or the rebuilt
                        ' setting would not carry the card data.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            'AuhtCounter
            If source.AuthCounter IsNot Nothing Then
                ' The counters are built only when source has an AuthCounter. Otherwise dest keeps
                ' what it had.
                .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    'TotalCounterList
                    i = 0
                    ' Each of the five lists is replaced by a new collection, filled index by
                    ' index with new V5.0 counters, so order and count match the source. Every
                    ' source list is read without a Nothing check.
                    .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next
                    'CopyCounterList
                    .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next
                    'PrintCounterList
                    .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next
                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next
                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If
            'ReferLicence
            With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                'Level
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                ' ConvertAuthUserSetting does not copy ReferLicence, so the reference level is
                ' copied here onto the newly built setting.
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                'Group
                For j = 1 To 20
                    group = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    group.ReferGroupNo = j.ToString
                    .ReferGroupList.Add(group)
                Next
            End With
            ' The V5.5 edit flag is mapped to the V50 enum by CCommon.GetEditFlag rather than
            ' copied. MoveCollection reads this flag on the destination to pick editable entries.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function
    ''' <summary>
    ''' AuthUserSettingを変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先orNothing</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so when a caller passes a variable holding Nothing, that variable also
        ' receives the new object. ConvertItem passes Nothing directly and uses only the return
        ' value.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        End If
        ' Every sub-object read below (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit,
        ' BoxNumberLimit) is dereferenced on both sides without a check, so source and dest must
        ' have them all set.
        With dest
            'Auth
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
            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'ColorPrint
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'ColorSend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'FunctionLimit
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

                ' Copy, print and print-send limits are the only values passed through
                ' CCommon.ConvertFunctionLimitV55toV50forPrint. This is the only use of oAppOption
                ' in the file.
                .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV55toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV55toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV55toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)

                ' Scan and fax-send limits are copied without conversion, unlike the three
                ' print-related limits above.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            'BoxNumber
            With .BoxNumberLimit
                ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
                ' separately; neither is derived from the other.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest
    End Function
    ''' <summary>
    ''' カウンターをV5.5以降方式で取得後、V5.0方式に変換
    ''' </summary>
    ''' <param name="source">V5.5以降方式カウンター</param>
    ''' <returns>V5.0方式カウンター</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                                ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter _
                                                ) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        ' Works the same way as ConvertAuthUserSetting: a Nothing dest gets a new counter, a given
        ' dest is overwritten in place, and source is read without a Nothing check.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function
    ''' <summary>
    ''' カウンターをV5.5以降方式で取得後、V5.0方式に変換
    ''' </summary>
    ''' <param name="source">V5.5以降方式カウンター</param>
    ''' <returns>V5.0方式カウンター</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter _
                                                ) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        ' Copies SizeCode and Count. A passed dest is overwritten and returned, and a Nothing dest
        ' gets a new size counter through the ByRef parameter.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        End If
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
