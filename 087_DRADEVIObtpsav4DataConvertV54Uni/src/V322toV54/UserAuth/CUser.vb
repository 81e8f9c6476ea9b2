' Converts user records of the V322 user-auth model into the V54 model, either by building a new
' V54 collection or by overwriting selected entries of an existing one. CreateCollection and
' MoveCollection pass each source record to ConvertItem. ConvertItem copies the user setting
' through ConvertAuthUserSetting and the authentication data directly, and rebuilds the counters
' through ConvertTypeCounter and ConvertSizeCounter. The application option travels unchanged from
' the collection methods down to ConvertAuthUserSetting, where its colour flag decides how each
' enabled function maps to a V54 three-state value. All members are Shared and keep no state
' between calls; the aliases below name the V322 and V54 user types.
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV54.Common
Imports CControlData = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
Imports CCollection = DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection
Imports CControlDataV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfo
Imports CCollectionV54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.CUserInfoCollection
Imports psaCommon = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV54.UserAuth
    ''' <summary>
    ''' CUser変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換前のCollectionVオブジェクト</param>
        ''' <param name="oAppOption">アプリケーション情報</param>
        ''' <returns>変換後のCollectionVオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CCollection, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CCollectionV54
            ' One item is added per source item, in source order. A Nothing item becomes the
            ' Nothing returned by ConvertItem, so the result always has as many items as
            ' sourceList.
            Dim destList As New CCollectionV54 '変換後のList
            Dim oItem As CControlData
            For Each oItem In sourceList
                destList.Add(ConvertItem(oItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクションの変換(列挙用)
        ''' </summary>
        ''' <param name="sourceList">変換前のCollectionVオブジェクト</param>
        ''' <param name="destList">変換後のCollectionVオブジェクト</param>
        ''' <param name="intStartIndex">変換後の変換開始index</param>
        ''' <param name="oAppOption">アプリケーション情報</param>
        ''' <returns>変換後のCollectionVオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CCollection, _
                                        ByRef destList As CCollectionV54, _
                                        ByVal intStartIndex As Integer, _
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim index As Integer
            Dim intCnt As Integer = 0
            ' Positions in destList that may be overwritten, collected in ascending order. It
            ' stays unassigned when no entry qualifies, so it is read only when intCnt is above
            ' zero.
            Dim intConvertSource() As Integer
            Dim intConvertDest As Integer = 0
            Dim oItem As CControlData
            '変換先一覧の変換開始以降で変換元との対応関係を作る
            With destList
                ' The pairing runs only when at least one entry remains from intStartIndex
                ' onward. Otherwise nothing is converted and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    '変換後の０番目は必ず変換されるので変換しないケースは１以降が対象
                    For index = intStartIndex To .Count - 1
                        ' Only destination entries flagged Appended or Modified become targets.
                        ' The empty Case branches fall through to the collection step, while any
                        ' other flag skips the entry. Example: with five entries, intStartIndex 1
                        ' and flags Modified, Deleted, Appended, Registered at positions 1 to 4,
                        ' the collected positions are {1, 3} and intCnt is 2.
                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intConvertSource(intCnt)
                        intConvertSource(intCnt) = index
                        intCnt += 1
                    Next
                    If intCnt > 0 Then
                        '一覧を変換
                        For Each oItem In sourceList
                            ' Source records flagged Registered or Deleted are paired, in order,
                            ' with the collected positions. Records with other flags use up no
                            ' position.
                            Select Case oItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Ends the pass once every collected position is filled. In
                                    ' the example, a third qualifying source record stops the loop
                                    ' and 2 is returned.
                                    If intConvertDest >= intCnt Then Exit For
                                    ' The existing destination entry is passed in, so ConvertItem
                                    ' updates that object in place, and the returned reference is
                                    ' discarded.
                                    ConvertItem(oItem, .Item(intConvertSource(intConvertDest)), oAppOption)
                                    intConvertDest += 1
                            End Select
                        Next
                    End If
                End If
            End With
            '処理し終えた項目数を返す
            Return intConvertDest
        End Function

        ''' <summary>
        ''' アイテムの変換
        ''' </summary>
        ''' <param name="source">変換前のCControlDataオブジェクト</param>
        ''' <param name="dest">変換後のCControlDataオブジェクト</param>
        ''' <param name="oAppOption">アプリケーション情報</param>
        ''' <returns>変換後のCControlDataオブジェクト</returns>
        ''' <remarks>
        ''' 同一の項目を変換して返します。
        ''' データ構造が異なっている場合は別途、クラスを追加して下さい。
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As CControlData, ByVal dest As CControlDataV54, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CControlDataV54
            '変換先が無ければ作成
            If source Is Nothing Then Return Nothing
            ' A supplied dest keeps any field this method does not overwrite.
            If dest Is Nothing Then dest = New CControlDataV54
            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' A new setting object replaces dest's AuthUserSetting whenever the source has
                    ' one. When the source has none, dest's existing setting is kept and is still
                    ' written to further down.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object dest already holds; none is created
                    ' here, so it must exist.
                    With .UserAuthData
                        ' For biometric authentication, none of the authentication data is copied,
                        ' so dest keeps its current values, including the card data on
                        ' AuthUserSetting.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data sits on AuthUserSetting, but it is copied only together
                            ' with non-biometric authentication data. It reads the source setting
                            ' and writes into the setting assigned above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                'AuthCounter
                If (Not (source.AuthCounter) Is Nothing) Then
                    ' When the source has a counter, a new object replaces dest's, and each of the
                    ' five lists is rebuilt from empty in source order. Without one, dest's
                    ' counter is left as it was.
                    dest.AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()
                    With dest.AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intRowIndex As Integer = 0
                        '認証ユーザーカウンタ情報
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intRowIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intRowIndex), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intRowIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intRowIndex), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intRowIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intRowIndex), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For intRowIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intRowIndex), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For intRowIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intRowIndex), Nothing))
                        Next
                    End With
                End If
                '参照可能レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '参照可能グループNo
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oReferGroup As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim i As Integer
                    ' Fills the group list with 20 groups numbered "1" to "20" as strings, without
                    ' reading any group data from the source. Entries are appended to whatever the
                    ' list already holds.
                    For i = 1 To 20
                        oReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        oReferGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oReferGroup)
                    Next
                End With
                ' The V322 edit flag is translated to the V54 enum by CCommon.GetEditFlag rather
                ' than copied directly.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV54.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ユーザー情報設定を変換する
        ''' </summary>
        ''' <param name="source">取得したデータオブジェクト</param>
        ''' <param name="dest">設定用データオブジェクト（Nothingの場合は新規にCUserAuthSettingオブジェクトを作成）</param>
        ''' <param name="oAppOption">アプリケーション情報</param>
        ''' <returns>変換後のCAuthUserSettingオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
            '変換先が無ければ作成
            If dest Is Nothing Then
                ' dest is ByRef, so an object created here also reaches the caller's variable.
                ' FunctionLimit, TotalPrint and the other sub-objects are used as found on dest.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Derived from the track name just copied: any non-empty name gives "On", and
                ' Nothing or an empty string gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The V322 boolean permissions are copied as they are, and the V54 three-state
                ' values below are derived from the same source flags.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each three-state value follows one rule. A disabled function gives "Off"; an
                    ' enabled one gives "All" when BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise. For example, IsEnablePrint True with that option
                    ' False yields "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print-send, scan, copy and fax send below use the same mapping as print,
                    ' each from its own source flag.
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' Limits and their on/off switches are copied field by field, with no range checks
                ' or conversion.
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
        ''' Copies only the counter type and count. dest is ByRef, so a counter created here for a
        ''' Nothing dest is handed back both through the argument and as the result.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies only the size code and count. A counter created for a Nothing dest is also
        ''' returned through the ByRef argument.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
             ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
