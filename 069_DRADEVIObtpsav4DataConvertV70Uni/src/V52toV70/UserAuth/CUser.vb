' Converts user authentication records from the V52 data objects to the V70 ones. CreateCollection
' builds a new V70 collection with a freshly converted item for each source user. MoveCollection
' instead overwrites existing destination entries in place, pairing eligible destination slots
' with non-deleted source users in order. ConvertItem does the per-user work: it builds the
' settings block through ConvertAuthUserSetting, copies card authentication data, rebuilds every
' counter list through ConvertTypeCounter and ConvertSizeCounter, fills the refer licence settings
' and maps the edit flag. IsMonochrome is handed down the chain and changes output only in the
' function limits of ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V4Before = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports V4After = DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth

Namespace V52toV70.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Keeps source order, and always passes Nothing as the destination so that ConvertItem
        ''' creates a new V70 item each time. ConvertItem returns Nothing for a Nothing source
        ''' entry, and that value is passed to Add as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V4Before.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V4After.CUserInfoCollection
            Dim destList As New V4After.CUserInfoCollection
            For Each sourceItem As V4Before.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Returns how many destination entries were overwritten. For example, take 5 destination
        ''' entries, a start index of 1, and entries 1 and 3 flagged Modified or Registered. The
        ''' collected slots are {1, 3}. With source users flagged Registered, Deleted and Modified,
        ''' the first user goes into entry 1, the deleted one is skipped, the third goes into entry
        ''' 3, and the function returns 2. Only the items inside destList are changed; the
        ''' collection reference itself is not replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V4Before.CUserInfoCollection, _
                                              ByRef destList As V4After.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            Dim targetIndex As Integer
            Dim arryTargetIndex() As Integer = Nothing
            Dim DestIndex As Integer = 0
            ' Counts the destination slots found eligible, and so gives the upper bound on the
            ' return value.
            Dim myCount As Integer = 0 'Insertするアイテム数を格納する

            With destList
                ' Nothing is written unless intStartIndex is below .Count. For example, with 5
                ' entries, a start index of 3 scans indices 3 and 4, while a start index of 4
                ' scans index 4 only.
                If (intStartIndex < .Count) Then    '統一
                    For targetIndex = intStartIndex To .Count - 1
                        Select Case .Item(targetIndex).EditFlag
                            Case DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered
                                'コピーソースを作成
                                ReDim Preserve arryTargetIndex(myCount)
                                arryTargetIndex(myCount) = targetIndex
                                myCount += 1
                            Case Else
                                '何もしない
                        End Select
                    Next
                    '削除・変更のカウントが1以上の時にObjectをコピー(数がゼロだったときはコピーを行わない
                    If (myCount > 0) Then
                        '編集の反映(既存レコード)
                        For Each sourceItem As V4Before.CUserInfo In sourceList
                            ' Deleted source users take no slot. Each remaining source user fills
                            ' the next slot in order; users beyond the slots collected above are
                            ' not written.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Stops once every collected slot has been filled; later
                                    ' source users are then ignored.
                                    If DestIndex >= myCount Then Exit For
                                    ' The return value is discarded, because ConvertItem mutates
                                    ' the existing destination object that it is given.
                                    ConvertItem(sourceItem, .Item(arryTargetIndex(DestIndex)), oAppOption, IsMonochrome)
                                    DestIndex += 1
                                Case Else
                                    '削除は何もしない
                            End Select
                        Next
                    End If
                End If
            End With
            Return DestIndex
        End Function

        Public Shared Function ConvertItem(ByVal source As V4Before.CUserInfo, _
                                           ByVal dest As V4After.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As V4After.CUserInfo
            ' A Nothing source yields Nothing, and the destination is left untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V4After.CUserInfo
            End If
            With dest
                '------------------------------------------------------------------------------------------------------------------
                'コピー元のデータ1件（ユーザ）から、認証ユーザ、認証カードデータ、メータ情報をEditFlagにより変換が必要かチェックし、
                'コピー先で作成されているオブジェクトにセットする
                '(既存レコードの更新)
                '------------------------------------------------------------------------------------------------------------------

                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                'コピー元の認証ユーザデータ件数が1件以上存在する場合
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for the "CardAuth" method. For any
                        ' other method, dest.UserAuthData keeps whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" _
                        Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must come after the settings object is replaced above;
                            ' otherwise the card data would be lost along with the old object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'コピー元のメータ情報件数が1件以上存在する場合
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one. Each source counter list
                    ' below is read by index, so source order is kept, and an empty list gives an
                    ' empty destination list.
                    .AuthCounter = New V4After.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim myIndex As Integer = 0

                        'Totalカウンターの設定
                        .TotalCounterList = New V4After.Parameter.CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(myIndex), Nothing))
                        Next

                        'CopyTypeカウンターの設定
                        .CopyCounterList = New V4After.Parameter.CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(myIndex), Nothing))
                        Next

                        'PrintTypeカウンターの設定
                        .PrintCounterList = New V4After.Parameter.CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(myIndex), Nothing))
                        Next

                        'ScanFaxtTypeカウンターの設定
                        .ScanFaxCounterList = New V4After.Parameter.CTypeCounterCollection
                        For myIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(myIndex), Nothing))
                        Next

                        'Totalサイズカウンターの設定
                        .TotalSizeCounterList = New V4After.Parameter.CSizeCounterCollection
                        For myIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(myIndex), Nothing))
                        Next
                    End With
                End If

                ' Reads the source refer level through source.AuthUserSetting, independently of
                ' the settings conversion done earlier.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries numbered "1" to "20" as strings. Only the group
                    ' number is set here.
                    For i As Integer = 1 To 20
                        Dim CUserReferLicenceGroup As New V4After.Parameter.CUserReferLicenceGroup
                        CUserReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(CUserReferLicenceGroup)
                    Next
                End With

                '認証ユーザの編集フラグを設定
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' This is set last and dest is returned, so a caller that passed an existing
                ' object gets that same instance back.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
                Return dest
            End With
        End Function

        ''' <summary>
        ''' Copies each setting field by field. Because dest is passed ByRef, a caller that passes a
        ''' Nothing variable gets the newly created object stored in that variable as well as in the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V4Before.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V4After.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As AppOption.CAppOption, _
                                                      ByVal IsMonochrome As Boolean) As V4After.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New V4After.Parameter.CAuthUserSetting
            End If

            With dest
                'ユーザ番号
                .AuthNo = source.AuthNo

                '本体管理者フラグ
                .UserType = source.UserType

                'アドレス
                .Address = source.Address

                'ユーザ名
                .UserName = source.UserName

                '追加時上書き指定フラグ
                .OverWritePassword = source.OverWritePassword

                'ユーザパスワード
                .Password = source.Password

                'パスワード対象認証方式
                .TargetTrackType = source.TargetTrackType

                'トラックID
                .TrackID = source.TrackID

                'トラックID名称
                .TrackName = source.TrackName

                'アイコンID
                .IconID = source.IconID

                'アカウント停止フラグ
                .AccountStop = source.AccountStop

                'トータルプリントを設定
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノカラー印刷を設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'フルカラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                .ColorSend.IsSend = source.ColorSend.IsSend

                'ファンクション単位の使用制限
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
                    ' On a colour device the three values are copied unchanged. On a monochrome
                    ' device a "BlackOnly" restriction becomes "All", and other values are copied.
                    ' For example, EnableCopy2 = "BlackOnly" gives "All" when IsMonochrome is True
                    ' and stays "BlackOnly" when it is False.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If

                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax send limits are copied unchanged, whatever the colour mode.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'ユーザー毎のボックスの利用制限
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
        ''' Copies the counter type and its count into dest, creating dest first when it is Nothing.
        ''' The ByRef parameter also receives the object that is created.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As V4Before.Parameter.CTypeCounter, _
                                           ByRef dest As V4After.Parameter.CTypeCounter) As V4After.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V4After.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by paper size code instead of counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As V4Before.Parameter.CSizeCounter, _
                                           ByRef dest As V4After.Parameter.CSizeCounter) As V4After.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New V4After.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function


    End Class

End Namespace
