' Converts V74 user-authentication user records into V401 user records. CreateCollection builds a
' new list by converting every source item into a fresh object. MoveCollection instead writes
' source items over existing destination entries that are Appended or Registered, from a start
' index onward. Both rely on ConvertItem, which passes settings to ConvertAuthUserSetting and
' counters to ConvertTypeCounter and ConvertSizeCounter. The application option is passed down
' only to decide how "BlackOnly" function permissions become booleans; all members are Shared and
' keep no state between calls.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace V74toV401.UserAuth
    ''' <summary>
    ''' ユーザー認証 ユーザー情報 クラス(V74->V401変換)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region " 公開関数 "

        ''' <summary>
        ''' 一覧作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection( _
            ByVal sourceList As V74.UserAuth.CUserInfoCollection _
            , ByVal oAppOption As CAppOption _
            ) As CUserInfoCollection

            ' Each call returns a new collection, so the result never shares a list with any
            ' earlier call.
            Dim oDestList As New CUserInfoCollection

            For Each oSource As V74.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest puts ConvertItem in new mode, so every element gets its
                ' own object; a Nothing source element converts to Nothing, and that result is
                ' still passed to Add.
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next

            Return oDestList

        End Function

        ''' <summary>
        ''' 一覧転送(一覧受渡)
        ''' </summary>
        ''' <param name="sourceList">変換元一覧</param>
        ''' <param name="destList">変換先一覧</param>
        ''' <param name="intStartIndex">変換先一覧の開始位置</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>挿入・または変換を行った件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
            ByVal sourceList As V74.UserAuth.CUserInfoCollection _
            , ByRef destList As CUserInfoCollection _
            , ByVal intStartIndex As Integer _
            , ByVal oAppOption As CAppOption _
            ) As Integer

            '利用可能インデックス
            Dim intEnableIndex() As Integer = Nothing
            ' intEnableIndex grows by one with ReDim Preserve on each hit, and this count is its
            ' valid length; it stays Nothing when no slot qualifies.
            Dim intEnableIndexCount As Integer = 0
            '取得件数
            Dim intGetCount As Integer = 0

            '変換先データのインデックスをチェック
            If (intStartIndex <= destList.Count - 1) Then
                ' Collects the destination slots that may be overwritten, in ascending order; e.g.
                ' with 5 entries, start 2, and entries 2 and 4 Appended or Registered but entry 3
                ' some other flag, the slots are {2, 4}.
                For i As Integer = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case V401.Common.CEnumDefine.EEditFlag.Appended, V401.Common.CEnumDefine.EEditFlag.Registered
                            ReDim Preserve intEnableIndex(intEnableIndexCount)
                            intEnableIndex(intEnableIndexCount) = i
                            intEnableIndexCount = intEnableIndexCount + 1
                        Case Else
                            'none
                    End Select
                Next

                ' If the start index is past the end or no slot qualifies, nothing is converted
                ' and 0 is returned.
                If (intEnableIndexCount > 0) Then
                    '変換
                    For Each oSource As V74.UserAuth.CUserInfo In sourceList
                        ' Only Appended, Registered or Modified source items use up a slot; other
                        ' source items are skipped and do not advance intGetCount.
                        Select Case oSource.EditFlag
                            Case V74.Common.CEnumDefine.EEditFlag.Appended, V74.Common.CEnumDefine.EEditFlag.Registered, V74.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every usable slot is filled; e.g. with slots {2, 4}
                                ' and three qualifying source items, the third is ignored and 2 is
                                ' returned.
                                If intGetCount >= intEnableIndexCount Then Exit For
                                ' The existing destination object is filled in place (overwrite
                                ' mode), so the return value is not needed; slots are paired with
                                ' qualifying sources in order.
                                ConvertItem(oSource, destList.Item(intEnableIndex(intGetCount)), oAppOption)
                                intGetCount = intGetCount + 1
                            Case Else
                                'none
                        End Select
                    Next
                End If

            End If

            ' This is the number of destination entries that were overwritten, never more than the
            ' number of usable slots.
            Return intGetCount

        End Function

        ''' <summary>
        ''' データ変換
        ''' </summary>
        ''' <param name="source">入力データ</param>
        ''' <param name="dest">出力データ(非Null:上書き モード、Null:新規 モード)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>出力データ</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
            ByVal source As V74.UserAuth.CUserInfo _
            , ByVal dest As CUserInfo _
            , ByVal oAppOption As CAppOption _
            ) As CUserInfo

            ' A Nothing source yields Nothing in both modes, and a given dest is left untouched.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' Only new mode creates the object; in overwrite mode the caller's instance is changed
            ' directly.
            If (dest Is Nothing) Then
                dest = New CUserInfo
            End If

            With dest

                ' Passing Nothing makes a new settings object every time, so in overwrite mode the
                ' previous AuthUserSetting is replaced rather than updated.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If (source.UserAuthData IsNot Nothing) Then

                    With .UserAuthData
                        ' Card data is copied only when the source method is exactly "CardAuth", a
                        ' case-sensitive match; for any other method the dest UserAuthData keeps
                        ' its current values. This block relies on dest.UserAuthData already being
                        ' non-Nothing.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The inner With targets UserAuthData, so the settings object built
                            ' above is reached through dest explicitly to copy its card data as
                            ' well.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If

                ' When the source has no counter, dest keeps whatever AuthCounter it already had;
                ' otherwise the counter and all five lists are rebuilt from scratch.
                If (source.AuthCounter IsNot Nothing) Then

                    .AuthCounter = New CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' One loop variable is reused; each For resets it, and an empty source
                        ' list skips its loop and leaves an empty collection.
                        Dim i As Integer = 0

                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each counter is converted in new mode, so the V401 lists hold new
                            ' CTypeCounter objects rather than the V74 ones.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                ' PSAの機能に読み込み元機では設定できない項目の値を読込んだの値を仮置きする
                Dim userReferLevelSetting As CUserReferLevelSetting = .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' These values are taken from the source settings, separately from the conversion
                ' done at the start of this method.
                userReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                userReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                Dim userReferGroupSetting As CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim userReferLicenceGroup As CUserReferLicenceGroup
                ' Twenty groups numbered "1" to "20" are appended as strings, whatever the source
                ' holds; they are added after any entries the list already contains.
                For i As Integer = 1 To 20
                    userReferLicenceGroup = New CUserReferLicenceGroup
                    userReferLicenceGroup.ReferGroupNo = i.ToString
                    userReferGroupSetting.ReferGroupList.Add(userReferLicenceGroup)
                Next

                ' The V74 edit flag is mapped to the V401 enum through the shared helper rather
                ' than cast.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

#End Region

#Region " 関数 "

        ''' <summary>
        ''' ユーザー認証 ユーザー設定 クラス変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting( _
            ByVal source As V74.UserAuth.Parameter.CAuthUserSetting _
            , ByRef dest As CAuthUserSetting _
            , ByVal oAppOption As CAppOption _
            ) As CAuthUserSetting

            ' dest is ByRef, so a caller's variable receives the new object; ConvertItem passes a
            ' literal Nothing and uses only the return value.
            If (dest Is Nothing) Then
                dest = New CAuthUserSetting
            End If

            With dest

                ' Identity, address, password and tracking fields are copied value for value;
                ' Password is copied whatever OverWritePassword says.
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

                ' Assigns through nested objects on dest, so a CAuthUserSetting is expected to
                ' create TotalPrint and the other sub-objects itself.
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

                ' These plain copies are provisional: Print, Scan, PrintSend, Copy and FaxSend are
                ' overwritten below, and only Box, AddressManualInput and ScanToUsb keep the
                ' copied value.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With
                ' Each bulk setting string maps to a boolean: "All" gives True, "BlackOnly"
                ' follows the application option, and any other text, empty included, gives False;
                ' e.g. EnablePrint2 = "BlackOnly" with the option False makes IsEnablePrint False
                ' even if the source IsEnablePrint was True.
                With source.FunctionLimit
                    '#15728 extended mode 
                    '#EN312 extended mode invalid
                    ' 一括変更機能印刷可否の変換（黒のみ対応可否の反映）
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

                    ' 一括変更機能プリント送信可否の変換（黒のみ対応可否の反映）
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

                    ' 一括変更機能コピー可否の変換（黒のみ対応可否の反映）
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

                    ' 一括変更機能ScanTo可否の変換（黒のみ対応可否の反映）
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

                    ' 一括変更機能Fax送信可否の変換（黒のみ対応可否の反映）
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

                    ' #13738
                    '変換元にない(0固定だったから)がイメージングでは使用するため1固定
                    dest.ColorSend.IsSend = True
                    ' These forced values replace what the BwPrint, ColorPrint and ColorSend
                    ' blocks copied above, so the source's values for these flags never reach
                    ' dest.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True

                End With

                ' Both limit pairs are copied: IsLimitOn with Limit, and LimitOn with LimitValue.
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
        ''' カウンタ保持クラス変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter( _
            ByVal source As V74.UserAuth.Parameter.CTypeCounter _
            , ByRef dest As CTypeCounter _
            ) As CTypeCounter

            ' Reuses a given counter object, otherwise makes one; ConvertItem always passes
            ' Nothing, so each call yields a new object.
            If (dest Is Nothing) Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズカウンタ保持クラス変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter( _
            ByVal source As V74.UserAuth.Parameter.CSizeCounter _
            , ByRef dest As CSizeCounter _
            ) As CSizeCounter

            ' Works like ConvertTypeCounter but keys the count by size code; a given dest is
            ' overwritten and also returned.
            If (dest Is Nothing) Then
                dest = New CSizeCounter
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
