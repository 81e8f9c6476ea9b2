' Converts V53 user-authentication records into V60 ones, either as a fresh collection or by
' writing changed records into reusable slots of an existing V60 collection. Both paths send each
' record through ConvertItem. ConvertItem builds the authentication settings with
' ConvertAuthUserSetting and rebuilds the per-type and per-size counter lists with
' ConvertTypeCounter and ConvertSizeCounter. The monochrome flag is passed down to
' ConvertAuthUserSetting, where it rewrites colour-restricted function limits. Every result lives
' in the returned or passed-in objects, so callers own all the data produced.
Namespace V53toV60.UserAuth

    ''' <summary>
    ''' Converts user records field by field from the V53 objects to the V60 objects. Every method
    ''' is shared and keeps no state.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new V60 collection with one converted record per source record, in source
        ''' order. ConvertItem gets Nothing as its target, so each record is freshly created. A
        ''' Nothing entry in sourceList becomes a Nothing entry in the result, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection
            Dim destColl As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                destColl.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return destColl
        End Function

        ''' <summary>
        ''' 指定されたコレクションの内容をコピーするメソッド
        ''' </summary>
        ''' <param name="sourceList">コピー元</param>
        ''' <param name="destList">コピー先</param>
        ''' <returns>変換した件数</returns>
        ''' <remarks>コレクション全体のコピー。</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim intIndex As Integer
            Dim intcount As Integer
            ' Holds the destination indexes that may be overwritten. It grows by one element per
            ' match, so intCollection(k) is the k-th qualifying slot in ascending index order. It
            ' stays Nothing when nothing qualifies, and it is only read after intcount has been
            ' checked.
            Dim intCollection As Integer() = Nothing
            intcount = 0
            Dim intIndexCorrelation As Integer = 0

            ' The scan runs unless the start index is past the last index. With five
            ' destination records, a start of 3 scans slots 3 and 4, and a start of 4 scans
            ' slot 4.
            If intStartIndex <= destList.Count - 1 Then
                '更新候補のレコードを検索
                For intIndex = intStartIndex To destList.Count - 1

                    ' Only destination slots flagged Modified or Deleted are reusable targets.
                    ' Slots with any other flag are skipped and keep their data untouched.
                    Select Case destList(intIndex).EditFlag
                        ''EditFlagを条件にココで分類しちゃえば、ＣＰ処理を減らせる。
                        Case DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intCollection(intcount)
                            intCollection(intcount) = intIndex
                            intcount += 1
                        Case Else
                            Continue For
                    End Select

                Next

                ' Sources are paired with targets by position: the first qualifying source goes to
                ' intCollection(0), the second to intCollection(1), and so on. Example: targets at
                ' slots 1 and 3 and three Appended, Modified or Deleted sources give writes to
                ' slots 1 and 3; the third source is dropped and 2 is returned.
                If intcount > 0 Then
                    ' Sources are consumed in collection order. A source whose flag is none of
                    ' Appended, Modified or Deleted uses up no slot.
                    For Each oTemp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        Select Case oTemp.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every collected slot has been used, which also keeps
                                ' intCollection from being indexed past its end.
                                If intIndexCorrelation >= intcount Then Exit For
                                ' ConvertItem fills the existing slot object in place, so its
                                ' return value is not needed. Fields that ConvertItem does not set
                                ' keep the slot's old values.
                                ConvertItem(oTemp, destList(intCollection(intIndexCorrelation)), oAppOption, IsMonochrome)
                                intIndexCorrelation += 1
                            Case Else
                                Continue For
                        End Select
                    Next
                End If
            End If

            ' The count of records actually written. It is at most the number of reusable slots,
            ' and it is 0 when none were found or the start index was out of range.
            Return intIndexCorrelation
        End Function

        ''' <summary>
        ''' Copies one V53 user record into dest, or into a new V60 record when dest is Nothing, and
        ''' returns that record. A Nothing source returns Nothing without touching dest. Nested
        ''' members of source such as AuthUserSetting and its ReferLicence are read without checks,
        ''' so they must be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo,
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                           ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo()
            With dest

                ''認証ユーザー設定情報
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ''認証情報（ICカード）
                If source.UserAuthData IsNot Nothing Then
                    ' Card fields are written into the UserAuthData object dest already holds; no
                    ' new object is created for it.
                    With dest.UserAuthData

                        ''UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ''更新元Data
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                ''認証回数情報
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so counters from an earlier
                    ' conversion into the same dest never survive.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'Collection作成
                        Dim intIndex As Integer = 0
                        ''総合カウンター
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each list is rebuilt by index in source order, one new V60 counter per
                        ' source counter. An empty source list yields an empty V60 list, and the
                        ' same pattern holds for the copy, print, scan/fax and size lists.
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                        Next
                        ''コピーカウンター
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                        Next
                        ''印刷カウンター
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                        Next
                        ''スキャンファクスカウンター
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                        Next

                    End With
                End If

                ''参照ユーザー認証
                ''参照レベル認証
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not copy the refer licence, so the level setting
                    ' is carried over here. It goes into the settings object just created above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ''参照グループ認証
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim refGroup As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    'Collection作成
                    For Index As Integer = 1 To 20
                        refGroup = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        refGroup.ReferGroupNo = Index.ToString()
                        .ReferGroupList.Add(refGroup)
                    Next
                End With

                ' The edit flag is passed through the shared mapping rather than copied, because
                ' source and destination use separate V53 and V60 enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー設定情報
        ''' 認証基本設定情報
        ''' 印刷許可枚数
        ''' 機能制限（プリンター、スキャン/ファクス、コピー）
        ''' ボックス作成制限
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
            ' Creates the target when dest is Nothing. Because dest is ByRef, the caller's
            ' variable then points to the new object, and the same object is returned. Every
            ' nested section of source is read member by member, so source and its sections must
            ' not be Nothing.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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
                ''総合印刷枚数
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ''モノクロ印刷許可枚数
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ''カラー印刷許可枚数
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ''カラー送信許可
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                ''機能制限（プリンター、スキャン/ファクス、コピー）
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
                    ' On colour devices, the three colour-sensitive limits are copied unchanged.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '白黒固定なので、機能を白黒に制限する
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
                    ' Scan and fax-send limits are copied as they are, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ''ボックス作成制限設定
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
        ''' Copies counter type and count into dest, creating dest when it is Nothing. ConvertItem
        ''' always passes Nothing, so each counter it builds is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, but for size-coded counters. Each call from
        ''' ConvertItem yields a new object holding the source's size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
