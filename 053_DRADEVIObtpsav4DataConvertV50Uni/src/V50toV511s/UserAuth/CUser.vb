' Converts user-authentication records from the V50 data model into the V511s model.
' CreateCollection builds a new destination list with one freshly converted item per source item.
' MoveCollection writes source items into existing destination entries whose edit flag is Deleted
' or Modified, starting at a given index, and returns how many it wrote. Both send each record
' through ConvertItem, which uses ConvertAuthUserSetting for the account settings and
' ConvertTypeCounter or ConvertSizeCounter for each counter entry. The CAppOption that is passed
' down is read only to decide how "BlackOnly" function permissions become booleans.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV511s.UserAuth
    ''' <summary>
    '''CUserInfor
    ''' </summary>
    Public Class CUser
        ''' <summary>
        '''創建新的集合
        ''' </summary>
        ''' <param name="sourceList">源</param>
        ''' <returns>目標</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfoCollection
            ' Each call makes its own destination collection, so the result shares no list with
            ' earlier conversions, and an empty source gives an empty list.
            Dim destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection = New DataObjectV511s.Device.UserAuth.CUserInfoCollection
            Dim sourceItem As DataObjectV50.Device.UserAuth.CUserInfo
            For Each sourceItem In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V511s item. A Nothing
                ' source item makes ConvertItem return Nothing, and that value is what gets passed
                ' to Add.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destList
        End Function
        ''' <summary>
        '''將集合2移動到集合1，Add數として返す added
        ''' </summary>
        ''' <param name="sourceList">源</param>
        ''' <param name="destList">目標</param>
        ''' <param name="intStartIndex">目標集合から書き込むでの開始INDEX</param>
        ''' <returns>追加した数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV511s.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            ' editCount is the number of destination slots collected. sourceIndex is the number of
            ' those slots already written and is also the value returned.
            Dim index, editCount As Integer
            editCount = 0
            Dim sourceIndex As Integer = 0
            Dim sourceItem As DataObjectV50.Device.UserAuth.CUserInfo
            With destList
                ' Slots are collected only when intStartIndex is at or below the last index (Count - 1);
                ' a start past the last index writes nothing and returns 0.
                If intStartIndex <= (.Count - 1) Then
                    '目標集合からEditFlag=2,4の索引一覧を一旦作る
                    Dim editFlagIndex() As Integer = Nothing
                    ' The scan runs from intStartIndex to the end of the destination list, so
                    ' entries before the start index are never reused.
                    For index = intStartIndex To (.Count - 1)
                        Select Case .Item(index).EditFlag
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element for each match, keeping earlier
                                ' indexes. Example: destination flags Modified, Registered,
                                ' Deleted with start 0 give slots 0 and 2, with editCount 2.
                                ReDim Preserve editFlagIndex(editCount)
                                editFlagIndex(editCount) = index
                                editCount += 1
                        End Select
                    Next
                    ' With no Deleted or Modified slots, the source list is never read and the
                    ' method returns 0.
                    If editCount > 0 Then
                        '集合2から順番に更新済み索引へ更新する
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' Only Registered, Appended or Deleted source items are written.
                                ' Items with any other flag are skipped and do not use up a slot.
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Each qualifying source item consumes the next collected slot
                                    ' in order; items past the last slot are left out. Example:
                                    ' slots at 3 and 7 with two qualifying sources give writes to
                                    ' 3 then 7.
                                    If sourceIndex >= editCount Then Exit For
                                    ' The existing destination item is passed as dest, so
                                    ' ConvertItem overwrites it in place, and the returned
                                    ' reference is not needed.
                                    ConvertItem(sourceItem, .Item(editFlagIndex(sourceIndex)), oAppOption)
                                    sourceIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the smaller of editCount and the number of qualifying source items.
            ' Example: three slots and two qualifying sources return 2.
            Return sourceIndex
        End Function
        ''' <summary>
        '''CUserInfoのデータを変換し、戻り値として返す
        ''' </summary>
        ''' <param name="source">源</param>
        ''' <param name="dest">目標</param>
        ''' <returns>CUserInfo</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV511s.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As DataObjectV511s.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then Return Nothing
            ' A caller-supplied dest is updated in place. Only when none is given is a new object
            ' created.
            If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.CUserInfo
            With dest

                '認証データベース1（通常アカウント）を変換
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' The card fields are written into whatever UserAuthData object dest already
                ' holds. No UserAuthData object is created here.
                If Not (source.UserAuthData Is Nothing) Then
                    '認証データベース2（カードアカウント）を変換
                    With .UserAuthData
                        ' Only "CardAuth" records are copied. For any other method, dest's
                        ' UserAuthData keeps its previous values and CardAuthData stays as the new
                        ' AuthUserSetting left it.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData has to be copied here because the AuthUserSetting
                            ' conversion above leaves it out.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' When the source has no counters, dest keeps its existing AuthCounter. Otherwise
                ' the counter object is rebuilt from scratch.
                If Not (source.AuthCounter Is Nothing) Then
                    '認証カウンター
                    .AuthCounter = New DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim index As Integer = 0
                        '総数カウンタ
                        .TotalCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each counter list is rebuilt entry by entry, so its length equals the
                        ' source's. An empty source list runs the loop zero times and leaves an
                        ' empty list.
                        For index = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                        Next
                        '総数カウンタ
                        '部数カウンタ(コピー)
                        .CopyCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                        Next
                        '部数カウンタ(コピー)
                        '部数カウンタ(プリント)
                        .PrintCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                        Next
                        '部数カウンタ(プリント)
                        '部数カウンタ(スキャン、ファックス)
                        .ScanFaxCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        '部数カウンタ(スキャン、ファックス)
                        '総枚数カウンタ
                        .TotalSizeCounterList = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                        Next
                        '総枚数カウンタ
                    End With

                End If

                ' The refer-level values land in the ReferLicence of the AuthUserSetting that was
                ' just converted, because the earlier replacement means this runs on the new
                ' object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ユーザー情報参照グループ情報
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim index As Integer = 0

                    Dim userReferLicenceGroup As DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Group numbers "1" through "20" are appended as strings regardless of the
                    ' source, and no source group data is read. They are added to whatever the new
                    ' AuthUserSetting's ReferGroupList already contains.
                    For index = 1 To 20
                        userReferLicenceGroup = New DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userReferLicenceGroup.ReferGroupNo = index.ToString
                        .ReferGroupList.Add(userReferLicenceGroup)
                    Next
                End With
                ' The edit flag is translated through CCommon.GetEditFlag rather than assigned
                ' directly, because the two versions use separate EEditFlag enums.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        '''CAuthUserSetting（CUserInfoデータ用）のデータを変換し、戻り値として返す
        ''' </summary>
        ''' <param name="source">源</param>
        ''' <param name="dest">目標</param>
        ''' <returns>CAuthUserSetting</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable. ConvertItem passes a literal Nothing, so there only the return
            ' value matters.
            If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                ' source is dereferenced without a check, so a Nothing source fails here, unlike
                ' ConvertItem, which returns Nothing.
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
                ' The nested objects (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit,
                ' BoxNumberLimit) are written into, not created, so dest must already hold them.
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
                    'V2.2.0.0 余白項目の対応
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'V2.0.0.0 注意事項: V5.0ではFunctionLimitのプロパティEnablePrint, EnablePrintSend, EnableCopy, EnableScan, EnableFaxSend の
                    ' データタイプを bool から string へ変更されました。V1.3 でのverからUpする場合、この変換処理を修正しなければならないと思います。
                    With source.FunctionLimit
                        'V4.0.0.0 Which means that the control can only be written in monochrome (value of IsEnableFaxSend = BlackOnly).
                        'Use this control only if you have Copy and Fax. Otherwise, you have to set this control to ON.
                        'Fax 操作にとってアドバイス、コントロールの今の状態を参考にする。

                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        ' Same three-way mapping as for print, applied to print-send.
                        If .EnablePrintSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If
                        ElseIf .EnablePrintSend2 = "All" Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                        ' Same mapping applied to copy. A Nothing or unexpected string falls
                        ' through to False.
                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        ' Same mapping applied to scan.
                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        ' Same mapping applied to fax send, which makes the "BlackOnly" fax case
                        ' depend on the app option as well.
                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If

                        ElseIf .EnableFaxSend2 = "All" Then

                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If

                    End With
                    'V3.1.0.0 対応_40 フルカラー型番
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
                'V2.2.0.0 項目制御の対応
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied one
                    ' to one, with no conversion between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        '''CTypeCounterデータを変換し、戻り値として返す
        ''' </summary>
        ''' <param name="source">源</param>
        ''' <param name="dest">目標</param>
        ''' <returns>CTypeCounter</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            ' A supplied dest is overwritten in place. Otherwise a new counter is created and,
            ' because dest is ByRef, handed back through the argument as well as the return value.
            If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                ' Only the counter type and count are carried over. A Nothing source fails on the
                ' first field access.
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        '''CSizeCounterデータを変換し、戻り値として返す
        ''' </summary>
        ''' <param name="source">源</param>
        ''' <param name="dest">目標</param>
        ''' <returns>CSizeCounter</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            ' Same reuse-or-create pattern as ConvertTypeCounter. ConvertItem always passes
            ' Nothing, so each size counter it builds is a new object.
            If dest Is Nothing Then dest = New DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                ' Only the size code and count are copied.
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
