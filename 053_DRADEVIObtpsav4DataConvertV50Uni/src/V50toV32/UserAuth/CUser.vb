' Converts user authentication records from the DataObjectV50 model into the DataObjectV32 model.
' CreateCollection builds a new V32 collection from a V50 one. MoveCollection writes converted
' entries into chosen slots of an existing V32 collection. Both pass each record through
' ConvertItem, which hands the per-user settings to ConvertAuthUserSetting and the usage counters
' to ConvertTypeCounter and ConvertSizeCounter. The oAppOption given at the top is passed down
' unchanged to ConvertAuthUserSetting, where it decides how black-only function permissions map.
' Every member is Shared and keeps no state between calls, and each converter creates its target
' when handed Nothing and otherwise writes into the object it is given.
Imports DRADEVIO.bt.psa.v3

Namespace V50toV32.UserAuth
    Public Class CUser

#Region "Publicメソッド"

        '-----------------------------------------------------------------------------
        ' 機能：コレクション丸ごと変換
        '
        ' 引数：sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection   : 変換元
        '       oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption    : AppOption
        '
        ' 戻値：DataObjectV32.Device.UserAuth.CUserInfoCollection;  変換された情報
        '
        ' 備考：
        '-----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV32.Device.UserAuth.CUserInfoCollection
            ' The result is always a new collection, so entries keep the order of sourceList, and
            ' an empty sourceList gives an empty collection; a Nothing sourceList makes the For
            ' Each throw.
            Dim intoCollection As New DataObjectV32.Device.UserAuth.CUserInfoCollection

            '要素数ループ
            For Each infoSource As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V32 entry for each
                ' record; a Nothing entry in sourceList comes back from ConvertItem as Nothing and
                ' is passed to Add as such.
                intoCollection.Add(ConvertItem(infoSource, Nothing, oAppOption))
            Next

            Return intoCollection
        End Function

        '-----------------------------------------------------------------------------
        ' 機能：コレクションを既存のコレクションに追加
        '
        ' 引数：sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection　：変換元
        '       destList As DataObjectV32.Device.UserAuth.CUserInfoCollection     ：書き込み先
        '       intStartIndex As Integer                                        : 開始インデックス
        '       oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption    : AppOption
        '
        ' 戻値：Integer;  処理した数
        '
        ' 備考：
        '-----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV32.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim intRet As Integer

            ' Holds the destList indexes whose entries are flagged Appended or Deleted, in
            ' ascending order; these are the only slots the second loop may overwrite.
            Dim intMagArray As Integer() = Nothing
            Dim intCount As Integer
            intCount = 0

            ' Counts slots used so far; it is both the index into intMagArray and the value
            ' returned.
            Dim intWork As Integer = 0
            Dim source As DataObjectV50.Device.UserAuth.CUserInfo

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is beyond the last index
                ' of destList, so at least one entry from intStartIndex on is needed.
                If intStartIndex < .Count Then
                    ' Example: five entries, intStartIndex 1, flags at 1..4 of Appended, another
                    ' flag, Deleted, Appended collect the indexes {1, 3, 4}, so intCount ends at
                    ' 3.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted

                            Case Else
                                ' Entries with any other flag are never written to by this method.
                                Continue For
                        End Select

                        ' The array grows by one element per matching slot; Preserve keeps the
                        ' indexes already stored.
                        ReDim Preserve intMagArray(intCount)
                        intMagArray(intCount) = i
                        intCount += 1
                    Next

                    ' With no free slot the source list is not read at all and 0 is returned.
                    If intCount > 0 Then

                        ' Source entries flagged A, C or D each take the next free slot in order,
                        ' and entries with any other flag are skipped without using a slot. Such
                        ' entries past the last free slot are left out.
                        For Each source In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted


                                    ' Checked before the write, so the loop stops at the first
                                    ' qualifying source entry that has no slot left; with slots
                                    ' {1, 3, 4} and four qualifying sources, the fourth stops the
                                    ' loop and 3 is returned.
                                    If intWork >= intCount Then Exit For
                                    ' The existing V32 object at that index is passed as dest, so
                                    ' ConvertItem changes it in place and its return value is not
                                    ' needed; destList itself is never reassigned, even though it
                                    ' is passed ByRef.
                                    ConvertItem(source, .Item(intMagArray(intWork)), oAppOption)
                                    intWork += 1
                            End Select
                        Next
                    End If
                End If

            End With

            ' The return value is the number of destList entries overwritten, which is at most
            ' intCount.
            intRet = intWork

            Return intRet
        End Function

        '-----------------------------------------------------------------------------
        ' 機能：要素を変換・書き込み
        '
        ' 引数：source As DataObjectV50.Device.UserAuth.CUserInfo       : 変換元
        '       dest As DataObjectV32.Device.UserAuth.CUserInfo         : 書き込み先(Nothingを指定するとDataObjectV32.Device.UserAuth.CUserInfoを生成して返す）
        '       oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption    : AppOption
        '
        ' 戻値：DataObjectV32.Device.UserAuth.CUserInfo     : 変換された情報
        '
        ' 備考：
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV32.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV32.Device.UserAuth.CUserInfo
            Dim iRefNo As Integer
            Dim referLicenceGroup As DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup

            ' A Nothing source gives Nothing and leaves dest untouched.
            If source Is Nothing Then
                ConvertItem = Nothing
            Else
                ' When dest is given, its existing object is updated, and the caller sees the
                ' changes through the shared reference even though dest is ByVal.
                If dest Is Nothing Then
                    dest = New DataObjectV32.Device.UserAuth.CUserInfo
                End If

                With dest
                    ' The V32 setting is always rebuilt from scratch because Nothing is passed as
                    ' its dest, replacing whatever AuthUserSetting dest held;
                    ' source.AuthUserSetting must not be Nothing, since ConvertAuthUserSetting
                    ' reads it without a check. This call must come before the card data and
                    ' refer-licence steps below, which write into the new object and would
                    ' otherwise be lost.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                    If Not source.UserAuthData Is Nothing Then
                        ' Values go into the UserAuthData object dest already holds; none is
                        ' created here.
                        With .UserAuthData
                            ' Only card authentication with a Felica or Mifare card is copied; for
                            ' any other method or card type, dest's UserAuthData and card data
                            ' keep their previous values.
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType

                                        ' Written here rather than in ConvertAuthUserSetting, so
                                        ' card data reaches V32 only when the card check above
                                        ' passes.
                                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                End Select
                            End If
                        End With
                    End If

                    ' When the source has no AuthCounter, dest keeps its own counters.
                    If Not source.AuthCounter Is Nothing Then
                        ' A new counter object replaces dest's, so counters from an earlier
                        ' conversion into the same dest are not merged.
                        .AuthCounter = New DataObjectV32.Device.UserAuth.Parameter.CAuthCounter
                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType
                            Dim i As Integer
                            i = 0
                            ' Each of the five lists is rebuilt from the source list of the same
                            ' name, keeping item order, and each item is converted into a new V32
                            ' object; all five source lists must be non-Nothing when AuthCounter
                            ' is present.
                            .TotalCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                            Next
                            .CopyCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                            Next
                            .PrintCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                            Next
                            .ScanFaxCounterList = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                            Next
                            .TotalSizeCounterList = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                            Next
                        End With

                    End If

                    'V32ではReferLicenceを参照可能な台数はデフォルトで20台まで
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' Only the level setting is copied from the source; the refer group
                        ' settings below are built without reading the source.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Adds 20 groups whose ReferGroupNo values run from "1" to "20"; they go
                        ' into the AuthUserSetting created at the top of this method, not onto any
                        ' list dest held before.
                        For iRefNo = 1 To 20
                            referLicenceGroup = New DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            referLicenceGroup.ReferGroupNo = iRefNo.ToString()
                            .ReferGroupList.Add(referLicenceGroup)
                        Next
                    End With

                    '共通情報変換
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                    ' Copied as is, without conversion.
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With

                ' Returns the same object that was passed in, or the new one when dest was
                ' Nothing.
                ConvertItem = dest
            End If

        End Function

        '-----------------------------------------------------------------------------
        ' 機能：AuthUserSetting 変換・書き込み
        '
        ' 引数：source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting       : 変換元
        '       dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting         : 書き込み先(Nothingを指定するとDataObjectV32.Device.UserAuth.Parameter.CAuthUserSettingを生成して返す）
        '       oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption    : AppOption
        '
        ' 戻値：DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting     : 変換された情報
        '
        ' 備考：
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable gets the created object back in it as
            ' well as in the return value; ConvertItem passes the literal Nothing, so for it only
            ' the return value carries the result.
            If dest Is Nothing Then
                dest = New DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' No check is made on source or its nested objects; a Nothing sub-object such as
                ' TotalPrint or FunctionLimit raises an exception at its first read.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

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

                ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend
                ' are copied here but overwritten further down from the string-valued fields; only
                ' IsEnableBox and IsEnableScanToUsb keep the copied value.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Each of the five blocks below maps a V50 string to a V32 Boolean the same
                    ' way: "All" gives True, "BlackOnly" gives the value of
                    ' oAppOption.BulkFunctionConvertBluckOnlyIsTrue, and any other value gives
                    ' False. Example: EnableCopy2 = "BlackOnly" yields IsEnableCopy = False when
                    ' the option is False and True when it is True.
                    With source.FunctionLimit
                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- START
                        '          Print(V50) → IsEnablePrint(V32)
                        If .EnablePrint2 = "BlackOnly" Then
                            ' oAppOption is read only in this branch, so it may be Nothing as long
                            ' as no field equals "BlackOnly".
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ' Exact string comparison; a value differing from "All" or "BlackOnly" in
                        ' any way falls through to False.
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- E N D

                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- START
                        '          PrintSend(V50) → IsEnablePrintSend(V32)
                        If .EnablePrintSend2 = "BlackOnly" Then
                            ' Same rule as the print mapping above, applied to print-send.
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
                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- E N D

                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- START
                        '          Copy(V50) → IsEnableCopy(V32)
                        If .EnableCopy2 = "BlackOnly" Then
                            ' Same rule, applied to copy.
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
                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- E N D

                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- START
                        '          Scan(V50) → IsEnableScan(V32)
                        If .EnableScan2 = "BlackOnly" Then
                            ' Same rule, applied to scan.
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
                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- E N D

                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- START
                        '          FaxSend(V50) → IsEnableFaxSend(V32)
                        If .EnableFaxSend2 = "BlackOnly" Then
                            ' Same rule, applied to fax send.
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
                        '2009/11/26 AppOption.BulkFunctionConvertBluckOnlyIsTrueの判定追加 ---- E N D
                    End With

                    ' These three are set to True for every user regardless of source, so the
                    ' IsSend and IsPrint values copied from the source earlier in this method
                    ' never survive.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' V32 object receives both.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' Returns the same instance that dest now refers to.
            Return dest
        End Function

        '-----------------------------------------------------------------------------
        ' 機能：CTypeCounter 変換・書き込み
        '
        ' 引数：source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter       : 変換元
        '       dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter         : 書き込み先(Nothingを指定するとDataObjectV32.Device.UserAuth.Parameter.CTypeCounterを生成して返す）
        '
        ' 戻値：DataObjectV32.Device.UserAuth.Parameter.CTypeCounter     : 変換された情報
        '
        ' 備考：
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            ' Mirrors ConvertAuthUserSetting: a Nothing dest is replaced by a new counter, which
            ' the caller gets through the return value and, when passing a variable, through dest.
            If dest Is Nothing Then
                dest = New DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Copies the counter type and its count unchanged; source must not be Nothing.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------------
        ' 機能：CSizeCounter 変換・書き込み
        '
        ' 引数：source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter       : 変換元
        '       dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter         : 書き込み先(Nothingを指定するとDataObjectV32.Device.UserAuth.Parameter.CSizeCounterを生成して返す）
        '
        ' 戻値：DataObjectV32.Device.UserAuth.Parameter.CSizeCounter     : 変換された情報
        '
        ' 備考：
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            ' A Nothing dest is replaced by a new size counter in the same way as in
            ' ConvertTypeCounter.
            If dest Is Nothing Then
                dest = New DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            End If

            ' Copies the size code and its count unchanged; source must not be Nothing.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
