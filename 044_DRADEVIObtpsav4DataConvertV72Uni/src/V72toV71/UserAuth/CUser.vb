' Converts user-authentication records from the V72 data objects into their V71 counterparts, for
' one record or a whole collection. CreateCollection builds a fresh V71 collection, while
' MoveCollection writes converted records into existing V71 entries that are flagged as appended
' or modified. Both send every record through ConvertItem. ConvertItem builds the settings with
' ConvertAuthUserSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. All members are Shared and keep no state between calls, so they can be
' called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth

Namespace V72toV71.UserAuth
    Public Class CUser

#Region "リスト系関数"

        ''' <summary>
        ''' インスタンス生成
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">アプリのオプション情報</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection, so the caller's V71 data is never touched; an
            ' empty sourceList yields an empty collection.
            Dim oDestList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V71 record per source
                ' item, and whatever ConvertItem returns is added as is, so the output keeps the
                ' source order and count.
                oDestList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return oDestList
        End Function

        ''' <summary>
        ''' コレクション内容コピー（宛先インデックス指定あり）
        ''' Note: コピー元(sourceList)に「追加」「更新」のデータがある場合、適切な番地に格納されていないと(ex:コピー元の1件目のみ更新)データの欠落が起こりうる
        '''       コレクションのように整然とデータが格納されている場合に使用可
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">代入先コレクション</param>
        ''' <param name="intStartIndex">コピー先のインデックス開始番地</param>
        ''' <param name="oAppOption">アプリのオプション情報</param>
        ''' <returns>コピー件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Writes converted source records over existing destList entries instead of adding new
            ' ones, pairing them strictly by order. Example: destList has 5 items, intStartIndex
            ' is 2, and only items 2 and 4 are Appended or Modified, so changeListIndex becomes
            ' {2, 4}. The first two qualifying source records then overwrite items 2 and 4. A
            ' third one hits the Exit For, and the method returns 2.
            Dim i As Integer
            ' Holds the destList positions that may be overwritten, in ascending order; it stays
            ' Nothing when no entry qualifies.
            Dim changeListIndex() As Integer = Nothing
            Dim changeCount As Integer = 0
            Dim moveCount As Integer = 0

            With destList
                ' When intStartIndex is at or past the end of destList, nothing is scanned or
                ' written and the method returns 0.
                If intStartIndex < .Count Then

                    '追加・更新用のデータが配列に何件あるか検索
                    For i = intStartIndex To .Count - 1
                        ' Only V71 entries flagged Appended or Modified count as writable slots;
                        ' entries with any other flag are never overwritten.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                '追加・更新用のデータが配列に何件あるかカウントし保持
                                ReDim Preserve changeListIndex(changeCount)
                                ' ReDim Preserve grows the array by one element per match, so
                                ' changeCount always equals its length.
                                changeListIndex(changeCount) = i
                                changeCount = changeCount + 1
                        End Select
                    Next

                    ' With no writable slot the source list is not walked at all.
                    If changeCount > 0 Then
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                ' On the source side, Registered records qualify as well as
                                ' Appended and Modified ones; records with other flags are skipped
                                ' and use up no slot.
                                Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '追加・更新用のデータを上記で検索した配列に返す
                                    If moveCount >= changeCount Then Exit For
                                    ' The return value is discarded. The conversion works because
                                    ' ConvertItem sets members directly on the existing destList
                                    ' object, which is a reference type since it can be compared
                                    ' with Nothing.
                                    ConvertItem(source, .Item(changeListIndex(moveCount)), oAppOption)

                                    moveCount = moveCount + 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' The count of slots actually overwritten, which is at most the number of writable
            ' slots found.
            Return moveCount

        End Function

#End Region

#Region "非リスト系関数"

        ''' <summary>
        ''' 個別データ変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <param name="oAppOption">アプリのオプション情報</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV71.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves dest untouched, so CreateCollection
            ' would add a Nothing entry for it.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                ' dest is passed ByVal, so a record created here reaches the caller only through
                ' the return value.
                dest = New DataObjectV71.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Passing Nothing builds a brand-new settings object, so any AuthUserSetting the
                ' existing dest had is replaced rather than updated; the later steps that write
                ' into AuthUserSetting all target this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only when the method is the literal
                        ' "CardAuth"; for any other method, dest.UserAuthData keeps its previous
                        ' values, or its defaults on a new record.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data lives on the settings object, which
                            ' ConvertAuthUserSetting does not copy, so it is carried over here,
                            ' only in the card case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, dest.AuthCounter is left as it was; otherwise a
                ' fresh counter replaces it entirely.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType


                        Dim i As Integer = 0

                        '累積カウンター1件目
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' source_total is the last index, so an empty list gives -1 and the loop
                        ' adds nothing. Each element is converted into a new V71 counter, keeping
                        ' order and count.
                        Dim source_total As Integer = source.AuthCounter.TotalCounterList.Count - 1
                        i = 0
                        While i <= source_total
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                            i = i + 1
                        End While

                        'コピーカウンター1件目
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' The same rebuild pattern repeats for the copy, print and scan/fax lists;
                        ' source_total and i are reused and reset before each loop.
                        source_total = source.AuthCounter.CopyCounterList.Count - 1
                        i = 0
                        While i <= source_total
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                            i = i + 1
                        End While

                        'プリントカウンター1件目
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        source_total = source.AuthCounter.PrintCounterList.Count - 1
                        i = 0
                        While i <= source_total
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                            i = i + 1
                        End While

                        'ScanFaxカウンター1件目
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                        source_total = source.AuthCounter.ScanFaxCounterList.Count - 1
                        i = 0
                        While i <= source_total
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                            i = i + 1
                        End While

                        '累積枚数カウンター1件目
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which copies the size code
                        ' rather than a counter type.
                        source_total = source.AuthCounter.TotalSizeCounterList.Count - 1
                        i = 0
                        While i <= source_total
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                            i = i + 1
                        End While

                    End With
                End If

                '閲覧ユーザーでないか確認
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level is not handled by ConvertAuthUserSetting, so it is copied
                    ' here onto the new settings object.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'V3.0.0-56でGUI側で表示していない項目（閲覧グループNo）はV3.0.0-57のモビリティにあわせ0～20の21件表示項目に修正
                Dim oGroup As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20" as strings, whatever groups the
                    ' source had. They are appended to any groups the new settings object already
                    ' holds.
                    For iCount As Integer = 1 To 20
                        oGroup = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oGroup.ReferGroupNo = iCount.ToString
                        .ReferGroupList.Add(oGroup)
                    Next
                End With

                ' The edit flag is translated through the shared helper, not copied, because the
                ' V72 and V71 flag enums are separate types.
                .EditFlag = DataConvertV72.UnityToUnity.V72toV71.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

#End Region

#Region "量産関数"

        ''' <summary>
        ''' 認証ユーザー設定を変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a settings object created here is also handed back through the
            ' caller's variable, as well as returned.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' source is read without a Nothing check, so callers must pass a populated settings
            ' object; the nested dest parts such as TotalPrint are likewise written into, not
            ' created.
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
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' These three "2" function limits go through a helper that also takes the app
                    ' options, while EnableScan2 and EnableFaxSend2 below are copied unchanged.
                    .EnableCopy2 = DataConvertV72.UnityToUnity.V72toV71.Common.CCommon.ConvertFunctionLimitV72toV71forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = DataConvertV72.UnityToUnity.V72toV71.Common.CCommon.ConvertFunctionLimitV72toV71forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = DataConvertV72.UnityToUnity.V72toV71.Common.CCommon.ConvertFunctionLimitV72toV71forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the old-style IsLimitOn/Limit pair and the LimitOn/LimitValue pair are
                    ' copied, so each V71 field is filled from its V72 namesake.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 実行カウンターを変換 枚数
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            ' A Nothing dest gets a new counter, which is written back through the ByRef
            ' parameter; ConvertItem always passes Nothing, so each call makes a new object.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Only the counter type and count are carried over; source must not be Nothing.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 実行カウンターを変換 サイズ
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns>変換後データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
            End If

            ' Copies the size code and count into dest, creating it first when Nothing, in the
            ' same way as ConvertTypeCounter.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
