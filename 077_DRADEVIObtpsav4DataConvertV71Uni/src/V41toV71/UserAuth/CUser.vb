' Converts V41 authenticated user records into V71 user info, using the application option to
' decide how enabled functions are expressed. CreateCollection converts every item into a new
' collection. MoveCollection writes converted source items into existing destination items flagged
' as appended or registered, starting at a given index, and returns how many it filled. Both rely
' on ConvertItem, which rebuilds the user setting through ConvertAuthUserSetting, copies card
' authentication data, rebuilds the counter lists through ConvertTypeCounter and
' ConvertSizeCounter, and fills the refer-licence settings. The oAppOption given to the public
' methods is passed down unchanged to ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V41toV71.Common
Imports SrcEnum = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DstEnum = DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Namespace V41toV71.UserAuth
    Public Class CUser

#Region "メソッド・コレクション全体の変換"
        ''' <summary>
        ''' 入力されたコレクションのすべての項目を変換する
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <returns>変換先データオブジェクト</returns>   
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' A Nothing item in sourceList converts to Nothing and is still added, so the result
            ' keeps the source count and order.
            Dim destList As New CUserInfoCollection
            For Each item As SrcUserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function
#End Region

#Region "メソッド・コレクション位置指定変換"
        ''' <summary>
        ''' 変換元データオブジェクトの変換先データオブジェクトの指定されたStartIndex以降のすべての項目を変換する
        ''' </summary>
        ''' <param name="sourceList">変換元データオブジェクト</param>
        ''' <param name="destList">変換先データオブジェクト</param>
        ''' <param name="intStartIndex">スタート位置</param>
        ''' <returns>変換結果</returns>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim indexes() As Integer = Nothing
            Dim checkIndex As Integer = 0

            Dim x As Integer = 0
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Only slots flagged Appended or Registered become targets; their indexes are
                    ' collected in ascending order, and the array grows by one each time.
                    For i = intStartIndex To .Count - 1
                        Select Case (.Item(i).EditFlag)
                            Case DstEnum.EEditFlag.Appended, DstEnum.EEditFlag.Registered
                                ReDim Preserve indexes(checkIndex)
                                indexes(checkIndex) = i
                                checkIndex = checkIndex + 1
                        End Select
                    Next

                    ' When no slot was recorded, sourceList is not read at all and 0 is returned.
                    If checkIndex > 0 Then
                        For Each item As SrcUserAuth.CUserInfo In sourceList
                            Select Case (item.EditFlag)
                                Case SrcEnum.EEditFlag.Appended, SrcEnum.EEditFlag.Registered, SrcEnum.EEditFlag.Modified
                                    ' Each qualifying source item fills the next recorded slot in
                                    ' order, and source items with other flags use no slot. Qualifying
                                    ' items beyond the recorded slots are not written. Example: destination
                                    ' flags Add, Delete, None from the start give slots start and
                                    ' start + 2. Source flags Modify, Delete, Add then fill those
                                    ' two slots, and 2 is returned.
                                    If x >= checkIndex Then Exit For
                                    ' The existing destination object is passed in, so ConvertItem
                                    ' fills it in place and its return value is not needed.
                                    ConvertItem(item, .Item(indexes(x)), oAppOption)
                                    x = x + 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return x
        End Function
#End Region

#Region "メソッド・コレクションの中身項目の変換"
        ''' <summary>
        ''' 変換元データオブジェクトのすべての項目を変換する
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>        
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As CUserInfo, _
                                           ByVal oAppOption As CAppOption) As CUserInfo
            ' A Nothing source returns Nothing and leaves any given dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            Dim i As Integer
            Dim j As Integer
            Dim rg As CUserReferLicenceGroup

            '' データオブジェクトの生成
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            '''' プロパティへのコピー
            With dest
                '' 認証ユーザー設定データ
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '' ユーザー認証
                If source.UserAuthData Is Nothing = False Then
                    ' UserAuthData is written into and not created here, so dest must already hold
                    ' one.
                    With .UserAuthData
                        '' 認証方法
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            'スマートタイプのカード認証データの処理
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If


                '' カウンター
                If Not source.AuthCounter Is Nothing Then
                    ' When the source has no counter, dest.AuthCounter is left as it was.
                    .AuthCounter = New CAuthCounter()

                    With .AuthCounter
                        '' 認証No
                        .AuthNo = source.AuthCounter.AuthNo
                        '' ユーザータイプ
                        .UserType = source.AuthCounter.UserType
                        i = 0

                        '' 全て
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            Call .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '' コピー
                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            Call .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '' 印刷
                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            Call .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '' FAX送信
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            Call .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '' 総紙量
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            Call .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '' 閲覧レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the refer level setting is taken from the source refer licence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '' 閲覧グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Refer groups are not read from the source. Twenty groups are appended, each
                    ' with only its number set as text, "1" through "20".
                    For j = 1 To 20
                        rg = New CUserReferLicenceGroup()
                        rg.ReferGroupNo = j.ToString()

                        .ReferGroupList.Add(rg)
                    Next
                End With

                '' 状態フラグ
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '' 実行フラグ
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 変換元の認証ユーザー設定データデータオブジェクトのすべての項目を変換する
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>        
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As CAuthUserSetting
            '' データオブジェクトの生成
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
            End If

            '''' プロパティへのコピー
            With dest
                ' source and its sub-objects are read without Nothing checks, and dest's
                ' sub-objects are written into, so they must exist.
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
                '情報系端末操作権限設定(SynchronizedTrack)の変換処理
                If (Not String.IsNullOrEmpty(.TrackName)) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '' 機能制限設定
                With .FunctionLimit
                    '後方互換のため2系統設定
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend

                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    '' Phase2 ***>>>
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' Each V71 function-limit string comes from its V41 boolean. False gives Off;
                    ' True gives All when BulkFunctionConvertTrueIsColor is set, and BlackOnly
                    ' otherwise. Example: IsEnablePrint True with the option False yields
                    ' BlackOnly. oAppOption is read only for a flag that is True, and must not be
                    ' Nothing in that case.
                    If (source.FunctionLimit.IsEnablePrint) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableScan) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If (source.FunctionLimit.IsEnableCopy) Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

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

                '' 総印刷
                With .TotalPrint
                    ' The print, send and folder limit groups are copied field by field into
                    ' dest's existing sub-objects.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '' モノクロ印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '' カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '' カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '' HDD保存フォルダー制限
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
        ''' 変換元データオブジェクトのすべての項目を変換する
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>        
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            '' データオブジェクトの生成
            If dest Is Nothing Then
                ' Because dest is ByRef, a caller's Nothing variable also receives the new object;
                ' the calls in ConvertItem pass Nothing and use the return value.
                dest = New CTypeCounter()
            End If

            '''' プロパティへのコピー
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 変換元データオブジェクトのすべての項目を変換する
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>        
        ''' <returns>変換結果</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            '' データオブジェクトの生成
            If dest Is Nothing Then
                ' Follows the same pattern as ConvertTypeCounter but copies the size code and
                ' count.
                dest = New CSizeCounter()
            End If

            '''' プロパティへのコピー
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
