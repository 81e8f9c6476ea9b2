' Converts V41 user authentication records into V422 objects one field at a time. CreateCollection
' builds a new collection by converting every source entry. MoveCollection writes source entries
' into existing destination entries, pairing them in order, and only entries flagged Appended or
' Modified on both sides take part. ConvertItem builds one user record and relies on
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter; each of these creates its
' destination object when it is given Nothing. Edit flags are translated through
' Common.CCommon.GetEditFlag instead of being copied as they are.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace V41toV422.UserAuth

    ''' <summary>
    ''' CUser.vb
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

#Region "Methods"

        ''' <summary>
        ''' DataObjectからデータオブジェクトを作成します。
        ''' </summary>
        ''' <param name="sourceList">DataObjectV41</param>
        ''' <returns>DataObjectV422</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection) As DataObjectV422.Device.UserAuth.CUserInfoCollection

            ' The result is always a fresh collection, because each entry is converted with a
            ' Nothing destination. An empty source gives an empty collection. A Nothing entry in
            ' the source adds a Nothing element, because ConvertItem returns Nothing for it. A
            ' null sourceList makes For Each throw.
            Dim destList As New DataObjectV422.Device.UserAuth.CUserInfoCollection

            For Each source As DataObjectV41.Device.UserAuth.CUserInfo In sourceList

                destList.Add(ConvertItem(source, Nothing))

            Next source

            Return destList

        End Function

        ''' <summary>
        ''' コレクションの値を移し変えます。
        ''' </summary>
        ''' <param name="sourceList">DataObjectV41</param>
        ''' <param name="destList">DataObjectV422</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>反映されたデータ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            ' intIndex ends up as the number of eligible destination slots. aryDestIndex(i) holds
            ' the position in destList of the i-th slot.
            Dim intIndex As Integer = 0
            Dim intMovedCount As Integer = 0
            Dim aryDestIndex() As Integer = Nothing
            Dim intReturnMovedCount As Integer
            Dim intTmpIndex As Integer

            With destList

                ' Returns 0 with nothing moved unless at least one destination item lies at or
                ' after intStartIndex. For example, with 5 items a start index of 5 or more moves
                ' nothing.
                If intStartIndex >= .Count Then
                    Return intReturnMovedCount
                End If

                '追加か?編集か?判定するためのインデックスを設定する
                For intTmpIndex = intStartIndex To (.Count - 1)
                    'コピー先が"追加"・"編集"なら移動元情報を設定する
                    Select Case .Item(intTmpIndex).EditFlag
                        ' Only destination items already marked Appended or Modified may be
                        ' overwritten; all other items are left as they are.
                        Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one for each match. For example, with a start
                            ' index of 1 and items 2 and 4 flagged, aryDestIndex becomes {2, 4}
                            ' and intIndex becomes 2.
                            ReDim Preserve aryDestIndex(intIndex)
                            aryDestIndex(intIndex) = intTmpIndex
                            intIndex = intIndex + 1
                        Case Else
                            'Do Nothing
                    End Select
                Next
                '追加・編集先がある?
                If intIndex > 0 Then
                    '結果セット
                    For Each source As DataObjectV41.Device.UserAuth.CUserInfo In sourceList
                        ' The i-th source flagged Appended or Modified fills aryDestIndex(i). With
                        ' source flags [Modified, None, Appended, Modified] and slots {2, 4},
                        ' source 0 goes to item 2 and source 2 goes to item 4. Source 3 then hits
                        ' Exit For because both slots are used, so the method returns 2.
                        Select Case source.EditFlag
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                '移動処理実行
                                If intMovedCount >= intIndex Then Exit For
                                ' Because the existing collection item is passed as dest,
                                ' ConvertItem overwrites that object in place and the returned
                                ' reference is not needed. The item still gets a newly built
                                ' AuthUserSetting.
                                ConvertItem(source, .Item(aryDestIndex(intMovedCount)))
                                ' intMovedCount is also the position in aryDestIndex.
                                intMovedCount += 1
                            ' Sources with any other flag are skipped and use up no destination
                            ' slot, so they do not shift the pairing.
                            Case Else
                                'Do Nothing
                        End Select
                    Next
                End If
            End With

            '戻り値
            intReturnMovedCount = intMovedCount

            ' The count is the number of destination items overwritten. It is never more than the
            ' number of eligible slots, nor more than the number of eligible sources.
            Return intReturnMovedCount

        End Function

        ''' <summary>
        ''' 更新後データに値をコピーする
        ''' </summary>
        ''' <param name="source">更新前データオブジェクト</param>
        ''' <returns>更新後データオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV422.Device.UserAuth.CUserInfo) As DataObjectV422.Device.UserAuth.CUserInfo

            ' A null source gives a null result without touching dest.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a destination created here reaches the caller only through the
            ' return value. A destination that is passed in is changed in place.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.CUserInfo()
            End If

            Dim intOrderCount As Integer
            Const intMaxGroupCount As Integer = 20
            Dim intIndex As Integer
            Dim destReferLicenceGroup As DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                '権限ユーザ設定情報
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                'ユーザ認証データ
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the destination's existing UserAuthData object, which this
                    ' method never creates. Only the "CardAuth" method is copied; with any other
                    ' method, UserAuthData keeps its current state.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' ConvertAuthUserSetting does not copy CardAuthData, so the card data
                            ' reaches the destination only here, and only for card authentication.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '権限管理カウンタ
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces the old one only when the source has counters;
                    ' otherwise the destination's AuthCounter is left unchanged.
                    .AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        '累計カウンタリスト
                        intOrderCount = 0
                        ' Each counter list is rebuilt element by element in source order. For an
                        ' empty list the loop bound is Count - 1 = -1, so the body never runs. A
                        ' null source list would throw.
                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intOrderCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intOrderCount), Nothing))
                        Next
                        'コピー枚数カウンタリスト
                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intOrderCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intOrderCount), Nothing))
                        Next
                        'プリント枚数カウンタリスト
                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intOrderCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intOrderCount), Nothing))
                        Next
                        'スキャン・FAX枚数カウンタリスト
                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intOrderCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intOrderCount), Nothing))
                        Next
                        'サイズ別累計カウンタリスト
                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intOrderCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intOrderCount), Nothing))
                        Next

                    End With
                End If

                ' Copies the refer level flag and value into the AuthUserSetting rebuilt above.
                ' Both the source and the destination must already have ReferLicence and
                ' ReferLevelSetting objects.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    '参照レベルリスト
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    '参照グループリスト
                    For intIndex = 1 To intMaxGroupCount Step 1
                        destReferLicenceGroup = New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        destReferLicenceGroup.ReferGroupNo = intIndex.ToString()
                        .ReferGroupList.Add(destReferLicenceGroup)
                    Next
                End With

                ' The edit flag is mapped across enum types instead of being assigned directly,
                ' because V41 and V422 each define their own EEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                'カウンタクリア連動用
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 権限ユーザのデータをコピーする
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <param name="dest">転送後データオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, the created
            ' object is stored back into it. A null source throws on the first field read.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                '権限ユーザ設定情報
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

                '機能制限
                With .FunctionLimit
                    ' Every nested block writes into sub-objects that dest must already own, such
                    ' as FunctionLimit and TotalPrint; none of them are created here.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                End With

                '総プリント出力枚数制限
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '白黒プリント出力枚数制限
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'カラープリント出力枚数制限
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                'ボックス数制限
                With .BoxNumberLimit
                    ' Box number limits copy two pairs of fields, IsLimitOn with Limit and LimitOn
                    ' with LimitValue, and each is copied separately.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 種別カウンタのデータをコピーする
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <param name="dest">転送後データオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter

            ' A Nothing destination gets a new counter. The counter type and count are then copied
            ' one to one, and the ByRef dest receives the same object that is returned.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                '種別カウンタ
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' サイズ別カウンタのデータをコピーする
        ''' </summary>
        ''' <param name="source">転送前データオブジェクト</param>
        ''' <param name="dest">転送後データオブジェクト</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter


            ' This works the same way as the type counter conversion but copies the size code
            ' instead of the counter type. A null source throws when its first field is read.
            If dest Is Nothing Then
                dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                'サイズ別カウンタ
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
