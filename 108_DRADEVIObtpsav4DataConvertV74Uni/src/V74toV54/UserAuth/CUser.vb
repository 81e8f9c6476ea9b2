' Converts user-authentication records from the V74 data model into the V54 data model.
' CreateCollection builds a new V54 collection, while MoveCollection writes into entries that
' already exist in a V54 collection; both hand each user to ConvertItem. ConvertItem copies the
' user setting through ConvertAuthUserSetting, card authentication data, and counter lists through
' ConvertTypeCounter and ConvertSizeCounter. It also sets refer-licence settings and the edit
' flag. The application option only reaches the conversion of the copy, print and print-send
' function limits; every other field is copied straight across.
Option Strict Off
Option Explicit On
Imports System.Linq
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V74toV54.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Passes Nothing as the destination, so every V74 user becomes a newly created V54 user,
        ''' added in source order. A Nothing entry in sourceList makes ConvertItem return Nothing,
        ''' and that Nothing is passed to Add. An empty source yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As DataObjectV54.Device.UserAuth.CUserInfoCollection
            Dim destColl As New DataObjectV54.Device.UserAuth.CUserInfoCollection()
            Dim sSource As DataObjectV74.Device.UserAuth.CUserInfo
            For Each sSource In sourceList
                destColl.Add(ConvertItem(sSource, Nothing, oAppOption))
            Next

            Return destColl
        End Function

#Region "MoveCollection"
        ''' <summary>
        ''' Works in two passes. First it records the indexes of destList entries, from
        ''' intStartIndex on, whose edit flag is Appended or Modified. Then it pairs, in order, each
        ''' V74 user flagged Registered, Appended or Modified with the next recorded index and
        ''' converts into that entry in place. Example: destList flags [Registered, Appended,
        ''' Modified, Appended] with intStartIndex 1 gives indexes [1, 2, 3]; five eligible source
        ''' users fill those three entries and the function returns 3.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                           ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                                           ByVal intStartIndex As Integer, oAppOption As CAppOption) As Integer
            Dim sSource As DataObjectV74.Device.UserAuth.CUserInfo
            Dim arrIdx() As Integer = Nothing
            Dim intSrcIdx As Integer = 0
            Dim intDestIdx As Integer
            Dim intMoveCnt As Integer = 0

            With destList
                ' A start index past the last entry, or an empty destList, skips all work, so the
                ' function returns 0.
                If intStartIndex <= .Count - 1 Then
                    '出力対象の添え字配列を作成
                    For intDestIdx = intStartIndex To .Count - 1
                        Select Case .Item(intDestIdx).EditFlag()
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per match, so its length always
                                ' equals intMoveCnt.
                                ReDim Preserve arrIdx(intMoveCnt)
                                arrIdx(intMoveCnt) = intDestIdx
                                intMoveCnt += 1
                        End Select
                    Next intDestIdx

                    '出力対象の項目が抽出できたら格納
                    If intMoveCnt > 0 Then
                        For Each sSource In sourceList
                            Select Case sSource.EditFlag
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every recorded destination slot is filled; any
                                    ' remaining eligible source users are left unconverted.
                                    If intSrcIdx >= intMoveCnt Then Exit For
                                    ' The return value is discarded because ConvertItem sets
                                    ' properties on the destList entry it is given. ConvertItem
                                    ' also replaces that entry's AuthUserSetting and AuthCounter
                                    ' with new objects.
                                    ConvertItem(sSource, .Item(arrIdx(intSrcIdx)), oAppOption)
                                    intSrcIdx = intSrcIdx + 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' intSrcIdx counts the conversions performed, and it is 0 when nothing matched.
            MoveCollection = intSrcIdx
        End Function
#End Region


        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it first when it
        ''' is Nothing. AuthUserSetting is always rebuilt from a fresh object, because Nothing is
        ''' passed to ConvertAuthUserSetting, so earlier settings on an existing dest are dropped.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo, oAppOption As CAppOption) As DataObjectV54.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                ConvertItem = Nothing
                Exit Function
            End If

            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.CUserInfo

            With dest
                ' ユーザー設定(V-Project:1.1, R-V5:2.42, 遠隔操作:2.42)
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' 認証データ(V-Project:1.2, R-V5:3.29, 遠隔操作:3.0)
                If source.UserAuthData IsNot Nothing Then
                    ' Writes into the UserAuthData object that dest already holds; none is created
                    ' here, so dest must provide one.
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. Any other value leaves dest's
                        ' authentication data as it was.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                ' For card authentication the V74 CardAuthData is also put into
                                ' dest.AuthUserSetting. This must run after AuthUserSetting was
                                ' replaced above, or the replacement would drop it.
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                'Start 2023/12/18 Athene拡張対応 ユーザー情報追加対応(VI)
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                'End 2023/12/18 
                        End Select
                    End With
                End If
                ' カウンター(V-Project:1.2,R-V5:3.4)

                If source.AuthCounter IsNot Nothing Then
                    Dim intCnt As Integer
                    ' A new counter object is built each time, so counters already on an existing
                    ' dest are discarded rather than merged.
                    .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intCnt = 0

                        ' Total
                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list gives Count - 1 = -1, so the loop body never runs
                        ' and the V54 list stays empty. Each element is converted into a new
                        ' counter because Nothing is passed as the destination.
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCnt), Nothing))
                        Next
                        ' Copy
                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCnt), Nothing))
                        Next
                        ' Print
                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCnt), Nothing))
                        Next
                        ' ScanFax
                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCnt), Nothing))
                        Next
                        ' TotalSize
                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCnt), Nothing))
                        Next
                    End With

                End If

                ' Referライセンスレベル(R-V4.5:EkA024)
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These nested settings are read from the source and written to the new
                    ' AuthUserSetting without any Nothing check, so both objects must already
                    ' contain ReferLicence and ReferLevelSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Referライセンスグループ(R-V4.5:HKA005)
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20" as strings, whatever the source
                    ' holds; no V74 group data is read. The list belongs to the freshly replaced
                    ' AuthUserSetting, so converting into the same dest again does not add to the
                    ' previous list.
                    For i As Integer = 1 To 20
                        Dim items As New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        items.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(items)
                    Next
                End With

                ' 編集フラグ(V-Project:1.6, R-V5:2.42, 遠隔操作:2.42)
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Add Start 2022/03/02 機能拡張対応(V開発 No.009)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                ' Add End   2022/03/02 
            End With

            ' Returns the same object that was filled. When the caller passed a dest, the caller
            ' already holds this reference.
            ConvertItem = dest

        End Function

        ' ユーザー設定(V-Project:1.1, R-V5:2.42, 遠隔操作:2.42)
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      oAppOption As CAppOption) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a setting created here is also handed back through the caller's
            ' variable. source is not checked for Nothing. The nested limit objects on dest
            ' (TotalPrint, BwPrint, ColorPrint, ColorSend, FunctionLimit, BoxNumberLimit) are
            ' written to without being created, so they must already exist.
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address               ' アドレス
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                ' ユーザ設定(V-Project:1.1, R-V5:2.42,)
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                ' ユーザー制限(V-Project:1.3, R-V5:2.35)
                ' Total(R-V5:2.35)
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' Bw(R-V5:2.35)
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' Color(V-Project:1.3, R-V5:2.35)
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                .ColorSend.IsSend = source.ColorSend.IsSend

                ' Function(V57:EkA005, R-V5:3.5)
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    ' ファンクションリミットの追加（アドレス直接入力制限）
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Add Start 2021/05/17 機能拡張対応(W開発) No.10
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    ' Add End 2021/05/17
                    ' Add Start 2021/08/03 機能拡張対応(W開発) No.23
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    ' Add End 2021/08/03
                    ' Add Start 2022/02/04 機能拡張対応(V開発 No.022)
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' Add End   2022/02/04 
                    ' Add Start 2022/03/17 機能拡張対応(V開発 No.022)
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' Add End   2022/03/17 

                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV74toV54forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    ' Copy, print and print-send limits pass through the shared helper together
                    ' with the application option, so their V54 values may differ from the V74
                    ' ones. Scan and fax-send limits below are copied unchanged.
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV74toV54forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV74toV54forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                ' ボックスナンバー数制限(V-Project:1.3, R-V5:3.4)
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they are;
                    ' neither pair is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue         ' 制限値
                End With
            End With
            Return dest
        End Function

        ' カウンター(V-Project:1.1, R-V5:3.4, 遠隔操作:3.0)
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            ' Creates the destination when it is Nothing and copies the counter type and count.
            ' Because dest is ByRef, a new object is also returned through the argument.
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            ConvertTypeCounter = dest
        End Function

        ' サイズカウンター(R-V5:3.4)
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, but for size counters: creates dest when it is
            ' Nothing, then copies the size code and count.
            If dest Is Nothing Then dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            ConvertSizeCounter = dest
        End Function

    End Class
End Namespace
