' Converts user-authentication records from the V421 data objects into the matching V50 data
' objects. CreateCollection builds a new V50 collection from a V421 collection. MoveCollection
' instead writes V421 data into existing V50 entries whose edit flag is Appended or Modified,
' pairing them in order. Both go through ConvertItem, which hands the per-user settings to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The
' CAppOption argument is passed down only to decide how enabled function flags become V50
' colour-level strings.
Imports DRADEVIO.bt.psa.v4.DataObjectV421
Namespace V421toV50.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and no fields, so no state is carried between calls.
    ''' </summary>
    Public Class CUser

#Region "コレクション用"
        ''' <summary>
        ''' Converts each source entry in order into a new V50 object. ConvertItem returns Nothing
        ''' for a Nothing source entry, and that Nothing is added as it is. An empty source list
        ''' gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV50.Device.UserAuth.CUserInfoCollection

            Dim source As DataObjectV421.Device.UserAuth.CUserInfo

            For Each source In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Fills existing destination entries in place and returns how many source entries were
        ''' converted. For example, if destList has 5 entries, intStartIndex is 1, and only entries
        ''' 2 and 4 are Appended or Modified, then ary becomes {2, 4}. With three qualifying source
        ''' entries, the first is written into entry 2 and the second into entry 4. The third stops
        ''' the loop, and 2 is returned. Only the items are written; the destList reference itself
        ''' is not replaced here.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim ary() As Integer = Nothing
            Dim aryCount As Integer = 0
            Dim aryIndex As Integer = 0

            With destList
                ' A start index beyond Count - 1 converts nothing and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one slot per match, keeping the positions
                                ' already collected, so ary ends up holding the matching indexes
                                ' in ascending order.
                                ReDim Preserve ary(aryCount)
                                ary(aryCount) = i
                                aryCount += 1
                        End Select
                    Next

                    ' When no destination entry qualifies, the source list is not walked at all
                    ' and 0 is returned.
                    If aryCount > 0 Then
                        Dim source As DataObjectV421.Device.UserAuth.CUserInfo

                        For Each source In sourceList
                            Select Case source.EditFlag
                                ' Source entries with any other edit flag are skipped and do not
                                ' use up a destination position.
                                Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                                    ' Each qualifying source consumes one collected position;
                                    ' those past the last position are left out.
                                    If aryIndex >= aryCount Then Exit For
                                    ' Passing the existing destination item makes ConvertItem
                                    ' update it in place, so the return value is not needed here.
                                    ConvertItem(source, .Item(ary(aryIndex)), oAppOption)
                                    aryIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return aryIndex
        End Function

#End Region

#Region "項目"
        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Because Nothing is passed, a new CAuthUserSetting replaces whatever dest held,
                ' even when dest was supplied. The card data, refer level and refer groups written
                ' further down all land on this new object, so this step must come first.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object dest already holds; no new one is
                    ' created here.
                    With .UserAuthData

                        ' Only the "CardAuth" method is copied; for any other method dest's
                        ' UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' Card data goes onto the setting object created at the top of this
                            ' method, so it survives only because that replacement happened
                            ' earlier.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    Dim intCount As Integer = 0

                    ' A new counter object replaces any existing one. Each of the five source
                    ' counter lists is read through .Count, so none of them may be Nothing.
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'トータルカウンタ
                        intCount = 0
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' A For loop to Count - 1 runs zero times for an empty list, leaving the
                        ' new V50 list empty. The other four lists follow the same pattern.
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next

                        'プリントカウンタ
                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next

                        'スキャン／FAXカウンタ
                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next

                        'トータル用紙サイズカウンタ
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next

                    End With
                End If

                'V4.2.1 Javaの場合は、デフォルト値が、レファレンスの設定の指定がある場合は設定しない。
                '           管理者グループの指定をしてしまう。

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer level values are copied onto the setting object built at the top of
                    ' this method, not onto one carried over from dest.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' The group entries below are appended to the list of the setting object created
                ' at the top of this method.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends one group entry for each number from 1 to 20, stored as the text
                    ' "1" to "20". Only the group number is set on each entry.
                    For LoopCount As Integer = 1 To 20
                        Dim referLicenceGroupUnity As New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenceGroupUnity.ReferGroupNo = LoopCount.ToString
                        .ReferGroupList.Add(referLicenceGroupUnity)
                    Next
                End With

                ' The V421 edit flag is mapped to the V50 enumeration by
                ' Common.CCommon.GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every per-user setting field and returns dest. Because dest is ByRef, a new
        ''' object created when dest is Nothing is also handed back to the caller's variable. Source
        ''' is read without a Nothing check, so it must be set. Nested groups such as FunctionLimit
        ''' are written into the objects dest already holds.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
                '↓↓2015/01/08 ADD BEGIN ---------------------------------------
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If
                '↑↑2015/01/08 ADD END -----------------------------------------

                'ファンクション制限
                With .FunctionLimit
                    ' The plain flags are copied one to one; the five V50 string settings below
                    ' are then derived from the same source flags.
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

                    '印刷
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    '印刷送信
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    '読取
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'コピー
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'FAX送信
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

                'トータル印刷数
                With .TotalPrint
                    ' Limit values are copied as they are, with no range checks.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    ' Only IsSend is carried over for colour send.
                    .IsSend = source.ColorSend.IsSend
                End With

                'Boxオブジェクト数
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                    ' independently, with no check that they agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

#End Region

#Region "カウンタ"
        ''' <summary>
        ''' Copies the counter type and its count. When dest is Nothing a new object is created and
        ''' written back through the ByRef parameter; the callers in this class always pass Nothing,
        ''' so they always get a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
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
        ''' Copies the size code and its count. A Nothing dest is handled the same way as in
        ''' ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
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
