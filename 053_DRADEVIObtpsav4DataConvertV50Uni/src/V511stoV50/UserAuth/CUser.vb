' Converts user-authentication records from the V511s data objects into the V50 data objects,
' either as a fresh collection or by overwriting chosen slots of an existing V50 collection.
' CreateCollection and MoveCollection both go through ConvertItem for each user record.
' ConvertItem in turn calls ConvertAuthUserSetting for the permission block, and
' ConvertTypeCounter and ConvertSizeCounter for each counter entry. Several V50 fields have no
' direct source and are derived instead: the sync flag, the Off/All/BlackOnly function modes and
' twenty numbered reference groups. The V511s edit flag is mapped through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV511s
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V511stoV50.Common


Namespace V511stoV50.UserAuth
    ''' <summary>
    ''' Holds only shared members and keeps no state, so its methods can be called in any order.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' 新規コレクションオブジェクトを生成し、コピー元リスト情報をコピー処理する
        ''' </summary>
        ''' <param name="sourceList">コピー元リスト</param>
        ''' <returns>新規生成オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection) As DataObjectV50.Device.UserAuth.CUserInfoCollection
            Dim returnList As New DataObjectV50.Device.UserAuth.CUserInfoCollection ' 新規リストの生成

            ' リスト内の要素数分コピー
            For Each orgItem As CUserInfo In sourceList
                ' Each pass builds a new V50 object because no target is given. A Nothing entry in
                ' sourceList is added to the result as Nothing, since ConvertItem returns Nothing
                ' for it.
                returnList.Add(ConvertItem(orgItem, Nothing)) ' コピーして格納
            Next

            Return returnList ' コピーした情報を返す

        End Function
        ''' <summary>
        '''  旧情報を新情報にコピーする
        ''' </summary>
        ''' <param name="sourceList">変換元バージョン(V50_11sの情報)</param>
        ''' <param name="destList">変換後バージョン(V50)の情報</param>
        ''' <param name="intStartIndex">次の移送開始地点を示す</param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
            ' MoveCollection works in two passes. First it collects the positions from
            ' intStartIndex onward where the V50 entry is flagged Deleted or Modified. Then it
            ' writes the V511s entries flagged Registered, Appended or Modified into those
            ' positions in order. destList is edited in place; the reference itself is never
            ' reassigned.
            Dim iCount As Integer       'カウンタ
            Dim iIndex As Integer       '検索インデックス

            '移送情報検索インデックス
            '   要素[0] 移行先情報の何番目に移行元情報を格納するかを示す"は移行先のインデックスが格納されている
            '   要素[1] 移行先情報の何番目に移行元情報を格納するかを示す"は移行先のインデックスが格納されている
            Dim arrChangeInfoIndex() As Integer = Nothing

            Dim iArrayIndex As Integer     '検索インデックス
            Dim iCounterCount As Integer   'カウンター数

            '-------------------------------------------------------------------------------
            ' 初期化
            '-------------------------------------------------------------------------------
            iArrayIndex = 0
            iCounterCount = 0

            With destList
                '-------------------------------------------------------------------------------
                ' 指定したインデックス以降で更新対象となるIDを調査
                '-------------------------------------------------------------------------------
                If intStartIndex <= .Count - 1 Then
                    ' Every V50 flag other than Deleted or Modified reaches Case Else and is
                    ' skipped, so only those two kinds of slot can be overwritten.
                    For iIndex = intStartIndex To .Count - 1

                        '-------------------------------------------------------------------------------
                        ' 編集フラグにより処理を分岐
                        '-------------------------------------------------------------------------------

                        Select Case .Item(iIndex).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                '-------------------------------------------------------------------------------
                                ' 削除の場合は処理なし
                                '-------------------------------------------------------------------------------

                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                '-------------------------------------------------------------------------------
                                ' 更新の場合は処理を続行（インデックスを処理対象とする）
                                '-------------------------------------------------------------------------------
                            Case Else
                                Continue For
                        End Select

                        ' The index array grows by one element for each qualifying slot, so its
                        ' length always equals iCounterCount.
                        ReDim Preserve arrChangeInfoIndex(iCounterCount)
                        arrChangeInfoIndex(iCounterCount) = iIndex
                        iCounterCount += 1
                    Next
                End If

                ' Without any free slot the source list is not read at all.
                If iCounterCount > 0 Then
                    For Each item As CUserInfo In sourceList
                        '-------------------------------------------------------------------------------
                        ' 編集フラグにより処理を分岐(編集済みとして移行は行われない)
                        '-------------------------------------------------------------------------------
                        Select Case item.EditFlag
                            ' Source entries with any other flag are passed over without using up
                            ' a slot. Once every collected slot has been filled, the loop stops
                            ' and the remaining source entries are not moved.
                            Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                                '-------------------------------------------------------------------------------
                                ' 追加、更新情報を移送する
                                '-------------------------------------------------------------------------------
                                If iArrayIndex >= iCounterCount Then Exit For
                                ' The existing V50 object is updated through its reference, so the
                                ' return value can be ignored. Its edit flag is replaced by the
                                ' mapped source flag, and its AuthUserSetting is replaced by a new
                                ' object.
                                ConvertItem(item, .Item(arrChangeInfoIndex(iArrayIndex)))
                                iArrayIndex += 1
                        End Select
                    Next
                End If
            End With

            ' Returns how many entries were moved, not an index into destList. For example, take
            ' dest flags [Registered, Deleted, Modified, Registered] with start 1: the slots are
            ' [1, 2]. With source flags [Appended, Registered, Modified], source 0 goes to slot 1,
            ' source 1 goes to slot 2, and the result is 2.
            Return iArrayIndex
        End Function

        ''' <summary>
        ''' 新規オブジェクトを生成し、コピー元情報をコピー処理する
        ''' </summary>
        ''' <param name="source">コピー元データ</param>
        ''' <param name="dest">コピー後データ情報</param>
        ''' <returns>新規オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo) As DataObjectV50.Device.UserAuth.CUserInfo
            ' A missing source produces Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When dest is supplied, the fields written below overwrite it in place. Parts that
            ' are skipped, such as AuthCounter when the source has none, keep whatever the dest
            ' already held.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CUserInfo
            End If

            Dim userCompetence As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' AuthUserSetting is always rebuilt from scratch, because Nothing is passed as the
                ' target. This step must run before the card-data copy and the reference-group
                ' additions below, since both write into this new object. source.AuthUserSetting
                ' is read without a check, so it must be set.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only when the source method is exactly
                        ' "CardAuth". For any other method the dest UserAuthData fields are left
                        ' as they were, and no card data is copied.
                        If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            '基本の場合、カード情報をコピー
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If

                ' A new counter object replaces the dest one. Each source counter list is read
                ' without a null check, so all five must exist.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim iCnt As Integer
                        Dim oldItem As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter
                        Dim oldSizeItem As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

                        iCnt = 0
                        ' Each list is rebuilt by converting its entries one at a time, in the
                        ' same order, so index n in the V50 list matches index n in the source
                        ' list.
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' 旧バージョンの備品を取得
                            oldItem = source.AuthCounter.TotalCounterList(iCnt)

                            ' コピーして新規リストに追加
                            .TotalCounterList.Add(DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.ConvertTypeCounter(oldItem, Nothing))
                        Next

                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            ' 旧バージョンの備品を取得
                            oldItem = source.AuthCounter.CopyCounterList(iCnt)

                            ' コピーして新規リストに追加
                            .CopyCounterList.Add(DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.ConvertTypeCounter(oldItem, Nothing))
                        Next

                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            ' 旧バージョンの備品を取得
                            oldItem = source.AuthCounter.PrintCounterList(iCnt)

                            ' コピーして新規リストに追加
                            .PrintCounterList.Add(DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.ConvertTypeCounter(oldItem, Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            ' 旧バージョンの備品を取得
                            oldItem = source.AuthCounter.ScanFaxCounterList(iCnt)

                            ' コピーして新規リストに追加
                            .ScanFaxCounterList.Add(DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.ConvertTypeCounter(oldItem, Nothing))
                        Next

                        ' Size counters use ConvertSizeCounter, which keeps the size code together
                        ' with its count.
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' 旧バージョンの備品を取得
                            oldSizeItem = source.AuthCounter.TotalSizeCounterList(iCnt)

                            ' コピーして新規リストに追加
                            .TotalSizeCounterList.Add(DataConvertV50.UnityToUnity.V511stoV50.UserAuth.CUser.ConvertSizeCounter(oldSizeItem, Nothing))
                        Next
                    End With

                End If

                '-------------------------------------------------------------------------------
                ' 参照権限(function definition)
                '-------------------------------------------------------------------------------
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the reference-level switch and level are taken from the source; the
                    ' source's reference groups are not read.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    ' Twenty groups are always added, numbered "1" to "20" as strings. They are
                    ' appended to the group list of the AuthUserSetting built above, whatever
                    ' groups the source had.
                    For i = 1 To 20

                        userCompetence = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        userCompetence.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(userCompetence)

                    Next i
                End With


                ' The V511s flag is translated to the V50 enum by CCommon instead of being
                ' assigned directly, because the two versions use different enum types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag) ' 編集フラグのコピー
                .IsExecuteCounterClear = source.IsExecuteCounterClear  '基本の場合初期化CNT削除

            End With

            Return dest

        End Function

        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting


            ' dest is ByRef, so a caller passing a variable set to Nothing gets the new object
            ' back in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' The sync flag is derived from the track name just copied: "On" when the name is
                ' non-empty, and "Off" when it is empty or Nothing.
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
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice '認証デバイス
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' Print, print-send and copy use the same rule. The mode is "Off" when the
                    ' function is disabled. When it is enabled, the mode is "All" if colour
                    ' printing is allowed, else "BlackOnly" if black-and-white printing is
                    ' allowed, else "Off". For example, enabled with ColorPrint.IsPrint False and
                    ' BwPrint.IsPrint True gives "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint Then
                        .EnablePrint2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        .EnablePrintSend2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If


                    ' Scan depends on ColorSend instead of the print settings. When scan is
                    ' enabled the result is never "Off": without colour send it falls back to
                    ' "BlackOnly".
                    If source.FunctionLimit.IsEnableScan Then
                        If source.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' All three print-based modes read the source ColorPrint and BwPrint values,
                    ' so copying those blocks further down does not change the result.
                    If source.FunctionLimit.IsEnableCopy Then
                        .EnableCopy2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the same rule as scan: "All" with colour send, otherwise
                    ' "BlackOnly", and "Off" only when the function itself is disabled.
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' The limit blocks are plain field-by-field copies of the source values.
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

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter, _
                                           ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and count. source is read without a check, so a Nothing
            ' entry in a counter list would fail here.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter

            ' Copies the size code and count in the same way as ConvertTypeCounter; a fresh object
            ' is created when dest is Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
