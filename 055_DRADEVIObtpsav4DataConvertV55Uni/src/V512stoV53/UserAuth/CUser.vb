' Converts user authentication records from the V512s data objects into V53 data objects.
' CreateCollection returns a new collection with one converted entry per source record.
' MoveCollection overwrites destination entries in place, pairing qualifying source records with
' editable destination slots in order. ConvertItem handles one record: ConvertAuthUserSetting
' first builds a new setting, and then card data, counter lists (through ConvertTypeCounter and
' ConvertSizeCounter) and reference licence groups are written into the result. No state is kept
' between calls; the setting returned by ConvertAuthUserSetting is the object that the later steps
' of ConvertItem change.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports SrcEnumDefine = DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V512stoV53.Common

Namespace V512stoV53.UserAuth
''' <summary>
''' ユーザー認証情報 コレクション変換クラスです
''' </summary>
''' <remarks></remarks>
Public Class CUser


    ''' <summary>
    ''' ユーザー認証情報 オブジェクト変換クラスです
    ''' </summary>
    ''' <param name="sourceList">変換元オブジェクト</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>Deviceオブジェクト</returns>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection

        ' Each source item becomes one entry, in source order, and each is a new CUserInfo because
        ' Nothing is passed as dest. A Nothing item becomes a Nothing entry, and an empty source
        ' gives an empty collection.
        Dim ret As New CUserInfoCollection


        For Each item As SrcUserAuth.CUserInfo In sourceList
            ' ConvertItem handles the whole record here, including its counters and reference
            ' groups.
            ret.Add(ConvertItem(item, Nothing, oAppOption))
        Next


        Return ret

    End Function


    ''' <summary>
    ''' ユーザー認証情報 リスト変換機能
    ''' </summary>
    ''' <param name="sourceList">変換対象のEditFlagステータスを反映したコレクション</param>
    ''' <param name="destList">変換結果を書き込む対象のコレクション</param>
    ''' <param name="intStartIndex">書き込みを開始するインデックス</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>書き込み終了時の位置（オカレンス数）</returns>
    ''' <remarks>コレクション同士の変換を行う場合は本メソッドを使うこと</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection _
                                             , ByRef destList As CUserInfoCollection _
                                             , ByVal intStartIndex As Integer _
                                             , ByVal oAppOption As CAppOption) As Integer

        Dim i As Integer
        ' intEditArray holds, in ascending order, the destination indices from intStartIndex
        ' onward whose flag is Appended or Modified. intEditCount is its length.
        Dim intEditArray() As Integer = Nothing
        Dim intEditCount As Integer = 0
        ' intPosision is both the next slot to fill and, at the end, the count of slots written.
        Dim intPosision As Integer
        Dim destListWork As CUserInfoCollection

        '-- 2014/09/22 中国語対応 WF.Disposed時にdestListをNothingとしているため、回避するため一時退避
        destListWork = destList

        ' Stays 0 when intStartIndex is not below destListWork.Count or when no edit slot is
        ' found, so the caller then gets 0 back.
        intPosision = 0

        '-主処理開始前処理------------------------------------------------------------

        If intStartIndex < destListWork.Count Then

            '-移送前処理　編集対象インデックス一覧の作成--------------------------------------

            For i = intStartIndex To destListWork.Count - 1
                ' Example: with a start of 0 and destination flags Registered, Appended, Modified,
                ' intEditArray becomes 1, 2 and intEditCount becomes 2. The entry at index 0 is
                ' never overwritten.
                Select Case destListWork(i).EditFlag
                    Case EEditFlag.Appended, EEditFlag.Modified
                        ' ReDim Preserve grows the array by exactly one element for each matching
                        ' entry, keeping the earlier indices.
                        ReDim Preserve intEditArray(intEditCount)
                        intEditArray(intEditCount) = i
                        intEditCount += 1
                    Case Else
                        '-- 何もしない
                End Select
            Next


            '-主処理---------------------------------------------------------------

            If intEditCount > 0 Then
                ' The source is enumerated only when at least one slot exists. Otherwise the
                ' function returns 0 without reading sourceList.
                For Each tmp_info As SrcUserAuth.CUserInfo In sourceList
                    ' Only source items matching the Case list use up a slot. The first goes to
                    ' intEditArray(0), the next to intEditArray(1), and all others are passed
                    ' over.
                    Select Case tmp_info.EditFlag
                        Case SrcEnumDefine.EEditFlag.Registered, SrcEnumDefine.EEditFlag.Registered, SrcEnumDefine.EEditFlag.Modified
                            ' Stops once every slot is filled. With 2 slots and 3 qualifying
                            ' source items, the third is not converted and 2 is returned.
                            If intPosision >= intEditCount Then Exit For
                            ' The destination entry is changed in place and stays the same object
                            ' in the collection, so the return value of ConvertItem is discarded.
                            Call ConvertItem(tmp_info, destListWork(intEditArray(intPosision)), oAppOption)
                            intPosision += 1
                        Case Else
                            '-- 何もしない
                    End Select
                Next
            End If

        End If


        '-後処理--------------------------------------------------------------------

        destListWork = Nothing


        ' The result is between 0 and intEditCount. Matching source items beyond the slots are not
        ' counted.
        Return intPosision

    End Function


    ''' <summary>
    ''' ユーザー認証情報  オブジェクト変換機能
    ''' </summary>
    ''' <param name="source">変換対象のEditFlagステータスを反映した認証ユーザー</param>
    ''' <param name="dest">変換結果を書き込む対象の認証ユーザー</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換結果</returns>
    ''' <remarks>単一オブジェクトの変換を行う場合は本メソッドを使うこと</remarks>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo

        ' Local variables stand for parts of dest or for new objects while they are filled.
        ' Clearing them afterwards does not touch dest.
        Dim tmp_auth_method As CUserAuthData
        Dim tmp_auth_counter As CAuthCounter
        Dim tmp_auth_refer_group As CUserReferLicenceGroup

        Dim intLoopCount As Integer

        ' A Nothing source returns Nothing, leaving any supplied dest as it was.
        If source Is Nothing Then Return Nothing

        ' A new record is created only when the caller supplies none. Otherwise the caller's
        ' object is updated and also returned.
        If dest Is Nothing Then dest = New CUserInfo

        '-共通----------------------------------
        With dest
            ' This always puts a new setting on dest, replacing any earlier one. Every later write
            ' to dest.AuthUserSetting goes into this new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
        End With

        '-認証ユーザー認証情報--------------------------------
        '-- 2013/10/25 追加開始
        If source.UserAuthData IsNot Nothing Then
            ' Uses the UserAuthData that dest already has; none is created here. In the "CardAuth"
            ' case, dest must therefore already carry one.
            tmp_auth_method = dest.UserAuthData
            ' The comparison is exact and case-sensitive. For any other method, nothing is copied,
            ' neither the card fields nor CardAuthData.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                ' Each card field is copied as is, and CardAuthData is then taken from
                ' source.AuthUserSetting into the new setting created above.
                tmp_auth_method.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                tmp_auth_method.AuthNo = source.UserAuthData.AuthNo
                tmp_auth_method.AuthDataSize = source.UserAuthData.AuthDataSize
                tmp_auth_method.AuthData = source.UserAuthData.AuthData
                tmp_auth_method.CardType = source.UserAuthData.CardType

                '-- 2013/10/28 追加
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

            End If
            ' Clears only the local reference; dest.UserAuthData is kept.
            tmp_auth_method = Nothing
        End If
        '-- 2013/10/25 追加終了

        '-認証ユーザーカウンター情報--------------------------------
        If source.AuthCounter IsNot Nothing Then


            ' A new counter object replaces any existing dest.AuthCounter. When the source has no
            ' counter, dest.AuthCounter is left unchanged.
            dest.AuthCounter = New CAuthCounter
            tmp_auth_counter = dest.AuthCounter


            '-共通----------------------------------
            tmp_auth_counter.AuthNo = source.AuthCounter.AuthNo
            ' AuthNo and UserType of the counter are copied from source.AuthCounter, not from the
            ' user setting.
            tmp_auth_counter.UserType = source.AuthCounter.UserType

            '-トータルカウンター情報-----
            intLoopCount = 0
            ' Each list starts from an empty collection, so earlier counter entries never carry
            ' over.
            tmp_auth_counter.TotalCounterList = New CTypeCounterCollection
            ' Copies elements in source order through ConvertTypeCounter with Nothing, so each is
            ' a new object. The source list must exist, since its Count is read directly.
            For intLoopCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                With tmp_auth_counter
                    .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoopCount), Nothing))
                End With
            Next

            '-コピーカウンター情報-----
            tmp_auth_counter.CopyCounterList = New CTypeCounterCollection
            ' The copy, print and scan/fax lists repeat the same rebuild pattern for their own
            ' source lists.
            For intLoopCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                With tmp_auth_counter
                    .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoopCount), Nothing))
                End With
            Next

            '-プリントカウンター情報-----
            tmp_auth_counter.PrintCounterList = New CTypeCounterCollection
            For intLoopCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                With tmp_auth_counter
                    .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoopCount), Nothing))
                End With
            Next

            '-「スキャンtoXXX/SaF/Fax受信/Notes受信」カウンター情報-----
            tmp_auth_counter.ScanFaxCounterList = New CTypeCounterCollection
            For intLoopCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                With tmp_auth_counter
                    .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoopCount), Nothing))
                End With
            Next


            '-トータルカウンター情報(サイズ別)-----
            tmp_auth_counter.TotalSizeCounterList = New CSizeCounterCollection
            ' Size counters go through ConvertSizeCounter, which copies the size code rather than
            ' a counter type.
            For intLoopCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                With tmp_auth_counter
                    .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoopCount), Nothing))
                End With
            Next

            tmp_auth_counter = Nothing


            '-認証ユーザー設定--------------------------------
        End If

        '-参照権限設定--------------------
        With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
            ' source.AuthUserSetting is read here without a Nothing check, so the source setting
            ' must be present. Only the level values are copied.
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Appends twenty groups numbered "1" to "20" as strings. No group data comes from the
            ' source, and the groups go onto the setting made at the start of ConvertItem.
            For intLoopCount = 1 To 20
                tmp_auth_refer_group = New CUserReferLicenceGroup
                tmp_auth_refer_group.ReferGroupNo = intLoopCount.ToString
                .ReferGroupList.Add(tmp_auth_refer_group)
            Next
        End With



        '-認証ユーザー--------------------------------

        With dest
            ' GetEditFlag maps the V512s flag into the V53 enum, because the two enum types
            ' differ.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With


        Return dest

    End Function


    ''' <summary>
    ''' ユーザー認証設定  オブジェクト変換機能
    ''' </summary>
    ''' <param name="source">変換対象のEditFlagステータスを反映したユーザー認証設定</param>
    ''' <param name="dest">変換結果を書き込む対象のユーザー認証設定</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換結果</returns>
    ''' <remarks>単一オブジェクトの変換を行う場合は本メソッドを使うこと</remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting

        ' Each local variable stands for one sub-object of dest while it is filled, and is cleared
        ' afterwards. The sub-objects stay on dest.
        Dim tmp_func_limit As CFunctionLimit
        Dim tmp_total_print As CTotalPrint
        Dim tmp_bw_print As CBwPrint
        Dim tmp_color_print As CColorPrint
        Dim tmp_color_send As CUserColorSend
        Dim tmp_box_limit As CUserBoxLimit

        ' dest is ByRef, so a setting created here also reaches the caller's variable, not only
        ' the return value.
        If dest Is Nothing Then dest = New CAuthUserSetting

        With dest

            '-認証ユーザー設定--------------------------------

            '-基本設定--------------------
            .AuthNo = source.AuthNo
            ' The source must not be Nothing, since its members are read without a check.
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType          '-- 2013/10/25 追加
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID

            '-同期情報--------------------
            If String.IsNullOrEmpty(.TrackName) = False Then
                ' SynchronizedTrack follows the TrackName just copied. For example, "Team" gives
                ' "On", while Nothing or "" gives "Off".
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '-機能制限--------------------
            tmp_func_limit = .FunctionLimit
            ' Each boolean limit is copied straight across. The "2" string values below are worked
            ' out from them together with the print and send permissions.
            tmp_func_limit.IsEnablePrint = source.FunctionLimit.IsEnablePrint
            tmp_func_limit.IsEnableScan = source.FunctionLimit.IsEnableScan
            tmp_func_limit.IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
            tmp_func_limit.IsEnableCopy = source.FunctionLimit.IsEnableCopy
            tmp_func_limit.IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
            tmp_func_limit.IsEnableBox = source.FunctionLimit.IsEnableBox
            tmp_func_limit.IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput

            '-2014.01.05 ---- START

            tmp_func_limit.IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
            tmp_func_limit.IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
            tmp_func_limit.IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

            'フラグが立ってたら、そのフラグをコピー（参照） 2014/02/18 Add >>
            tmp_func_limit.IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
            'フラグが立ってたら、そのフラグをコピー（参照） <<
            '-2014.01.08 ---- END
            tmp_func_limit.IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

            'from CPrintSetting　印刷機能の有効・無効
            If source.FunctionLimit.IsEnablePrint = True Then
                ' Starts at "Off", then colour print permission upgrades it to "All"; failing
                ' that, black-and-white permission gives "BlackOnly". For example,
                ' ColorPrint.IsPrint True and BwPrint.IsPrint False give "All".
                tmp_func_limit.EnablePrint2 = "Off"
                If source.ColorPrint.IsPrint = True Then
                    tmp_func_limit.EnablePrint2 = "All"
                ElseIf source.BwPrint.IsPrint = True Then
                    tmp_func_limit.EnablePrint2 = "BlackOnly"
                End If
            Else
                tmp_func_limit.EnablePrint2 = "Off"
            End If

            'from CPrintSetting　外部ネットワークプリントの有効・無効
            If source.FunctionLimit.IsEnablePrintSend = True Then
                ' External network print uses the same print permissions as normal print, so the
                ' two values always match when both functions are enabled.
                tmp_func_limit.EnablePrintSend2 = "Off"
                If source.ColorPrint.IsPrint = True Then
                    tmp_func_limit.EnablePrintSend2 = "All"
                ElseIf source.BwPrint.IsPrint = True Then
                    tmp_func_limit.EnablePrintSend2 = "BlackOnly"
                End If
            Else
                tmp_func_limit.EnablePrintSend2 = "Off"
            End If

            'from Access_Deviceclass　スキャン機能の有効・無効
            If source.FunctionLimit.IsEnableScan = True Then
                ' Scan depends only on ColorSend. When enabled, it is "All" or "BlackOnly" and
                ' never "Off".
                If source.ColorSend.IsSend = True Then
                    tmp_func_limit.EnableScan2 = "All"
                Else
                    tmp_func_limit.EnableScan2 = "BlackOnly"
                End If
            Else
                tmp_func_limit.EnableScan2 = "Off"
            End If


            'from CPrintSetting　コピー機能の有効・無効
            If source.FunctionLimit.IsEnableCopy = True Then
                ' Copy uses the print permissions, with colour taking priority over
                ' black-and-white.
                tmp_func_limit.EnableCopy2 = "Off"
                If source.ColorPrint.IsPrint = True Then
                    tmp_func_limit.EnableCopy2 = "All"
                ElseIf source.BwPrint.IsPrint = True Then
                    tmp_func_limit.EnableCopy2 = "BlackOnly"
                End If
            Else
                tmp_func_limit.EnableCopy2 = "Off"
            End If

            'from Access_Deviceclass　Fax送信機能の有効・無効
            If source.FunctionLimit.IsEnableFaxSend = True Then
                ' Fax send follows the same colour send rule as scan.
                If source.ColorSend.IsSend = True Then
                    tmp_func_limit.EnableFaxSend2 = "All"
                Else
                    tmp_func_limit.EnableFaxSend2 = "BlackOnly"
                End If
            Else
                tmp_func_limit.EnableFaxSend2 = "Off"
            End If

            '///////////////////////////////////
            tmp_func_limit = Nothing


            '-印刷枚数上限--------------------
            tmp_total_print = .TotalPrint
            ' The limit values are copied into the sub-objects dest already has, so none of them
            ' is replaced.
            tmp_total_print.Limit = source.TotalPrint.Limit
            tmp_total_print.IsLimitOn = source.TotalPrint.IsLimitOn
            tmp_total_print = Nothing

            '-モノクロ印刷詳細--------------------
            tmp_bw_print = .BwPrint
            tmp_bw_print.IsLimitOn = source.BwPrint.IsLimitOn
            tmp_bw_print.IsPrint = source.BwPrint.IsPrint
            tmp_bw_print.Limit = source.BwPrint.Limit
            tmp_bw_print = Nothing

            '-カラー印刷詳細--------------------
            tmp_color_print = .ColorPrint
            tmp_color_print.IsLimitOn = source.ColorPrint.IsLimitOn
            tmp_color_print.IsPrint = source.ColorPrint.IsPrint
            tmp_color_print.Limit = source.ColorPrint.Limit
            tmp_color_print = Nothing

            '-カラー送信許可--------------------
            tmp_color_send = .ColorSend
            tmp_color_send.IsSend = source.ColorSend.IsSend
            tmp_color_send = Nothing

            '-ボックス利用可能数上限--------------------
            tmp_box_limit = .BoxNumberLimit
            ' All four box limit members are copied, both the flag pair and the value pair.
            tmp_box_limit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
            tmp_box_limit.Limit = source.BoxNumberLimit.Limit
            tmp_box_limit.LimitOn = source.BoxNumberLimit.LimitOn
            tmp_box_limit.LimitValue = source.BoxNumberLimit.LimitValue
            tmp_box_limit = Nothing

        End With


        Return dest

    End Function


    ''' <summary>
    ''' 認証ユーザーカウンター情報から個別カウンター情報への変換メソッドです
    ''' </summary>
    ''' <param name="source">カウンター情報(入力)</param>
    ''' <param name="dest">カウンター情報(出力)</param>
    ''' <returns>Deviceオブジェクト(個別)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

        ' Creates dest when it is Nothing and copies type and count. The caller's ByRef variable
        ' receives the created object.
        If dest Is Nothing Then dest = New CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' 認証ユーザーカウンター情報から個別カウンター情報への変換メソッドです
    ''' </summary>
    ''' <param name="source">カウンター情報(入力)</param>
    ''' <param name="dest">カウンター情報(出力)</param>
    ''' <returns>Deviceオブジェクト(個別)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

        ' Size counters use the same pattern as type counters, but the copied key is SizeCode.
        If dest Is Nothing Then dest = New CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function
End Class

End Namespace
