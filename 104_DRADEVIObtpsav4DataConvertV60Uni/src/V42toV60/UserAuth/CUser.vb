' Converts user-authentication records from V42 data objects into V60 ones. CreateCollection
' builds a fresh V60 collection. MoveCollection instead writes converted source users into
' existing destination rows flagged Appended or Deleted. Both hand each user to ConvertItem, which
' fills the user's setting through ConvertAuthUserSetting, copies card data and counters, and
' builds counter entries with ConvertTypeCounter and ConvertSizeCounter. Each converter creates
' its own target when given Nothing, so the same code both builds new rows and overwrites existing
' ones.
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V42toV60.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V42toV60.UserAuth
	''' <summary>
	''' 現V60のUserWrapperにV42のデータを代入します。
	''' </summary>
	Public Class CUser

        ''' <summary>
        ''' 現V60のUserWrapperListにV42のデータを代入します。
        ''' </summary>
        ''' <param name="sourceList">着元</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <remarks>V50が登場するまでの変更履歴</remarks>
        ''' <history>
        '''     [説明]  V21新規作成
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As V42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As V60.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection with one entry per source entry, in source
            ' order; an empty source gives an empty collection.
            Dim destList As New V60.Device.UserAuth.CUserInfoCollection
            For Each value As V42.Device.UserAuth.CUserInfo In sourceList

                ' Passing Nothing as the target makes ConvertItem create a new V60 user; a Nothing
                ' source entry converts to Nothing and is passed to Add as is.
                destList.Add(ConvertItem(value, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 現V60のUserWrapperListにV42のデータを代入します。
        ''' </summary>
        ''' <param name="sourceList">着元</param>
        ''' <param name="destList">着先のコレクション（全ての行）</param>
        ''' <param name="intStartIndex">着先の開始行</param>
        ''' <param name="oAppOption">オプション情報</param>
        ''' <returns>erAadrBook：新たに追加された数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As V42.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As V60.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            '追加フラグの行番号
            Dim intAddCheck As Integer() = Nothing

            '追加行数
            Dim intAddCnt As Integer = 0

            '戻り値(追加された数)
            Dim intAddRet As Integer = 0

            ' Rows are reused unless intStartIndex lies past the last index, that is, with at
            ' least one row from intStartIndex on. Otherwise nothing is touched and 0 is
            ' returned.
            If (intStartIndex <= destList.Count - 1) Then

                '追加フラグの行データを検索
                '新たにデータの追加が可能か調べる
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only rows marked Appended or Deleted count as free slots that may be
                    ' overwritten; every other row is skipped and kept as it is.
                    Select Case destList(i).EditFlag

                        Case V60.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             V60.Device.Common.CEnumDefine.EEditFlag.Deleted

                        Case Else
                            Continue For
                    End Select

                    '追加フラグの行を記憶
                    ReDim Preserve intAddCheck(intAddCnt)
                    ' intAddCheck grows by one element per free row, so it lists free row indices
                    ' in ascending order; for example, with five rows, intStartIndex 2 and rows 2
                    ' and 4 free, it becomes {2, 4} and intAddCnt becomes 2.
                    intAddCheck(intAddCnt) = i
                    intAddCnt += 1
                Next

                '追加フラグがあるならのデータのコピー実施
                If (0 < intAddCnt) Then

                    '着元ループ開始
                    For Each tmpDeviceUser As V42.Device.UserAuth.CUserInfo In sourceList

                        ' Only source users flagged Registered, Modified or Deleted are carried
                        ' over; users with other flags are neither converted nor given a free row.
                        Select Case tmpDeviceUser.EditFlag

                            Case V42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 V42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 V42.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' The check runs before conversion, so the loop stops once every
                                ' free row is filled: with free rows {2, 4} and three qualifying
                                ' source users, the first two land in rows 2 and 4 and the third
                                ' ends the loop.
                                If (intAddCnt <= intAddRet) Then Exit For
                                ' The existing destination row is passed as the target, so
                                ' ConvertItem sets fields on that row object instead of replacing
                                ' the entry in destList.
                                ConvertItem(tmpDeviceUser, destList(intAddCheck(intAddRet)), oAppOption)

                                intAddRet = intAddRet + 1

                            Case Else

                        End Select
                    Next
                End If
            End If

            ' The return value counts destination rows actually written and is never more than the
            ' number of free rows found; destList keeps its length, because rows are only reused
            ' and never added.
            Return intAddRet

        End Function

		''' <summary>
		''' 現V60のDeviceUserWrapperにV42のデータを代入します。
		''' </summary>
		Public Shared Function ConvertItem( _
            ByVal source As V42.Device.UserAuth.CUserInfo, _
            ByVal dest As V60.Device.UserAuth.CUserInfo, _
            ByVal oAppOption As CAppOption) As V60.Device.UserAuth.CUserInfo

			' A missing source yields Nothing and leaves any given dest untouched.
			If source Is Nothing Then Return Nothing

			' dest is ByVal, so a user created here reaches the caller only through the return
			' value.
			If dest Is Nothing Then
				dest = New V60.Device.UserAuth.CUserInfo
			End If

			With dest

				' AuthUserSetting is always replaced by a new object built from the source,
				' because ConvertAuthUserSetting gets Nothing as its target;
				' source.AuthUserSetting is read without a check, so it must be set.
				.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card fields are copied only when the source method equals "CardAuth";
                        ' for any other method the destination's existing user-auth data stays as
                        ' it was.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must come after the AuthUserSetting assignment above; done
                            ' earlier, the card data would be lost when that setting is replaced.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' The counter is replaced only when the source has one.
                If Not source.AuthCounter Is Nothing Then
                    ' A fresh counter replaces any counter the destination held, so old entries
                    ' never mix with converted ones.
                    .AuthCounter = New V60.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intLoop As Integer

                        intLoop = 0
                        ' Each counter list is rebuilt the same way: a new collection, then one
                        ' converted entry per source entry in order, each a new object because the
                        ' converter gets Nothing as its target; an empty source list gives an
                        ' empty list.
                        .TotalCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                        Next

                        .CopyCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                        Next

                        .PrintCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                        Next

                        .ScanFaxCounterList = New V60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                           .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, which copies a size code
                        ' instead of a counter type.
                        .TotalSizeCounterList = New V60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                        Next

                    End With

                End If

                '閲覧制限レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This runs on the AuthUserSetting created above, because
                    ' ConvertAuthUserSetting does not copy the refer-level values itself.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                Dim userREferLicenceGroup As V60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                '閲覧制限グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim intIdx As Integer
                    ' Twenty group entries numbered "1" to "20" are appended to the new setting's
                    ' group list; none of their values come from the source.
                    For intIdx = 1 To 20
                        userREferLicenceGroup = New V60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userREferLicenceGroup.ReferGroupNo = intIdx.ToString()
                        .ReferGroupList.Add(userREferLicenceGroup)
                    Next

                End With

                '======================================================================================================================
                '定型的に代入するもの
                '======================================================================================================================

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag above is mapped through CCommon.GetEditFlag, while the
                ' counter-clear flag is copied unchanged.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

			' The returned object is the given dest when one was passed, otherwise the one created
			' above.
			Return dest

		End Function

        ''' <summary>
        ''' source must not be Nothing, since its fields are read without a check; dest is ByRef, so
        ''' when it is Nothing the new setting created here is also stored in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As V60.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New V60.Device.UserAuth.Parameter.CAuthUserSetting
            End If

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
                ' SynchronizedTrack is derived from the track name just copied: a name such as
                ' "Sales" gives "On", while an empty or Nothing name gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then

                    .SynchronizedTrack = "On"
                Else

                    .SynchronizedTrack = "Off"
                End If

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

                    'プリント
                    If (source.FunctionLimit.IsEnablePrint) Then
                        ' Each allowed function becomes a three-state string chosen by the option:
                        ' true with BulkFunctionConvertTrueIsColor gives "All", true without it
                        ' gives "BlackOnly", and false gives "Off" whatever the option says. The
                        ' same rule applies to print-send, scan, copy and fax send below.
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then

                            .EnablePrint2 = "All"
                        Else

                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    'プリント
                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        ' This block maps print-send, not print.
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then

                            .EnablePrintSend2 = "All"
                        Else

                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    'スキャン
                    If (source.FunctionLimit.IsEnableScan) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then

                            .EnableScan2 = "All"
                        Else

                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    'コピー
                    If (source.FunctionLimit.IsEnableCopy) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then

                            .EnableCopy2 = "All"
                        Else

                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    'Fax
                    If (source.FunctionLimit.IsEnableFaxSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then

                            .EnableFaxSend2 = "All"
                        Else

                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' The limit blocks below copy each value unchanged; only the function-limit
                ' strings above are derived.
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

                'ログイン可能な登録ボックスの数
                '全ての登録ボックス
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they stand, with no conversion between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            ' This is the same object that the caller's dest now refers to.
            Return dest

        End Function


        ''' <summary>
        ''' dest is ByRef: when it is Nothing, the new counter created here is also written back to
        ''' the caller's variable; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V60.Device.UserAuth.Parameter.CTypeCounter) As V60.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New V60.Device.UserAuth.Parameter.CTypeCounter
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
        Public Shared Function ConvertSizeCounter(ByVal source As V42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V60.Device.UserAuth.Parameter.CSizeCounter) As V60.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V60.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest

        End Function

	End Class

End Namespace
