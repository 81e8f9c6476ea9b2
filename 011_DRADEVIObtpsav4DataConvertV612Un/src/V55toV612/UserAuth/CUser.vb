' Converts user-authentication data from the V55 object model into the V612 model. Whole lists go
' through CreateCollection, which appends one converted user per source user. MoveCollection
' instead writes edited source users over destination slots that are already flagged Appended or
' Modified. Every user passes through ConvertItem, which rebuilds the settings with
' ConvertAuthUserSetting, copies card data only for card authentication, rebuilds the counters
' with ConvertTypeCounter and ConvertSizeCounter, and appends twenty numbered refer groups.
' IsMonochrome only changes the "BlackOnly" function limits.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V55toV612.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV612.UserAuth

''' <summary>
''' ユーザー認証
''' </summary>
Public Class CUser

#Region "コレクションの変換処理"
    ''' <summary>
    ''' リストをコピーする
    ''' </summary>
    ''' <param name="sourceList">変換元のリスト</param>
    ''' <param name="oAppOption">アプリケーション動作設定i-Option情報</param>
    ''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As CUserInfoCollection

        ' Always a new list: existing V612 data is neither read nor reused here.
        Dim destList As New CUserInfoCollection
        For Each [cObj] As SrcUserAuth.CUserInfo In sourceList
            ' Nothing as dest makes ConvertItem allocate each user. A Nothing source entry is
            ' added to the list as Nothing.
            destList.Add(ConvertItem([cObj], Nothing, oAppOption, IsMonochrome))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 新規追加されたアイテムのみを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元のリスト</param>
    ''' <param name="destList">変換先のリスト</param>
    ''' <param name="intStartIndex">開始位置のインデックス</param>
    ''' <param name="oAppOption">アプリケーション動作設定i-Option情報</param>
    ''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                            ByRef destList As CUserInfoCollection, _
                                            ByVal intStartIndex As Integer, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As Integer

        ' Counts the destination slots already filled, and is also the return value.
        Dim destListIndex As Integer = 0
        Dim arrMatchIndex As Integer() = Nothing
        Dim intlistCount As Integer = 0
        With destList
            ' Shared by the collecting loop below; the pairing loop uses destListIndex instead.
            Dim i As Integer
            'インデックス指定で追加でなく入れ替えを行う
            If intStartIndex <= .Count - 1 Then

                'まずは更新（優先するのは登録⇒変更⇒削除）
                For i = intStartIndex To .Count - 1
                    ' Only slots flagged Appended or Modified on the V612 side can be overwritten.
                    ' Other slots from intStartIndex on are left untouched.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' Grows the index array by one per match while keeping earlier
                            ' entries. Example: with slots 3 and 6 matching from intStartIndex 3,
                            ' arrMatchIndex becomes {3, 6} and intlistCount becomes 2.
                            ReDim Preserve arrMatchIndex(intlistCount)
                            arrMatchIndex(intlistCount) = i
                            intlistCount += 1
                    End Select
                Next

                ' Guards against reading arrMatchIndex while it is still Nothing.
                If intlistCount > 0 Then

                    ' The n-th qualifying source user is paired with slot arrMatchIndex(n);
                    ' pairing is by order, not by any key.
                    For Each source2 As SrcUserAuth.CUserInfo In sourceList

                        'まずは新規および更新
                        Select Case source2.EditFlag

                            ' Source users with other flags are ignored and consume no slot.
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                  DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                   DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' Stops once every collected slot has been written, so extra
                                ' qualifying source users are dropped.
                                If destListIndex >= intlistCount Then Exit For
                                ' The destination object is changed in place, so its reference
                                ' inside destList stays the same even though the returned value is
                                ' ignored.
                                ConvertItem(source2, destList.Item(arrMatchIndex(destListIndex)), oAppOption, IsMonochrome)

                                destListIndex += 1
                        End Select

                    Next

                End If

            End If
        End With

        ' Returns 0 when intStartIndex is beyond the list or no slot qualified.
        Return destListIndex

    End Function


    ''' <summary>
    ''' データ変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリケーション動作設定i-Option情報</param>
    ''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As CAppOption, _
                                       ByVal IsMonochrome As Boolean) As CUserInfo

        ' A Nothing source yields Nothing, and any dest passed in is left unchanged.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest
            '認証ユーザー設定
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            '認証データ(認証方式がカードの場合)
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' For any DeviceAuthMethod other than "CardAuth", dest.UserAuthData keeps its
                    ' previous contents and CardAuthData is not set.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        'カード認証設定情報
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'ユーザーカウンター
            If source.AuthCounter IsNot Nothing Then
                ' Replacing the counter object discards any counter lists dest held before, so
                ' counters never accumulate across conversions.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    '合計数カウンター
                    Dim index As Integer = 0
                    ' Each list is rebuilt from empty in source order. An empty source list runs
                    ' the loop zero times and leaves an empty collection.
                    .TotalCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(index), Nothing))
                    Next
                    'コピー枚数カウンター
                    .CopyCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(index), Nothing))
                    Next
                    'プリント枚数カウンター
                    .PrintCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(index), Nothing))
                    Next
                    'FAX/Scan枚数カウンター
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(index), Nothing))
                    Next
                    'サイズカウンター
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Size counters use their own collection and converter, but the same
                        ' order-preserving copy.
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(index), Nothing))
                    Next
                End With
            End If

            '閲覧ライセンスの設定
            With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Reads the nested ReferLicence objects of the source without a Nothing check.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '追加分のデフォルト値設定
            With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends groups "1" to "20", as strings, to the settings object created at the
                ' top of this method.
                For number As Integer = 1 To 20
                    Dim refLicenceGroup As New CUserReferLicenceGroup
                    refLicenceGroup.ReferGroupNo = number.ToString
                    .ReferGroupList.Add(refLicenceGroup)
                Next
            End With

            ' The V55 flag is mapped to the V612 enum by CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear


        End With

        Return dest
    End Function

#End Region

#Region "親クラス毎の子クラスの変換処理"

    ''' <summary>
    ''' 認証ユーザー設定を変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリケーション動作設定i-Option情報</param>
    ''' <param name="IsMonochrome">モノクロフラグ</param>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As CAuthUserSetting

        ' Called with Nothing from ConvertItem, so a new object is built. The ByRef parameter
        ' passes that object back to callers that hold a variable.
        If dest Is Nothing Then
            dest = New CAuthUserSetting
        End If

        With dest
            '認証共通設定
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            ' Password values are copied as they stand; no transformation is applied.
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID
            .AccountStop = source.AccountStop

            '認証ユーザー設定(総印刷枚数制限)
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            '認証ユーザー設定(モノクロ印刷設定)
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            '認証ユーザー設定(カラー印刷制限)
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            '認証ユーザー設定(カラー送信制限)
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            '認証ユーザー設定(機能別制限設定)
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

                ' For colour devices the three values are copied verbatim. For monochrome devices
                ' "BlackOnly" is rewritten to "All" and any other string passes through unchanged.
                If Not IsMonochrome Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' Example: source EnableCopy2 = "BlackOnly" with IsMonochrome = True stores
                    ' "All".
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


                ' Scan and fax-send limits are copied unchanged in both cases.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
            '認証ユーザー設定(ボックス登録数制限)
            With .BoxNumberLimit
                ' Both representations of the box limit are copied side by side.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With
        Return dest
    End Function

#End Region

#Region "Parameter名前空間下に入る共通部品の変換メソッド"

    ''' <summary>
    ''' 集計データ(数を保持するオブジェクト)
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter
        ' dest is ByRef, so a Nothing variable passed in receives the new counter.
        If dest Is Nothing Then
            dest = New CTypeCounter
        End If

        With dest
            ' Copies the counter type and count; source must not be Nothing.
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' サイズ集計データ
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter
        ' Follows the same allocate-if-Nothing rule as ConvertTypeCounter.
        If dest Is Nothing Then
            dest = New CSizeCounter
        End If

        With dest
            ' Copies the size code and count; source must not be Nothing.
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

#End Region

End Class

End Namespace
