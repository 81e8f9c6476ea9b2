' Converts authenticated-user records (CUserInfo) into new or existing objects. CreateCollection
' builds a new collection, and MoveCollection writes into reusable slots of an existing one; both
' go through ConvertItem. ConvertItem builds the user setting through ConvertAuthUserSetting,
' copies card authentication data only for card users, and rebuilds per-user counters through
' ConvertTypeCounter and ConvertSizeCounter. The permission strings of the source become on/off
' booleans, where anything but "Off" counts as allowed. The CAppOption argument is passed down
' unchanged from each entry point to ConvertAuthUserSetting, and all methods are Shared and keep
' no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports CCommon = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV512s.Common.CCommon
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV512s.UserAuth
    '-------------------------------------------------------------------------------
    ' 機能：CUserInfoのコンバータークラス
    ' 備考：
    ' 
    ' <変更履歴>
    ' No. YYYY/MM/DD FAS   担当者    内容
    ' -------------------------------------------------------------------------------
    '   1.0 2014/07/09            新規作成
    '-------------------------------------------------------------------------------
    Public Class CUser
        ''' <summary>
        ''' コレクションの新規コピーを生成する
        ''' </summary>
        ''' <param name="sourceList">コピー元リストオブジェクト</param>
        ''' <returns>生成されたコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' Each source user becomes a new CUserInfo because ConvertItem is given Nothing as its
            ' target. Nothing elements in sourceList stay Nothing, and an empty sourceList gives
            ' an empty collection.
            Dim destList As New CUserInfoCollection
            For Each oSourceItem As CUserInfo In sourceList
                destList.Add(ConvertItem(oSourceItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクションの既存削除を移動する
        ''' </summary>
        ''' <param name="sourceList">移動設定リスト</param>
        ''' <param name="destList">移動先リスト</param>
        ''' <param name="intStartIndex">移動開始位置</param>
        ''' <returns>移動数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            ' Number of reusable slots found in destList, and so the most users that can be
            ' written.
            Dim intEditFlagNullIndex As Integer = 0
            ' Number of users written so far. It is both the read position into arrIndex and the
            ' returned count.
            Dim intEditFlagNotNullIndex As Integer = 0
            ' Positions of the reusable slots, in ascending order. It stays Nothing when none are
            ' found.
            Dim arrIndex() As Integer = Nothing
            ' Nothing is moved and 0 is returned unless intStartIndex is at most the last index. For
            ' example, with Count 5 only starts 0 to 4 do any work.
            If intStartIndex <= destList.Count - 1 Then
                With destList
                    ' Only positions from intStartIndex to the end are scanned, so users before it
                    ' are never overwritten.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Deleted, EEditFlag.Appended
                                ' The array grows by one element per hit, and Preserve keeps the
                                ' positions already stored.
                                ReDim Preserve arrIndex(intEditFlagNullIndex)
                                arrIndex(intEditFlagNullIndex) = i
                                intEditFlagNullIndex += 1
                            Case Else
                                Continue For
                        End Select
                    Next

                    ' With no slot found, sourceList is not read and 0 is returned.
                    If intEditFlagNullIndex > 0 Then
                        ' Users flagged Nothing, Add or Update fill the collected slots in order,
                        ' and other users use no slot. Once the slots are used up, the remaining
                        ' such users are skipped.
                        For Each oSourceItem As CUserInfo In sourceList
                            ' Worked example: intStartIndex 2 on destList flags Registered,
                            ' Registered, Appended, Modified, Deleted gives arrIndex {2, 4}.
                            ' Source users flagged Modified U1, Modified U2, Appended U3 put U1
                            ' into slot 2 and U2 into slot 4, U3 meets the limit check, and 2 is
                            ' returned.
                            Select Case oSourceItem.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    ' The check comes before the write, so arrIndex is never
                                    ' indexed past its filled entries.
                                    If intEditFlagNotNullIndex >= intEditFlagNullIndex Then Exit For
                                    ' The slot object is updated in place, so the return value is
                                    ' not needed. UserAuthData and AuthCounter on that slot keep
                                    ' their old contents when the source does not bring
                                    ' replacements.
                                    ConvertItem(oSourceItem, destList(arrIndex(intEditFlagNotNullIndex)), oAppOption)
                                    intEditFlagNotNullIndex += 1
                            End Select
                        Next
                    End If
                End With
            End If
            Return intEditFlagNotNullIndex
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a newly created user reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            ' AuthUserSetting is always replaced by a new object, because ConvertAuthUserSetting
            ' is given Nothing as its target.
            With dest
                '認証ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'カードユーザー情報(D)
                'PassworUserのカード情報追加も見据え、必要な場合のみCopyする
                If source.UserAuthData IsNot Nothing Then
                    ' Card data is written into dest's existing UserAuthData object, not a new
                    ' one, so dest.UserAuthData must already exist. The five fields are copied
                    ' only when DeviceAuthMethod equals "CardAuth". For any other method dest
                    ' keeps its prior data, which in MoveCollection can be the old slot's card
                    ' data.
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

                'ユーザー単位の部数管理
                If source.AuthCounter IsNot Nothing Then
                    '変換元に部数管理があれば移行する
                    .AuthCounter = New CAuthCounter
                    ' A new AuthCounter replaces any dest held, and all five lists are rebuilt
                    ' from new counter objects. Each source list must exist, because none is
                    ' checked for Nothing. Without a source counter, dest keeps its current
                    ' AuthCounter.
                    With .AuthCounter
                        Dim i As Integer
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'Total枚数
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        'Copy枚数
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        'Print枚数
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        'Scan/Fax枚数
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'Totalサイズ枚数
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The edit flag is mapped through CCommon.GetEditFlag rather than copied as it is.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー設定を変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so when it arrives as Nothing the caller's variable also receives the
            ' new object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' source, source.ColorSend and source.FunctionLimit are read without a Nothing
                ' check, so all must be present.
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

                '印刷機能
                With .ColorSend
                    ' This copied value is always overwritten with True at the end of the method.
                    .IsSend = source.ColorSend.IsSend
                End With
                ' All six booleans are copied, but four of them are replaced below from the string
                ' settings. IsEnablePrintSend and IsEnableScanToUsb keep the copied values.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With
                ' Each of the four permissions becomes False only when its string equals "Off".
                ' "On", "All", an empty string or Nothing all give True, since the VB = operator
                ' treats Nothing as an empty string. For example, EnablePrint2 "All" with
                ' EnableCopy2 "Off" gives IsEnablePrint True and IsEnableCopy False.
                With source.FunctionLimit
                    'V5.2.11が「印刷」のみALLを持ち、2段目にOnとOffを持つためALL項目は「On」に変換する
                    '新のMFPではコピー・印刷・送信系はAllがなくなった(V50より古いMFPの情報を持つSSD読み込み時にNGになることは考慮しない)
                    If .EnablePrint2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If

                    If .EnableCopy2 = "Off" Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If

                    If .EnableScan2 = "Off" Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If

                    If .EnableFaxSend2 = "Off" Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If
                    '新のMFPにカ用するとデフォルトOnになる
                    dest.ColorSend.IsSend = True
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter
            ' Only CounterType and Count are carried over into the returned object. source must
            ' not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' アイテムを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換されたデータコピー</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter
            ' Size counters follow the same pattern, carrying SizeCode and Count. source must not
            ' be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
