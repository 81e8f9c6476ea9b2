' Converts user-authentication records from the V5.2 data objects into V5.3 data objects.
' CreateCollection builds a new V5.3 collection with one converted item per source item.
' MoveCollection instead writes converted items into existing destination rows flagged Deleted or
' Appended, from a start index onward. Both go through ConvertItem, which calls
' ConvertAuthUserSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter for
' each counter entry, then adds card data, reference settings and the edit flag. IsMonochrome only
' changes how ConvertAuthUserSetting maps colour function limits; oAppOption is passed along but
' none of these methods reads it.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ConstDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV51.ConstDefine.Device


Namespace V52toV53.UserAuth
    ''' -----------------------------------------------------------------------------
    ''' <name>    CUser </name>
    ''' <create>   2011/6/22   </create>
    ''' <summary>
    '''   [ユーザー]データ変換
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Class CUser

        ''' <summary>
        ''' V5.2を v5.3に変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal oAppOption As CAppOption, _
                                                 ByVal IsMonochrome As Boolean) _
                                             As DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' The result keeps source order with one entry per source item, so an empty source
            ' gives an empty collection. A Nothing source item makes ConvertItem return Nothing,
            ' and that Nothing is what gets passed to Add.
            Dim retList As New DataObjectV53.Device.UserAuth.CUserInfoCollection

            For Each oItem As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V5.3 instance for every
                ' item, so no destination object is shared between entries.
                retList.Add(CUser.ConvertItem(oItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return retList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''  Listに設定
        ''' </summary>
        ''' <param name="sourceList">変換元Collection</param>
        ''' <param name="destList">変換先Collection</param>
        ''' <param name="intStartIndex">変換先開始index</param>
        ''' <returns></returns>
        ''' <remarks>既存のリストは削除されず、追加領域のみ編集に利用される</remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                            ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) _
                                        As Integer

            ' Holds the destination indexes that may be overwritten, in ascending order. It stays
            ' Nothing until the first match and grows by one slot per match, with intAddRowCount
            ' tracking how many slots are filled.
            Dim intAddRowList() As Integer = Nothing
            Dim intAddRowCount As Integer = 0

            ' Counts the source items written so far. It doubles as the index into intAddRowList
            ' and as the return value.
            Dim inxSource As Integer = 0

            '追加行配列作成
            With destList
                ' When intStartIndex is at or beyond Count, nothing is collected and the function
                ' returns 0 without touching destList.
                If intStartIndex < .Count Then
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only rows flagged Deleted or Appended are collected; any other flag
                        ' reaches Continue For. Example: start index 2 with rows 2 to 5 flagged
                        ' Registered, Appended, Deleted, Modified gives intAddRowList = {3, 4} and
                        ' intAddRowCount = 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select

                        ' ReDim Preserve keeps the indexes already stored while adding the new
                        ' slot at position intAddRowCount.
                        ReDim Preserve intAddRowList(intAddRowCount)
                        intAddRowList(intAddRowCount) = i

                        intAddRowCount += 1
                    Next

                    '追加でないデータは除く
                    If intAddRowCount > 0 Then
                        '編集箇所に変換処理を行う
                        For Each SourceItem As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                            Select Case SourceItem.EditFlag
                                ' The n-th source item flagged all, delete or modify is written
                                ' into the n-th collected row. Items with any other flag are
                                ' skipped and use up no row. Items beyond the collected rows are
                                ' not written.
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected row is filled. With two collected
                                    ' rows and three qualifying source items, the third is not
                                    ' converted and the function returns 2.
                                    If inxSource >= intAddRowCount Then Exit For
                                    ' The existing row object is passed as dest, so ConvertItem
                                    ' overwrites its fields in place and the row keeps its index
                                    ' in destList. The return value is not needed here.
                                    ConvertItem(SourceItem, .Item(intAddRowList(inxSource)), oAppOption, IsMonochrome)
                                    inxSource += 1

                            End Select
                        Next
                    End If
                End If

            End With

            ' Ranges from 0 up to the number of collected rows. A caller can compare it with the
            ' count of qualifying source items to see how many were not placed.
            Return inxSource
        End Function

        ''' <summary>
        ''' V5.2を v5.3に変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換先データ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CUserInfo
            ' A Nothing source gives Nothing and leaves any supplied dest unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            '新しいインスタンスを生成する場合
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CUserInfo
            End If

            With dest

                ' Passing Nothing always produces a new settings object, which replaces any
                ' setting object a reused row had. source.AuthUserSetting must not be Nothing,
                ' because ConvertAuthUserSetting reads its members directly.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    ' The UserAuthData of dest is used without a check, so dest must already hold
                    ' a UserAuthData object.
                    With .UserAuthData
                        ' Only card authentication is copied. For any other DeviceAuthMethod, the
                        ' UserAuthData fields of dest keep their values: defaults for a new dest,
                        ' earlier values for a reused row.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData

                            ' The card data copied just below goes into the AuthUserSetting
                            ' created at the top of this method. It must come after that
                            ' conversion, or the replacement would discard it.
                            .CardType = source.UserAuthData.CardType

                            'V5.2では AuthDataにカード情報を保持しているが、5.3以降よりコピーに変更
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Counters are set only when the source has an AuthCounter. Without one, a new
                ' dest keeps its defaults and a reused row keeps its earlier counter values.
                If source.AuthCounter IsNot Nothing Then
                    'カウンタ情報
                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    ' AuthCounter is always a new object, so a reused row gets no counter entries
                    ' merged from its earlier counters.
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        'UserTypeCounter.TotalCounterList を作成
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is copied element by element in order. All five lists on
                        ' source.AuthCounter must be non-Nothing, and an empty source list gives
                        ' an empty V5.3 list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'UserTypeCounter.CopyCounterList を作成
                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'UserTypeCounter.PrintCounterList を作成
                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'UserTypeCounter.ScanFaxCounterList を作成
                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'SizeCounterOnly.TotalSizeCounterList を作成
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies SizeCode
                            ' and Count rather than CounterType and Count.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If
                ' Works through the ReferLicence of the freshly converted settings and of the
                ' source settings. Both must already hold ReferLicence and ReferLevelSetting
                ' objects.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    'LevelSettingを設定
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim referGrpLicence As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' The groups are added to the list owned by the settings object created above, not
                ' to a list from a reused row. No group data is read from the source.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    '20グループに拡張
                    Dim groupCount = 1
                    ' Do...Loop While runs the body before testing, so it runs exactly 20 times
                    ' with groupCount 1 through 20. This appends groups numbered "1" to "20" with
                    ' no other fields set here.
                    Do
                        referGrpLicence = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGrpLicence.ReferGroupNo = (groupCount).ToString

                        .ReferGroupList.Add(referGrpLicence)

                        groupCount += 1
                    Loop While groupCount <= 20
                End With

                ' The mapping from the V5.2 edit-flag enumeration to the V5.3 one is handled by
                ' Common.CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' When a dest was supplied, this returns that same object. That is why MoveCollection
            ' can ignore the return value.
            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' UserAuthSettingを作成
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As CAppOption, _
                                                       ByVal IsMonochrome As Boolean) _
                                                   As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            '新しいインスタンスを生成する場合
            If dest Is Nothing Then
                ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new
                ' instance written back. ConvertItem passes a literal Nothing, so there only the
                ' return value carries the object.
                dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' Identity, password, tracking and icon values are copied unchanged, field by
                ' field.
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
                    ' Each nested With assumes that source and dest both hold the sub-object. A
                    ' Nothing sub-object on either side would raise a NullReferenceException.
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

                'Functionlimit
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
                    ' On colour devices the three values are copied unchanged. On monochrome
                    ' devices "BlackOnly" becomes "All": EnableCopy2 = "BlackOnly" is stored as
                    ' "All", and any other value, Nothing included, is copied as is.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2

                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2

                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                        End If
                    End If
                    ' The scan and fax-send limits are copied the same way on colour and
                    ' monochrome devices.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'Box Limit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' separate fields. No consistency between them is checked.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ユーザタイプ別カウンタ情報を作成
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                              As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            '新しいインスタンスを生成する場合
            If dest Is Nothing Then
                ' Created only when the caller supplies none. ConvertItem always passes Nothing,
                ' so each counter entry becomes a new object.
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and its count are carried over.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ユーザサイズ別カウンタ情報を作成
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' -----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                              As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            '新しいインスタンスを生成する場合
            If dest Is Nothing Then
                ' Same pattern as ConvertTypeCounter: a supplied dest is overwritten in place and
                ' returned, otherwise a new instance is made.
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied unchanged; no size mapping is applied between
                ' the versions.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
