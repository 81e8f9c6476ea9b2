' Converts version 5.3 user-authentication records into version 5.4 records, either as a new
' collection or by overwriting chosen entries of an existing 5.4 collection. Both collection
' routines call ConvertItem once per user. ConvertItem hands the settings block to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter.
' ConvertItem fills the object it is given, or a new one when given Nothing, and returns it, so
' MoveCollection can update destination entries in place while CreateCollection keeps the returned
' objects. The IsMonochrome flag is used only in ConvertAuthUserSetting, where it changes how
' colour-mode restrictions are mapped.
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV54.UserAuth
    ''' <summary>
    ''' [機能    ]バージョン5.3のユーザ情報管理（UserInfoManager）のユーザー情報（CUserInfo）から
    ''' バージョン5.4のUserInfoManagerのユーザー情報（CUserInfo）へ変換する。
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CUser

        ''' <summary>
        ''' Builds a fresh 5.4 collection in source order. Each 5.3 user goes through ConvertItem
        ''' with no target, so every entry is a new object; a Nothing source item makes ConvertItem
        ''' return Nothing, and that value is what gets passed to Add.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V53.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V54.Device.UserAuth.CUserInfoCollection

            Dim _NewDataList As V54.Device.UserAuth.CUserInfoCollection = New V54.Device.UserAuth.CUserInfoCollection()
            For Each item As V53.Device.UserAuth.CUserInfo In sourceList
                _NewDataList.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next item
            Return _NewDataList
        End Function

        ''' <summary>
        ''' [機能    ]バージョン5.3のUserInfoManager管理のユーザー情報（CUserInfo）リストから
        ''' バージョン5.4のUserInfoManager管理のユーザー情報（CUserInfo）リストへ変換する。
        ''' </summary>
        ''' <param name="sourceList">[I,M]variable変換元のユーザー情報リスト</param>
        ''' <param name="destList">[I,O]variable変換先のユーザー情報リスト</param>
        ''' <param name="intStartIndex">[I,M]variable変換開始位置（コピーカウンタ情報変換時に使用する）</param>
        ''' <param name="oAppOption">[I,M]AppOption</param>
        ''' <param name="IsMonochrome">[I,M]IsMonochrome</param>
        ''' <returns>MoveCollection = 変換したレコードの数（0以上）</returns>
        ''' <remarks>
        ''' (1) destList の intStartIndex 番目以降の対象レコードに sourceList のユーザ情報を設定する。
        ''' (2) sourceList の ユーザー情報の編集フラグが「3：更新」の場合destList の該当するユーザー情報を更新する。
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V53.Device.UserAuth.CUserInfoCollection, ByRef destList As V54.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            ' Grows by one slot per eligible destination entry and stays Nothing when none
            ' qualifies; it is read only when iIndexCnt is above zero.
            Dim intIndex() As Integer = Nothing
            Dim iIndexCnt As Integer = 0
            ' Counts the source users already written; it is also the next position to use in
            ' intIndex and the value returned.
            Dim iNewIndexCnt As Integer = 0

            With destList
                ' The test includes Count - 1, so a start index on the last entry still
                ' considers that entry. For example, Count 5 with intStartIndex 4 checks entry 4.
                If (intStartIndex <= .Count - 1) Then
                    ' destList の ユーザー情報から変換先となるデータを抽出する。
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified can receive data.
                        ' The empty Case branches fall through to the index recording below, while
                        ' any other flag skips the entry. Example: flags [other, Appended, other,
                        ' Modified, Appended] with intStartIndex 1 give intIndex {1, 3, 4}.
                        Select Case .Item(i).EditFlag
                            Case V54.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case V54.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                ' それ以外の場合、何もしない
                                Continue For
                        End Select
                        ' ReDim Preserve keeps the indexes already stored while extending the
                        ' array to iIndexCnt + 1 elements, and it creates the array on the first
                        ' pass when intIndex is Nothing.
                        ReDim Preserve intIndex(iIndexCnt)
                        intIndex(iIndexCnt) = i
                        iIndexCnt += 1
                    Next i

                    ' destList に変換先となるデータがある場合
                    If (iIndexCnt > 0) Then
                        ' Eligible sources are taken in order and matched to the recorded slots in
                        ' order. Continuing the example, with four eligible sources the first
                        ' three land in entries 1, 3 and 4, the fourth reaches the Exit For and 3
                        ' is returned; with only two eligible sources entry 4 is left as it was
                        ' and 2 is returned.
                        For Each item As V53.Device.UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                ' Each source entry flagged Invalid, Add or Update fills the next
                                ' free slot in order; other flags use no slot. The move stops once
                                ' all iIndexCnt slots are used.
                                Case V53.Device.Common.CEnumDefine.EEditFlag.Registered, V53.Device.Common.CEnumDefine.EEditFlag.Appended, V53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' sourceList の ユーザー情報の編集フラグが「1：有効(システムID指定あり)」「2：有効(システムID指定なし)」「3：更新」のレコードをセットする。
                                    If iNewIndexCnt >= iIndexCnt Then Exit For
                                    ' Passing the existing destination entry makes ConvertItem
                                    ' write into it, so the return value is not needed.
                                    ' ConvertItem still replaces that entry's AuthUserSetting with
                                    ' a new object, and its AuthCounter when the source has one,
                                    ' and it overwrites the entry's EditFlag from the source.
                                    ConvertItem(item, .Item(intIndex(iNewIndexCnt)), oAppOption, IsMonochrome)
                                    iNewIndexCnt += 1
                                Case Else
                                    ' 何もしない
                            End Select
                        Next item
                    End If
                End If
            End With

            ' Zero when intStartIndex is past the last entry, when no destination entry is
            ' eligible, or when no source entry is eligible.
            Return iNewIndexCnt

        End Function

        ''' <summary>
        ''' [機能    ]バージョン5.3のユーザー情報（CUserInfo）を
        ''' 　　　　　バージョン5.4のユーザー情報（CUserInfo）へ変換する。
        ''' </summary>
        ''' <param name="source">[I,M]variable:変換元のデータ</param>
        ''' <param name="dest">[I,O]variable:変換先のデータ</param>
        ''' <param name="oAppOption">[I,M]AppOption</param>
        ''' <param name="IsMonochrome">[I,M]IsMonochrome</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V53.Device.UserAuth.CUserInfo, _
                                           ByVal dest As V54.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) _
                                 As V54.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing without creating or changing any target, even when
            ' dest was supplied.
            If (source Is Nothing) Then
                Return Nothing
            End If
            ' dest is taken ByVal, so a new object made here reaches the caller only through the
            ' return value; a supplied dest is filled in place and returned as the same reference.
            If (dest Is Nothing) Then
                dest = New V54.Device.UserAuth.CUserInfo()
            End If

            With dest


                '認証ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                'UserAuthData
                If (source.UserAuthData IsNot Nothing) Then
                    ' Card fields are copied into dest's existing UserAuthData object only when
                    ' the method equals "CardAuth"; any other method leaves dest.UserAuthData as
                    ' it was.
                    With .UserAuthData
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must come after the AuthUserSetting assignment above.
                            ' ConvertAuthUserSetting does not copy CardAuthData, so a value set
                            ' earlier would be lost when the new settings object replaced the old
                            ' one.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        Else
                            '内部ユーザーの場合はただのUserAuthDataであり、UserAuthDataと同じオブジェクトである AuthUserSetting.CardAuthDataを設定しない
                        End If
                    End With
                End If

                '認証カウンター情報
                ' (3-3-6) オブジェクトは、nullの場合は、生成しないで、次に進
                If (Not (source.AuthCounter Is Nothing)) Then
                    ' A new counter object replaces any counter dest already held, and each list
                    ' below is rebuilt from empty, so counters from a reused dest do not survive.
                    ' When the source has no counter, dest keeps its existing one.
                    .AuthCounter = New V54.Device.UserAuth.Parameter.CAuthCounter()

                    ' (3-3-4) 項目の値を、転送する
                    Dim iIndex As Integer
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        iIndex = 0
                        '総印刷枚数
                        .TotalCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list is read through Count, so all five lists must
                        ' exist on the source counter. Their entries are converted one by one into
                        ' new objects, keeping their order.
                        For iIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iIndex), Nothing))
                        Next

                        'コピー枚数
                        .CopyCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iIndex), Nothing))
                        Next

                        'プリント枚数
                        .PrintCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iIndex), Nothing))
                        Next

                        'スキャン・FAX枚数
                        .ScanFaxCounterList = New V54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iIndex), Nothing))
                        Next

                        'A3枚数
                        .TotalSizeCounterList = New V54.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For iIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iIndex), Nothing))
                        Next

                    End With

                    'リファレンスライセンス機能設定
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' The reference-level values are copied only inside this branch. A source
                        ' user without a counter leaves the freshly created settings object with
                        ' whatever it already holds.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With
                    'リファレンスライセンス機能：グループ設定
                    Dim _ReferLicence As V54.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    'DataObjectV53にはnol=20のリファレンスライセンスグループが設定されているため
                    'データコピーを行わない
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Twenty groups are appended with only their number set, as text from "1"
                        ' to "20" (for example, i1 = 7 gives "7"), whatever the source's groups
                        ' contain. They go into the settings object created for this call, and
                        ' only when the source has a counter.
                        For i1 As Integer = 1 To 20
                            _ReferLicence = New V54.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                            _ReferLicence.ReferGroupNo = i1.ToString()
                            .ReferGroupList.Add(_ReferLicence)
                        Next
                    End With

                End If

                '全体 
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag just above is mapped through GetEditFlag rather than copied, while
                ' the counter-clear request is carried over unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the 5.3 user settings field by field into dest, creating dest when it is Nothing;
        ''' because dest is ByRef, the caller's variable also receives the new object. source and
        ''' each of its nested blocks are read without a Nothing check, so they must exist. Nested
        ''' blocks such as TotalPrint are written into the objects dest already holds rather than
        ''' replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V54.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V54.Device.UserAuth.Parameter.CAuthUserSetting
            If (dest Is Nothing) Then
                dest = New V54.Device.UserAuth.Parameter.CAuthUserSetting()
            End If
            With dest
                '認証基本情報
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

                'ユーザー制限情報：総合計印刷制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'ユーザー制限情報：モノクロ印刷制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ユーザー制限情報：カラー印刷制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ユーザー制限情報：カラー指定送信制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ユーザー制限情報：機能制限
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
                    ' MFP設定
                    If Not IsMonochrome Then
                        ' フルカラー
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' モノクロＭＦＰ
                        If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send restrictions are copied unchanged whatever IsMonochrome
                    ' is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                'ユーザー制限情報：BOX数制限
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V54.Device.UserAuth.Parameter.CTypeCounter) As V54.Device.UserAuth.Parameter.CTypeCounter
            If (dest Is Nothing) Then
                dest = New V54.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest

                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V54.Device.UserAuth.Parameter.CSizeCounter) As V54.Device.UserAuth.Parameter.CSizeCounter
            If (dest Is Nothing) Then
                dest = New V54.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
