' Converts user authentication records from the V72 data objects into the V66s data objects, field
' by field. CreateCollection builds a new V66s collection by passing each source item to
' ConvertItem with no destination, while MoveCollection writes converted items over existing V66s
' entries that are flagged Appended or Modified. ConvertItem assembles one user: it first converts
' the settings through ConvertAuthUserSetting, then adds card authentication data, rebuilds the
' usage counters through ConvertTypeCounter and ConvertSizeCounter, fills the reference settings
' and maps the edit flag. Each converter creates its destination when given Nothing and returns
' it. oAppOption is used only for three function limit values.
Imports DRADEVIO.bt.psa.v4

Namespace V72toV66s.UserAuth

    ''' <summary>
    ''' [CUser]クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "コレクションの変換"
        ' ''' <summary>
        ' ''' CUserInfoCollectionクラスの内容を新しいCUserInfoCollectionクラスにコピー
        ' ''' </summary>
        ' ''' <param name="sourceList">変換元となるリストオブジェクト</param>
        ' ''' <returns>変換されたCUserInfoCollectionオブジェクト</returns>
        ' ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfoCollection

            '-- コレクション
            Dim oConvertCollection As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfoCollection
            ' Each item is converted with Nothing as the destination, so every entry is a new V66s
            ' object, added in source order. A Nothing item makes ConvertItem return Nothing, and
            ' that Nothing is still added, so the result always has as many entries as the source.
            For Each item As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                oConvertCollection.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            '-- リターン
            Return oConvertCollection
        End Function

        ' ''' <summary>
        ' ''' CSystemUserCollectionの内容を新しいCSystemUserCollectionにコピー
        ' ''' </summary>
        ' ''' <param name="sourceList">変換元となるリストオブジェクト</param>
        ' ''' <param name="destList">変換先リストオブジェクト</param>
        ' ''' <param name="intStartIndex">開始位置</param>
        ' ''' <returns>変換件数</returns>
        ' ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                              ) As Integer

            ' arrList starts as an empty array (upper bound -1) and grows by one slot for each
            ' matching destination index. i counts its entries, and j counts the items actually
            ' converted, which is also the return value.
            Dim arrList(-1) As Integer
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim intIndex As Integer
            ' destList is passed ByRef, but only its existing items are changed in place. No
            ' entries are added, removed or replaced, so the collection keeps its count.
            With destList
                ' Copying happens only when intStartIndex is not beyond the last index of destList.
                ' Otherwise nothing changes and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' The first pass scans from intStartIndex to the last index and records the
                    ' positions whose V66s flag is Appended or Modified. Only these positions can
                    ' receive data in the second pass. An empty destList gives Count - 1 = -1, so
                    ' the range check above fails and 0 is returned.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the indexes already collected while it adds
                                ' a slot for the new one.
                                ReDim Preserve arrList(i)
                                arrList(i) = intIndex
                                i = i + 1
                        End Select
                    Next
                    ' When no destination entry qualifies, sourceList is never read and 0 is
                    ' returned.
                    If i > 0 Then
                        '-- 指定されたソースの件数分ループ
                        For Each item As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                            ' Only source items flagged None, AddData or Update are copied. Each
                            ' one takes the next collected index in turn; those past the last
                            ' collected index are left out. Example: with intStartIndex 2 and
                            ' flags Update, None, AddData at indexes 2 to 4, arrList is {2, 4};
                            ' the first qualifying source item goes to index 2 and the second to
                            ' index 4.
                            Select Case item.EditFlag
                                ' Source items match on the V72 flags Registered, Appended or
                                ' Modified. Worked example: destList flags Appended, Modified,
                                ' another flag, Appended at indexes 0 to 3 with intStartIndex 1
                                ' give arrList {1, 3} and i = 2. Source flags Modified, another
                                ' flag, Registered, Appended then send source 0 to index 1 and
                                ' source 2 to index 3. The loop exits at source 3 because j = 2,
                                ' and the method returns 2.
                                Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '-- データコピー
                                    If j >= i Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' return value of ConvertItem can be ignored. Its
                                    ' AuthUserSetting and, when the source has counters, its
                                    ' AuthCounter are replaced with new objects.
                                    ConvertItem(item, .Item(arrList(j)), oAppOption)
                                    j = j + 1
                            End Select
                        Next
                    End If
                End If
            End With

            '-- リターン
            Return j
        End Function

        ' ''' <summary>
        ' ''' [CUserInfo]クラスの内容を新しいCUserInfoクラスにコピーします
        ' ''' </summary>
        ' ''' <param name="source">コピー元となるCSettingCollection内の対象[CUserInfo]クラス</param>
        ' ''' <param name="dest">コピー先CSettingCollection内の対象[CUserInfo]クラス</param>
        ' ''' <returns>変換されたCUserInfoオブジェクト</returns>
        ' ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                           ) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo

            ' A Nothing source gives Nothing and leaves dest untouched. This is how
            ' CreateCollection comes to add Nothing entries.
            If source Is Nothing Then
                '-- ソースが指定されていない時は何もしない
                Return Nothing
            End If

            ' When MoveCollection supplies an existing destination object, it is reused, and the
            ' members not assigned below keep their previous values.
            If dest Is Nothing Then
                '-- 設定先の生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo
            End If

            With dest
                ' This must come before the card and reference steps below, because they write
                ' into the AuthUserSetting created here. If it ran after them, their values would
                ' be lost. source.AuthUserSetting must not be Nothing, since
                ' ConvertAuthUserSetting reads its members without a check.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '-- 認証情報
                If Not source.UserAuthData Is Nothing Then
                    ' The destination's existing UserAuthData is filled and not recreated. It is
                    ' updated only when the method string is "CardAuth". For any other method,
                    ' including the method value itself, nothing is copied and the destination
                    ' keeps whatever it had.
                    With .UserAuthData
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' The card data belongs to the settings object, not to
                                ' UserAuthData, so it is set on the AuthUserSetting built at the
                                ' start of this method. ConvertAuthUserSetting does not copy it.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                            Case Else
                        End Select
                    End With
                End If

                '-- 使用量
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any counters on a reused destination. When the
                    ' source has no AuthCounter, the destination's counters are left as they were.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intLoopIndex As Integer = 0

                        '-- トータルカウンター情報の設定
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt in source order, with one new counter per element
                        ' because Nothing is passed as the destination. All five source lists must
                        ' be non-Nothing whenever AuthCounter is present, since their Count is
                        ' read directly.
                        For intLoopIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopIndex), Nothing))
                        Next

                        '-- コピーカウンター情報の設定
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopIndex), Nothing))
                        Next

                        '-- プリントカウンター情報の設定
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopIndex), Nothing))
                        Next

                        '-- スキャン・Faxカウンター情報の設定
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoopIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopIndex), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter and copy size code and
                        ' count. The type lists above copy counter type and count.
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoopIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopIndex), Nothing))
                        Next

                    End With
                End If

                ' Only the enable switch and the level are carried over from the source reference
                ' level settings.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'V741でAppSheduleを追加の際に、参照可能グループは20件から40件に変更された。
                    'ただ、OSが必要としているのは以前の20件のままなので、そのまま出すと、OSのミスロジックで厄介なことになる。
                    '仕方ないので、変換時に詰める。
                    For lIndex As Integer = 1 To 20

                        Dim ReferGroup As New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferGroup.ReferGroupNo = lIndex.ToString()
                        .ReferGroupList.Add(ReferGroup)
                    Next
                End With


                ' The V72 edit flag is mapped to the V66s enumeration through the shared CCommon
                ' helper rather than cast, because the two enumerations are separate types.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            '-- リターン
            Return dest
        End Function

        ' ''' <summary>
        ' ''' [CAuthUserSetting]クラスの内容を新しいCAuthUserSettingクラスにコピーします
        ' ''' </summary>
        ' ''' <param name="source">コピー元となるCSettingCollection内の対象[CAuthUserSetting]クラス</param>
        ' ''' <param name="dest">コピー先CSettingCollection内の対象[CAuthUserSetting]クラス</param>
        ' ''' <returns>変換されたCUserInfoオブジェクト</returns>
        ' ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                      ) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a destination created here is also written back to the caller's
            ' variable. ConvertItem passes Nothing, so it always gets a new object. source must
            ' not be Nothing, and neither may its nested limit objects, since they are read
            ' without checks.
            If dest Is Nothing Then
                '-- 設定先の生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' The plain fields are copied as they are, including Password. The OverWritePassword
            ' setting is carried along with it.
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
                ' The print limits are copied member by member into the destination's own
                ' TotalPrint, BwPrint, ColorPrint and ColorSend objects, so these must already
                ' exist on dest. ColorSend carries only IsSend.
                .TotalPrint.Limit = source.TotalPrint.Limit
                .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn
                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit
                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit
                .ColorSend.IsSend = source.ColorSend.IsSend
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' The copy, print and print-send values go through
                    ' ConvertFunctionLimitV72toV66sforPrint, which also receives oAppOption. This
                    ' is the only place in the file where oAppOption is used.
                    .EnableCopy2 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Common.CCommon.ConvertFunctionLimitV72toV66sforPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Common.CCommon.ConvertFunctionLimitV72toV66sforPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV66s.Common.CCommon.ConvertFunctionLimitV72toV66sforPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    ' Scan and fax send values are assigned without conversion.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' Both pairs of box limit members are copied: IsLimitOn with Limit, and LimitOn
                ' with LimitValue.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            '-- リターン
            Return dest
        End Function

        ' ''' <summary>
        ' ''' [CTypeCounter]クラスの内容を新しいCTypeCounterクラスにコピーします
        ' ''' </summary>
        ' ''' <param name="source">コピー元となるCSettingCollection内の対象[CTypeCounter]クラス</param>
        ' ''' <param name="dest">コピー先CSettingCollection内の対象[CTypeCounter]クラス</param>
        ' ''' <returns>変換されたCTypeCounterオブジェクト</returns>
        ' ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter _
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter

            ' dest is created when Nothing, and the ByRef parameter writes it back. Only the
            ' counter type and the count are copied, and a Nothing source is not guarded.
            If dest Is Nothing Then
                '-- 設定先の生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            '-- リターン
            Return dest
        End Function
        ''' <summary>
        ''' [CSizeCounter]クラスの内容を新しいCSizeCounterクラスにコピーします
        ''' </summary>
        ''' <param name="source">コピー元となるCSettingCollection内の対象[CSizeCounter]クラス</param>
        ''' <param name="dest">コピー先CSettingCollection内の対象[CSizeCounter]クラス</param>
        ''' <returns>変換されたCSizeCounterオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter _
                                                  ) As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter

            ' This works the same way as ConvertTypeCounter, but it copies the size code and the
            ' count. dest is created when it is Nothing and is returned.
            If dest Is Nothing Then
                '-- 設定先の生成
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            '-- リターン
            Return dest
        End Function

#End Region


    End Class

End Namespace
