' Converts V71 user registrations into V55 user objects. CreateCollection converts a whole list
' into a new one, and MoveCollection writes converted source users into the edited slots of an
' existing destination list. Both go through ConvertItem, which rebuilds the user's auth setting
' with ConvertAuthUserSetting, copies card authentication data, rebuilds counters with the two
' counter converters and adds twenty refer groups. The app option is passed down only to decide
' how print-style function limits are rewritten through CCommon.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
''' <summary>
''' ユーザー設定(デバイスオブジェクト)
''' </summary>
''' <remarks>バージョン管理の要素として、ファイルバージョンを変更する</remarks>
Namespace V71toV55.UserAuth
    Public Class CUser
#Region "ユーザー登録コレクション"

        ''' <summary>
        ''' ユーザー登録コレクションクラスを生成する。
        ''' </summary>
        ''' <param name="sourceList">(IN)ユーザー登録元コレクションクラス</param>
        ''' <returns>ユーザー登録先コレクションクラスを返す。</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As v4.DataObjectV55.Device.UserAuth.CUserInfoCollection
            ' Each source user, in order, is converted into a new V55 object and appended, so the
            ' counts match; an empty source gives an empty list, and a Nothing item is appended as
            ' Nothing.
            Dim userList As New v4.DataObjectV55.Device.UserAuth.CUserInfoCollection()
            '空なのでエラーチェックもしない
            '移動
            For Each item As v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                userList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return userList
        End Function

        ''' <summary>
        ''' ユーザー登録コレクションの移動処理を行う。
        ''' </summary>
        ''' <param name="sourceList">(IN)ユーザー登録元コレクションクラス</param>
        ''' <param name="destList">(IN/OUT)ユーザー登録先コレクションクラス</param>
        ''' <param name="intStartIndex">(IN)処理開始ユーザーインデックス番号</param>
        ''' <returns>処理したユーザー登録先コレクションの数を返す。</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                        ByRef destList As v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                                        ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim intIndex As Integer '一般的インデックス
            Dim intCountOfEditUser As Integer = 0 '編集されたユーザー登録数
            Dim userAddNow As v4.DataObjectV71.Device.UserAuth.CUserInfo
            Dim intIndexList() As Integer = Nothing '編集リスト保存領域

            Dim intEditUserCount1 As Integer = 0 'ユーザー登録数

            With destList
                ' Runs only when the start index is at or below the last index of destList. Otherwise
                ' nothing is touched and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' Collects, from intStartIndex to the end, the indexes of destination users
                    ' whose V55 flag is Appended or Modified; these are the only slots that get
                    ' overwritten.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one per match with ReDim Preserve,
                                ' which keeps the earlier entries.
                                ReDim Preserve intIndexList(intCountOfEditUser)
                                intIndexList(intCountOfEditUser) = intIndex
                                intCountOfEditUser += 1
                        End Select
                    Next


                    'リストに追加データがある場合
                    If 0 < intCountOfEditUser Then
                        ' Source users flagged Appended, Deleted or Modified are converted into
                        ' the collected slots in order, and any other flag is skipped. For
                        ' example, slots at indexes 3 and 5 with source flags Registered,
                        ' Modified, Deleted, Appended put the second source user into slot 3 and
                        ' the third into slot 5. The loop then stops before the fourth user and
                        ' returns 2.
                        For Each userAddNow In sourceList
                            Select Case userAddNow.EditFlag
                                Case v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    '追加データ処理
                                    If intEditUserCount1 >= intCountOfEditUser Then Exit For
                                    ' ConvertItem overwrites the existing slot object in place,
                                    ' including its EditFlag, so the returned reference is not
                                    ' kept.
                                    ConvertItem(userAddNow, .Item(intIndexList(intEditUserCount1)), oAppOption)

                                    intEditUserCount1 += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If

                ' The count of filled slots is at most the number of collected slots, and it is 0
                ' when intStartIndex is past the end or when no slot qualifies.
                Return intEditUserCount1
            End With

        End Function
#End Region

#Region "ユーザー設定"

        ''' <summary>
        ''' ユーザー設定クラスを変換する。
        ''' </summary>
        ''' <param name="source">(IN)変換元クラスオブジェクト</param>
        ''' <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        ''' <returns>処理されたユーザー設定クラスを返す。</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV71.Device.UserAuth.CUserInfo, _
                                           ByVal dest As v4.DataObjectV55.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) As v4.DataObjectV55.Device.UserAuth.CUserInfo
            Dim i As Integer
            '設定チェック
            If source Is Nothing Then Return Nothing

            '２． DestがNothingの場合（Copy時、移動後に処理させるため）
            If dest Is Nothing Then
                ' When dest is Nothing a new user is created; otherwise the caller's object is
                ' filled in place and returned.
                dest = New v4.DataObjectV55.Device.UserAuth.CUserInfo()
            End If

            With dest
                '３．ユーザー認証設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                'ユーザー認証情報
                If Not source.UserAuthData Is Nothing Then

                    ' dest's existing UserAuthData is written into rather than created here. It is
                    ' filled only when the source method is exactly "CardAuth"; for any other
                    ' method, dest's user-auth data stays as it was.
                    With .UserAuthData

                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data is taken from the source's auth setting rather than
                            ' from UserAuthData, and it goes onto the fresh setting created above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With

                End If


                Dim j As Integer
                If Not source.AuthCounter Is Nothing Then
                    ' A Nothing source AuthCounter leaves dest's counter as it was; otherwise a
                    ' new counter with five newly converted lists replaces it.
                    .AuthCounter = New v4.DataObjectV55.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'CounterList
                        i = 0
                        .TotalCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        'CopyCounterList
                        .CopyCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        'PrintCounterList
                        .PrintCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        'ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        'TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                '参照レベル制限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer-level values are copied onto the new auth setting's ReferLicence,
                    ' which is written without being created here, so it must exist after
                    ' construction.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '参照グループ制限
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    '20個参照グループリストを作成
                    For j = 1 To 20 Step 1
                        ' Twenty groups, numbered "1" to "20" as strings, are added to whatever
                        ' the new list holds, with their other fields left at construction
                        ' defaults; the source's refer groups are never read, so every converted
                        ' user gets the same groups.
                        Dim refgroup As New v4.DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        refgroup.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(refgroup)
                    Next
                End With

                ' The flag is mapped by name through GetEditFlag; a V71 flag without a matching
                ' case yields the V55 enum's default value.
                .EditFlag = V71toV55.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー設定情報クラスの変換する。
        ''' </summary>
        ''' <param name="source">(IN)変換元クラスオブジェクト</param>
        ''' <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        ''' <returns>処理された認証ユーザー設定クラスを返す。</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByVal oAppOption As CAppOption) As v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            '3. UserAuthSetting
            If dest Is Nothing Then dest = New v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting()
            ' dest is ByRef, so a Nothing variable from the caller receives the created setting;
            ' ConvertItem passes Nothing and uses the return value. Source sub-objects are read
            ' without null checks.
            With dest
                ' The identity, password and Track fields, AccountStop included, are copied
                ' unchanged.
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

                '3-1 TotalPrint
                With .TotalPrint
                    ' Print limits are copied as they stand, with no range check.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '3.3 BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '3.3 ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '3.4 ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '3.5 Function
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
                    ' Copy, print and print-send strings go through
                    ' ConvertFunctionLimitV71toV55forPrint, so anything but "Off" becomes "All" or
                    ' "BlackOnly" according to the app option alone, with no monochrome check for
                    ' users. For example "BlackOnly" becomes "All" when
                    ' BulkFunctionConvertTrueIsColor is True. Scan and fax-send are copied as they
                    ' stand.
                    .EnableCopy2 = V71toV55.Common.CCommon.ConvertFunctionLimitV71toV55forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = V71toV55.Common.CCommon.ConvertFunctionLimitV71toV55forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = V71toV55.Common.CCommon.ConvertFunctionLimitV71toV55forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                '3.6 UserBoxLimit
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
        ''' タイプカウンター情報クラスの変換する。
        ''' </summary>
        ''' <param name="source">(IN)変換元クラスオブジェクト</param>
        ''' <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        ''' <returns>処理されたサイズカウンター情報クラスを返す。</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            ' Creates dest when it is Nothing, then copies the counter type and count; ConvertItem
            ' uses this for all four type-counter lists.
            If dest Is Nothing Then dest = New v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter()

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' サイズカウンター情報クラスの変換する。
        ''' </summary>
        ''' <param name="source">(IN)変換元クラスオブジェクト</param>
        ''' <param name="dest">(IN/OUT)変換先クラスオブジェクト</param>
        ''' <returns>処理されたサイズカウンター情報クラスを返す。</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            ' Same pattern for size counters: the size code and count are copied into dest or into
            ' a new object.
            If dest Is Nothing Then dest = New v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function


#End Region

    End Class
End Namespace
