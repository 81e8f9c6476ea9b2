' Converts user authentication records from the V5211 data objects into the V34 data objects.
' CreateCollection builds a new destination list from every source item, while MoveCollection
' overwrites existing destination entries flagged Appended or Modified, pairing them in order with
' source entries flagged Registered, Appended or Deleted. Both go through ConvertItem, which hands
' the settings to ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or
' ConvertSizeCounter. The application option only decides how a "BlackOnly" function limit becomes
' a boolean. Every method is Shared and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v5211toV34.UserAuth

    ''' <summary>
    ''' ユーザー認証情報クラス
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' 変換元コレクションから変換先コレクションオブジェクトを生成する。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換先コレクションオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection

            ' Nothing is passed as dest, so each source item gets a fresh V34 object and the
            ' source order is kept; a Nothing item yields Nothing from ConvertItem, and that
            ' Nothing is added as it is.
            Dim destList As New bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection

            For Each sourceTempItem As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceTempItem, Nothing, oAppOption))
            Next sourceTempItem

            Return destList
        End Function

        ''' <summary>
        ''' 変換元コレクションから変換先コレクションオブジェクトにマージングする。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">マージング開始位置</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>データ設定したインデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' arrIndex holds the destination indexes that may be overwritten, intRCnt counts them,
            ' and intDestIndex counts the slots already filled and becomes the return value.
            Dim intIndex As Integer
            Dim arrIndex() As Integer = Nothing
            Dim intRCnt As Integer = 0
            Dim intDestIndex As Integer = 0

            With destList

                ' Nothing is touched and 0 is returned when intStartIndex is past the last index,
                ' which includes an empty destList.
                If intStartIndex <= .Count - 1 Then

                    ' Only Appended or Modified entries fall out of the Select into the recording
                    ' steps below. For example, with intStartIndex 2 and flags Appended,
                    ' Registered, Modified, Deleted at indexes 2 to 5, arrIndex ends as {2, 4}.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one slot per match, so the indexes stay in ascending
                        ' order.
                        ReDim Preserve arrIndex(intRCnt)
                        arrIndex(intRCnt) = intIndex
                        intRCnt += 1
                    Next intIndex

                    If intRCnt > 0 Then
                        ' Source items are matched to the recorded slots in order, and the loop
                        ' stops once every slot is used. Extra source items are ignored and extra
                        ' slots are left untouched. With arrIndex {2, 4} and source flags
                        ' Registered, another flag, Appended, the first item goes to index 2, the
                        ' second is skipped, the third goes to index 4, and 2 is returned.
                        For Each sourceTempItem As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                            If intDestIndex >= intRCnt Then Exit For
                            Select Case sourceTempItem.EditFlag
                                Case bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' fills it in place and its return value is not needed.
                                    Call ConvertItem(sourceTempItem, destList.Item(arrIndex(intDestIndex)), oAppOption)
                                    intDestIndex += 1
                                Case Else
                            End Select
                        Next sourceTempItem
                    End If
                End If
            End With

            ' This is the number of destination entries overwritten, not a position in destList;
            ' it is 0 when nothing matched.
            Return intDestIndex
        End Function

        ''' <summary>
        ''' ユーザー認証情報の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo
                End If
            End If

            Dim intCounterCnt As Integer
            Dim intGroupNo As Integer

            With dest

                ' Nothing is passed, so dest always gets a brand-new setting object and any
                ' setting it already held is dropped. The level and group settings further down
                ' are written into this new object, so this line must run before them.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' The card data is copied only when the source method is exactly "CardAuth"; for
                ' any other method, dest keeps whatever UserAuthData it already has.
                ' dest.UserAuthData must not be Nothing here.
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so each list below is
                    ' rebuilt from scratch rather than merged.
                    .AuthCounter = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '集計部数
                        intCounterCnt = 0
                        .TotalCounterList = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list gives a loop of 0 To -1, which runs no iterations.
                        ' Each source list must not be Nothing.
                        For intCounterCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCounterCnt), Nothing))
                        Next intCounterCnt

                        'コピー部数
                        .CopyCounterList = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCounterCnt), Nothing))
                        Next intCounterCnt

                        'プリンタ部数
                        .PrintCounterList = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCounterCnt), Nothing))
                        Next intCounterCnt

                        'スキャン部数
                        .ScanFaxCounterList = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCounterCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCounterCnt), Nothing))
                        Next intCounterCnt

                        'サイズ別部数
                        .TotalSizeCounterList = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCounterCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCounterCnt), Nothing))
                        Next intCounterCnt
                    End With

                    'ファンクションレベル情報設定
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' The level defaults and the function groups are set only when the source
                        ' has an AuthCounter, because this code sits inside that If.
                        .SetDefault()
                    End With

                    'ファンクショングループ情報設定
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim oFunctionGroup As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' Twenty groups are appended, numbered "1" to "20" as strings. They are
                        ' added to whatever ReferGroupList the new setting starts with.
                        For intGroupNo = 1 To 20
                            oFunctionGroup = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            oFunctionGroup.ReferGroupNo = intGroupNo.ToString
                            .ReferGroupList.Add(oFunctionGroup)
                        Next intGroupNo
                    End With
                End If

                ' The V5211 edit flag is mapped through the shared helper instead of being cast,
                ' because the two EEditFlag enums belong to different namespaces.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ユーザー認証設定の変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable holding Nothing gets the new object
            ' back in that variable as well as in the return value. Unlike ConvertItem, source is
            ' read without a Nothing check.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName

                'V2005 No49
                .OverWritePassword = source.OverWritePassword

                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .FunctionLimit
                    ' IsEnablePrint, IsEnableScan, IsEnableCopy and IsEnableFaxSend copied here
                    ' are replaced by the EnableX2 mapping below. Only IsEnablePrintSend and
                    ' IsEnableScanToUsb keep the copied value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'モノクロのみ対応
                    With source.FunctionLimit
                        'プリンター
                        If .EnablePrint2 = "BlackOnly" Then
                            'オプションを確認
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                ' "BlackOnly" takes the option's value, "All" gives True, and any
                                ' other value, including Nothing, gives False. For example,
                                ' EnablePrint2 "BlackOnly" with the option False gives
                                ' IsEnablePrint False.
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        'コピー
                        If .EnableCopy2 = "BlackOnly" Then
                            'オプションを確認
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                ' Copy follows the same three-way rule as print.
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        'スキャン
                        If .EnableScan2 = "BlackOnly" Then
                            'オプションを確認
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                ' Scan follows the same three-way rule.
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        'FAX送信
                        If .EnableFaxSend2 = "BlackOnly" Then
                            'オプションを確認
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                ' Fax send follows the same three-way rule.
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
                    'ユーザーが変換アプリにて設定
                    dest.ColorSend.IsSend = True
                    ' These flags, together with ColorSend.IsSend on the line above, are always
                    ' set to True whatever the source holds, so the value copied from
                    ' source.ColorSend earlier never survives.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 機器設定（集計部数）変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後情報（集計部数）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            ' source is read without a Nothing check. Passing Nothing as dest, as ConvertItem
            ' always does, creates a new counter.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' The counter type and count are copied unchanged, with no range or mapping
                ' applied.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 機器設定（サイズ別部数）集変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後情報（サイズ別部数）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter: a Nothing dest creates a new object, which the ByRef
            ' parameter also hands back to the caller.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied as they are, so a size code unknown to V34
                ' passes through unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
