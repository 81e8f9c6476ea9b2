' Converts user-authentication records from the V31 data objects into new V67 data objects.
' CreateCollection builds a fresh V67 collection by passing each source user through ConvertItem
' with no destination. MoveCollection instead overwrites V67 entries that already exist, pairing
' qualifying source users in order with destination slots found from a start index. ConvertItem
' copies the authority settings through ConvertAuthUserSetting, copies the auth data, rebuilds the
' counter lists through ConvertTypeCounter and ConvertSizeCounter, appends twenty reference groups
' and maps the edit flag. Every method is Shared and keeps no state between calls; oAppOption only
' decides how an enabled function is turned into a string setting.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth

Namespace V31toV67.UserAuth
    ''' <summary>
    ''' Has only Shared functions and no fields, so each call depends only on its arguments.
    ''' </summary>
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' User情報データを変換(v1.4 => v1.7)
        ''' </summary>
        ''' <param name="sourceList">User情報(V1.4)</param>
        ''' <returns>User情報(V1.7)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.UserAuth.CUserInfoCollection
            ' An empty source list gives an empty collection, because the loop below runs zero
            ' times.
            Dim destList As New DataObjectV67.Device.UserAuth.CUserInfoCollection

            For Each oCUserInfoV31 As v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V67 user. A
                ' Nothing source item comes back as Nothing and is still added, so the result
                ' keeps the same count and order as the source.
                destList.Add(ConvertItem(oCUserInfoV31, Nothing, oAppOption)) ''CUser情報設定
            Next

            Return destList

        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' User情報データを変換(v1.4 => v1.7)
        ''' </summary>
        ''' <param name="sourceList">ユーザー情報(v1.4)</param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex">取得開始元Index</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            ' Holds the destination indexes that may be overwritten; it stays Nothing until the
            ' first match grows it.
            Dim arrDestIndex() As Integer = Nothing
            ' Number of destination slots saved in arrDestIndex.
            Dim intCountArr As Integer = 0
            ' Number of slots actually overwritten so far; this is also the value the function
            ' returns.
            Dim intCountDestFor As Integer = 0

            ''-------------------------------------------------------
            '' 更新対象のデータの情報をArrayに設定
            ''-------------------------------------------------------
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    If (destList.Item(i).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended) Or (destList.Item(i).EditFlag = DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        ' The array grows by one element per match. For example, flags from index
                        ' 0 of [Registered, Appended, Deleted] with a start of 0 give arrDestIndex
                        ' = {1, 2} and intCountArr = 2.
                        ReDim Preserve arrDestIndex(intCountArr)
                        arrDestIndex(intCountArr) = i
                        ''追加・削除の場合は、対象位置のIndexを保存
                        intCountArr += 1
                    End If
                Next i
            Else
                GoTo Exit_MoveCollection
            End If

            ''-------------------------------------------------------
            '' 更新情報の設定
            ''-------------------------------------------------------
            If intCountArr > 0 Then
                For Each item As v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                    ' Only Appended, Registered and Modified source users are used, so Deleted
                    ' source users never take a slot, and the pairing is by position among the
                    ' qualifying items.
                    If (item.EditFlag = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended) Or (item.EditFlag = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered) Or (item.EditFlag = v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                        ''追加・更新・変更なし → 設定値を更新
                        If intCountDestFor >= intCountArr Then Exit For
                        ' The destination is not Nothing, so ConvertItem updates that existing V67
                        ' object in place and its return value is not needed.
                        ConvertItem(item, destList(arrDestIndex(intCountDestFor)), oAppOption)
                        intCountDestFor += 1
                    End If
                Next
            End If

' Reached either normally or from the early jump; the count tells the caller how many destination
' items were overwritten.
Exit_MoveCollection:
            Return intCountDestFor

        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' CUser情報設定(v1.4 => v1.7)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV67.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.UserAuth.CUserInfo
            Dim intCount1 As Integer
            Dim intCount As Integer
            Dim oV6UserReferLevelList As DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup

            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then Return Nothing
            ' Only CreateCollection reaches this branch; MoveCollection always passes an existing
            ' object.
            If dest Is Nothing Then dest = New DataObjectV67.Device.UserAuth.CUserInfo

            '権限別利用制限（CAuthUserSetting）データを変換
            If Not source.AuthUserSetting Is Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting build a new object. Any
                ' AuthUserSetting already on dest, as happens from MoveCollection, is therefore
                ' replaced rather than filled in.
                dest.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            'ユーザー認証データを変換（CUserAuthData）
            If Not source.UserAuthData Is Nothing Then
                With dest.UserAuthData
                    ' A user whose DeviceAuthMethod is "BiometricAuth" leaves dest.UserAuthData
                    ' and the card auth data as they were. Every other method is copied field by
                    ' field.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' Card auth data is read from the source AuthUserSetting, not from
                        ' UserAuthData, and the AuthUserSetting check above does not guard this
                        ' read, so both sides need an AuthUserSetting here.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'アカウントカウンター(CAuthCounter)データを変換
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any existing one, so when ConvertItem is called
                ' from MoveCollection the previous counters on dest are dropped, not merged.
                dest.AuthCounter = New DataObjectV67.Device.UserAuth.Parameter.CAuthCounter
                With dest.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    '総合カウンター（CTypeCounter)情報を変換 
                    intCount1 = 0
                    .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each source counter becomes a new V67 counter in the same order, because
                    ' ConvertTypeCounter gets Nothing and allocates one. An empty source list runs
                    ' zero times and leaves an empty collection.
                    For intCount1 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount1), Nothing))
                    Next intCount1

                    'コピーカウンター（CTypeCounter)情報を変換 
                    .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Copy counters follow the same rebuild pattern as the total counters.
                    For intCount1 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount1), Nothing))
                    Next intCount1

                    'プリントカウンター（CTypeCounter)情報を変換 
                    .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intCount1 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount1), Nothing))
                    Next intCount1

                    'ScanFaxカウンター（CTypeCounter)情報を変換 
                    .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Scan and fax counters share one list and are rebuilt in the same way.
                    For intCount1 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount1), Nothing))
                    Next intCount1

                    'トータルサイズカウンター（CSizeCounter)情報を変換 
                    .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters are converted through ConvertSizeCounter, which copies a size
                    ' code instead of a counter type.
                    For intCount1 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount1), Nothing))
                    Next intCount1
                End With
            End If

            ''---------------------------------------------------------------------------
            ''使用可能レベル設定（ユーザー単位のレファレンスレベル）
            ''---------------------------------------------------------------------------
            With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                ' This copy is outside every null check, so it needs source.AuthUserSetting to be
                ' set and needs dest.AuthUserSetting to exist, either from ConvertAuthUserSetting
                ' above or already on dest.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            ''---------------------------------------------------------------------------
            ''使用可能レベル設定（ユーザー単位のレファレンスグループ）
            ''---------------------------------------------------------------------------
            With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty groups numbered "1" through "20" as strings. Only the number is
                ' set, and nothing is read from the source for these groups.
                For intCount = 1 To 20

                    oV6UserReferLevelList = New DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    oV6UserReferLevelList.ReferGroupNo = intCount.ToString()
                    .ReferGroupList.Add(oV6UserReferLevelList)


                Next
            End With

            ''-------------------------------------------------------------------------------
            '' 旧バージョンから設定なしのため、Objectを初期化する。
            ''-------------------------------------------------------------------------------
            With dest

                ' The mapping from the V31 edit flag to the V67 edit flag is done by
                ' CCommon.GetEditFlag.
                .EditFlag = v4.DataConvertV67.UnityToUnity.V31toV67.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' The same object is returned whether it was passed in or created here.
            Return dest
        End Function
#End Region

#Region "ConvertAuthUserSetting"
        ''' <summary>
        ''' 権限別利用制限（CAuthUserSetting）情報設定
        ''' </summary>
        ''' <param name="source">権限別利用制限（CAuthUserSetting）旧形式</param>
        ''' <param name="dest">権限別利用制限（CAuthUserSetting）V1.7</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting

            ''-------------------------------------------------------------------------------
            '' dest が、Nothingの場合、新規とみなしてインスタンスを作成する
            ''-------------------------------------------------------------------------------
            If dest Is Nothing Then
                ' ConvertItem always passes Nothing, so this branch always runs from there.
                ' Because dest is ByRef, a caller's variable would also receive the new instance.
                dest = New DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ''-------------------------------------------------------------------------------
            '' 設定でできるだけSourceのクラスを共有しない
            ''-------------------------------------------------------------------------------
            With dest
                ' Scalar values are assigned one by one into the V67 object, so no source object
                ' is shared with it.
                .AuthNo = source.AuthNo                                 '権限No
                .UserType = source.UserType                             'ユーザータイプ
                .Address = source.Address                               '宛先
                .UserName = source.UserName                             'ユーザー名
                .OverWritePassword = source.OverWritePassword           'パスワード上書き指定
                .Password = source.Password                             'パスワード
                .TargetTrackType = source.TargetTrackType               'ICカード登録時追加対象
                .TrackID = source.TrackID                               'TrackID
                .TrackName = source.TrackName                           'trackName
                ' SynchronizedTrack is derived from TrackName. A name such as "A" gives "On",
                ' while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                With .FunctionLimit                                     '機能許可設定 
                    ' The six boolean permissions are copied as they are. The five string settings
                    ' below are derived from them; Box has no string counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Each derived setting follows a three-way rule. A False flag gives "Off" and
                    ' oAppOption is not read. A True flag gives "All" when
                    ' BulkFunctionConvertTrueIsColor is True, otherwise "BlackOnly". For example,
                    ' print enabled with the option False gives EnablePrint2 = "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' The print-send setting follows the same rule, based on IsEnablePrintSend.
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' The scan setting follows the same rule, based on IsEnableScan.
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' The copy setting follows the same rule, based on IsEnableCopy.
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' The fax-send setting follows the same rule, based on IsEnableFaxSend.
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
                With .TotalPrint                                        '通算プリント制限
                    ' The limit and its on/off switch are copied separately; no range check is
                    ' applied to the limit.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                '白黒プリント制限
                .BwPrint.IsLimitOn = source.BwPrint.IsLimitOn
                .BwPrint.IsPrint = source.BwPrint.IsPrint
                .BwPrint.Limit = source.BwPrint.Limit
                'カラープリント制限
                .ColorPrint.IsLimitOn = source.ColorPrint.IsLimitOn
                .ColorPrint.IsPrint = source.ColorPrint.IsPrint
                .ColorPrint.Limit = source.ColorPrint.Limit

                ' Only the colour-send permission is copied for sending.
                .ColorSend.IsSend = source.ColorSend.IsSend '#8353 Color送信

                ' The boolean/number pair here and the string pair below are copied independently,
                ' and nothing here makes them agree with each other.
                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit

                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn    'StringOnOff
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue    '有効な数値
            End With

            Return dest

        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' 総合カウンター情報を変換
        ''' </summary>
        ''' <param name="source">総合カウンター（CTypeCounter）V1.3</param>
        ''' <param name="dest">総合カウンター（CTypeCounter）V1.7</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter

            ''-------------------------------------------------------------------------------
            '' dest が、Nothingの場合、新規とみなしてインスタンスを作成する
            ''-------------------------------------------------------------------------------
            If dest Is Nothing Then
                ' ConvertItem always passes Nothing, so each call produces a new counter.
                dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            End If

            ''-------------------------------------------------------------------------------
            '' 設定でできるだけSourceのクラスを共有しない
            ''-------------------------------------------------------------------------------
            With dest
                ' Only the type and the count are carried over; a Nothing source would fail at
                ' this line.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function
#End Region

#Region "ConvertSizeCounter"
        ''' <summary>
        ''' トータルサイズカウンター情報を変換
        ''' </summary>
        ''' <param name="source">トータルサイズカウンター（CSizeCounter）V1.3</param>
        ''' <param name="dest">トータルサイズカウンター（CSizeCounter）V1.7</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter

            ''-------------------------------------------------------------------------------
            '' dest が、Nothingの場合、新規とみなしてインスタンスを作成する
            ''-------------------------------------------------------------------------------
            If dest Is Nothing Then
                ' ConvertItem always passes Nothing, so each call produces a new size counter.
                dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            End If

            ''-------------------------------------------------------------------------------
            '' 設定でできるだけSourceのクラスを共有しない
            ''-------------------------------------------------------------------------------
            With dest
                ' The size code and count are copied as they are, with no mapping between the
                ' versions.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function
#End Region

    End Class
End Namespace
