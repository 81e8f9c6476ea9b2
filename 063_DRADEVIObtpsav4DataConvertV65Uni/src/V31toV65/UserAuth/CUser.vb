' Converts user-authentication records from the V31 data objects into the V65 data objects,
' carrying over user settings, authentication and card data, usage counters and reference
' settings. CreateCollection builds a fresh V65 list, while MoveCollection writes V31 records into
' suitable existing V65 entries in place. Both send each record through ConvertItem, which calls
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. The
' CAppOption value is passed down the chain but is read only in ConvertAuthUserSetting, where it
' decides whether an enabled function becomes full colour or black-only. All members are Shared
' and the class keeps no state between calls.
Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V31Device = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports Device = DRADEVIO.bt.psa.v4.DataObjectV65.Device

Namespace V31toV65.UserAuth

    ''' <summary>
    ''' CUser
    ''' </summary>
    ''' <remarks>専用処理クラス</remarks>
    Public Class CUser

#Region " CreateCollection / ConvertItem "

        ''' <summary>
        ''' USER認証コレクション
        ''' </summary>
        ''' <param name="sourceList">USER認証情報取得データ</param>
        ''' <param name="oAppOption">現在、操作しているMFPの情報を保持している。顧客設定xmlの読込データ(BT対応用)</param>
        ''' <returns>USER認証情報コレクション</returns>
        ''' <remarks>[ Create ]</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V31Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As Device.UserAuth.CUserInfoCollection

            ' Each source record becomes a newly created V65 record, so the result has as many
            ' entries as sourceList, in the same order.
            Dim destList As New Device.UserAuth.CUserInfoCollection() _
            , item As V31Device.UserAuth.CUserInfo

            ' --- コレクション部分 ---
            For Each item In sourceList
                '' ***** Field *****' 
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next item

            Return destList
        End Function

        ''' <summary>
        ''' USER認証情報コレクション
        ''' </summary>
        ''' <param name="sourceList">USER認証情報取得データ</param>
        ''' <param name="destList">USER認証登録データ</param>
        ''' <param name="intStartIndex">コピー元の開始インデックス</param>
        ''' <param name="oAppOption">現在、操作しているMFPの情報を保持している。顧客設定xmlの読込データ(BT対応用)</param>
        ''' <returns>
        ''' コピーアイテム数
        ''' (自己の一覧のインデックスは、( 開始インデックス番目 ～ 開始インデックス＋戻り値ー1 番目 )となります
        ''' </returns>
        ''' <remarks>[ Update ]</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V31Device.UserAuth.CUserInfoCollection _
        , ByRef destList As Device.UserAuth.CUserInfoCollection _
        , ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' empList collects the destination row indices that may be overwritten, growing one
            ' slot at a time; intEmpCount counts those rows and intCount counts how many have been
            ' filled.
            Dim empList() As Integer = Nothing _
            , intEmpCount As Integer = 0 _
            , intCount As Integer = 0 _
            , intRow As Integer _
            , item As V31Device.UserAuth.CUserInfo _
            , listUp As Device.UserAuth.CUserInfoCollection

            ' --- 更新部分 ---
            listUp = destList
            ' When intStartIndex is beyond the last index, nothing is scanned or changed and 0
            ' is returned.
            If intStartIndex <= listUp.Count - 1 Then
                ' ***** Index 見出し *****
                For intRow = intStartIndex To listUp.Count - 1
                    ' Only rows flagged Appended or Modified qualify. Those two Case branches are
                    ' empty, so control leaves the Select and records the row, while any other
                    ' flag skips to the next row.
                    Select Case listUp(intRow).EditFlag
                        Case Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' ReDim Preserve keeps the earlier indices while adding one slot, so empList
                    ' stays in ascending row order; for example, flags Appended, another flag,
                    ' then Modified from index 0 give empList = {0, 2}.
                    ReDim Preserve empList(intEmpCount)
                    empList(intEmpCount) = intRow
                    intEmpCount += 1
                Next
                ' With no qualifying destination row, the source list is never read and 0 is
                ' returned.
                If intEmpCount > 0 Then
                    ' Source records are matched to the collected rows purely by order; no key or
                    ' AuthNo comparison is made.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            ' Only source records flagged Registered, Modified or Deleted are
                            ' written. Other records are passed over and use no slot, and the loop
                            ' ends once every collected row has been filled.
                            Case V31Device.Common.CEnumDefine.EEditFlag.Registered _
                            , V31Device.Common.CEnumDefine.EEditFlag.Modified _
                            , V31Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ***** Field *****
                                If intCount >= intEmpCount Then Exit For
                                ' The existing destination object is updated in place, so the rows
                                ' written need not be contiguous. Continuing the example, three
                                ' qualifying source records fill rows 0 and 2, the third is not
                                ' written, and 2 is returned.
                                ConvertItem(item, listUp(empList(intCount)), oAppOption)
                                intCount += 1
                        End Select
                    Next item
                End If
            End If
            ' Clears only the local alias; the caller's destList and its updated entries are left
            ' as they are.
            listUp = Nothing

            ' Number of destination rows overwritten, never more than the number of qualifying
            ' rows found.
            Return intCount
        End Function

        ''' <summary>
        ''' USER認証情報
        ''' </summary>
        ''' <param name="source">USER認証情報取得データ</param>
        ''' <param name="dest">USER認証登録データ</param>
        ''' <param name="oAppOption">現在、操作しているMFPの情報を保持している。顧客設定xmlの読込データ(BT対応用)</param>
        ''' <returns>USER認証情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V31Device.UserAuth.CUserInfo, ByVal dest As Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As Device.UserAuth.CUserInfo

            ' A missing source yields Nothing rather than an empty record, and CreateCollection
            ' adds that Nothing to its list as is.
            If source Is Nothing Then
                Return Nothing
            End If

            ' CreateCollection passes no target, so a fresh record is built here; MoveCollection
            ' passes an existing row, which is then overwritten field by field.
            If dest Is Nothing Then
                dest = New Device.UserAuth.CUserInfo()
            End If

            '' CUserInfoCollection: CUserInfo *****' 

            Dim ite As Device.UserAuth.Parameter.CUserReferLicenceGroup _
            , intRow As Integer _
            , destRow As Device.UserAuth.CUserInfo = dest

            ''ユーザー情報設定
            If source.AuthUserSetting IsNot Nothing _
            Then
                ' Nothing is passed as the target, so any previous AuthUserSetting on the
                ' destination is replaced by a new object rather than updated.
                destRow.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If
            ''認証データ
            If source.UserAuthData IsNot Nothing _
            Then
                ' The fields are written into the UserAuthData object the destination already
                ' holds; it is not created here.
                With destRow.UserAuthData

                    ' When the method is "BiometricAuth", the destination keeps whatever
                    ' authentication data it already has. For any other method, the number, size,
                    ' data and card type are copied.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' The card data comes from the source's AuthUserSetting and goes into the
                        ' destination's AuthUserSetting built above, so both objects must exist at
                        ' this point.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If

                End With
            End If

            ''カウンター情報
            If source.AuthCounter IsNot Nothing _
            Then
                ' A new counter object replaces any previous one, so the counter lists are rebuilt
                ' rather than merged.
                destRow.AuthCounter = New Device.UserAuth.Parameter.CAuthCounter()
                With destRow.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intRow = 0
                    ' --- Collection部分 ---
                    .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each of the five counter lists is copied element by element in the same
                    ' order, and each element is converted into a new V65 counter; an empty source
                    ' list leaves an empty destination list.
                    For intRow = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intRow), Nothing))
                    Next intRow

                    .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intRow = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intRow), Nothing))
                    Next intRow

                    .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intRow = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intRow), Nothing))
                    Next intRow

                    .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection()
                    For intRow = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intRow), Nothing))
                    Next intRow

                    .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection()
                    For intRow = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intRow), Nothing))
                    Next intRow
                End With
            End If

            '' 参照レベル *****
            With destRow.AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The reference level and its enable flag come straight from the source's
                ' AuthUserSetting into the destination settings created above.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ''参照グループ設定情報
            With destRow.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Reference groups are not copied from the source. Twenty groups numbered "1" to
                ' "20" are generated and added to whatever ReferGroupList already contains.
                For intGroupNo As Integer = 1 To 20
                    ite = New Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ite.ReferGroupNo = intGroupNo.ToString
                    .ReferGroupList.Add(ite)
                Next intGroupNo
            End With

            ' ***** Change *****' 
            With destRow
                ' The V31 edit flag is mapped to the V65 enumeration by the shared helper, and the
                ' counter-clear request is carried over unchanged.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' USER認証情報
        ''' </summary>
        ''' <param name="source">USER認証情報取得データ</param>
        ''' <param name="dest">USER認証登録データ</param>
        ''' <param name="oAppOption">現在、操作しているMFPの情報を保持している。顧客設定xmlの読込データ(BT対応用)</param>
        ''' <returns>USER認証情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V31Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a newly created settings object is handed back through the
            ' argument as well as returned.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            ' Nested groups such as FunctionLimit, TotalPrint and BoxNumberLimit are filled into
            ' objects the destination already owns; none are created here.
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
                ' SynchronizedTrack is derived, not copied: any non-empty TrackName gives "On",
                ' while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' --- ファンクション利用制限情報 ---
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Print, print-send, scan, copy and fax send all follow one rule. When
                    ' enabled, the value is "All" if BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise; when disabled, it is "Off". For example, IsEnableCopy
                    ' True with the option off gives EnableCopy2 = "BlackOnly". Box use gets only
                    ' its boolean.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' --- プリント制限 ---
                With .TotalPrint
                    ' Limit values and their on/off flags are copied as they are, with no range
                    ' check or conversion.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' --- プリント制限(黒) ---
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' --- プリント制限(カラー) ---
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' --- カラー送信 ---
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' --- ボックス登録数制限 ---
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried
                    ' over unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' Returns the same object that dest now refers to.
            Return dest
        End Function

        ''' <summary>
        ''' カウンタータイプ情報
        ''' </summary>
        ''' <param name="source">USER認証情報取得データ</param>
        ''' <param name="dest">USER認証登録データ</param>
        ''' <returns>カウンタータイプ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V31Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter

            ' Reuses a supplied counter or creates one, then copies the type and count unchanged.
            ' ConvertItem always passes Nothing, so each of its calls produces a new object.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Size別サイズ情報
        ''' </summary>
        ''' <param name="source">USER認証情報取得データ</param>
        ''' <param name="dest">USER認証登録データ</param>
        ''' <returns>Size別サイズ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V31Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter

            ' Creates a counter when none is supplied; the size code and count are copied without
            ' translation.
            If dest Is Nothing Then
                dest = New Device.UserAuth.Parameter.CSizeCounter()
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
