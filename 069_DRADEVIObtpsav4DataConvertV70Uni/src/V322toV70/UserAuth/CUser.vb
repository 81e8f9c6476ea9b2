' Converts user authentication settings from the V322 data objects into the V70 data objects.
' CreateCollection builds a new V70 list, while MoveCollection writes V322 entries into existing
' V70 entries that are flagged for editing. Both paths convert each user through ConvertItem.
' ConvertItem in turn uses ConvertAuthUserSetting for the settings and ConvertTypeCounter and
' ConvertSizeCounter for the counter lists. The only outside input is oAppOption, which decides
' whether an enabled function becomes colour or black-only in the V70 settings.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V322toV70.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter

Namespace V322toV70.UserAuth
''' <summary>
''' ユーザー認証設定 User
''' </summary>
''' <remarks></remarks>
    Public Class CUser

#Region "変換処理メソッド"

        ''' <summary>
        ''' オブジェクトコンバート<br></br>
        '''  ユーザー認証設定一覧を生成します
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection _
                                                          , ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection, even for an empty sourceList, and its items
            ' keep the source order.
            Dim userInfoCollection As New DataObjectV70.Device.UserAuth.CUserInfoCollection
            For Each userInfo As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V70 user. A Nothing
                ' entry in sourceList makes ConvertItem return Nothing, and that Nothing is passed
                ' to Add.
                userInfoCollection.Add(ConvertItem(userInfo, Nothing, oAppOption))
            Next

            Return userInfoCollection
        End Function


        ''' <summary>
        ''' Overwrites existing V70 users in place instead of appending, and returns how many source
        ''' users were written. Only destination entries from intStartIndex onward whose EditFlag is
        ''' 2 or 4 can receive data. Only source users whose EditFlag is 0, 1 or 3 are taken, paired
        ''' in order.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV322.Device.UserAuth.CUserInfoCollection _
                                                        , ByRef destList As DataObjectV70.Device.UserAuth.CUserInfoCollection _
                                                        , ByVal intStartIndex As Integer _
                                                        , ByVal oAppOption As CAppOption) As Integer
            ' ========== ローカル変数定義 ==========
            Dim intEditDestArray As Integer() = Nothing
            ' intEditDestCount counts the usable destination slots, and intEditSourceCount counts
            ' the source users already written into them.
            Dim intEditDestCount As Integer = 0
            Dim intEditSourceCount As Integer = 0
            ' ===== 追加なのか変更なのかをフラグから判断する =====
            If intStartIndex <= destList.Count - 1 Then
                ' If intStartIndex is past the last destination index, this block is skipped and
                ' the function returns 0.
                For intIndex As Integer = intStartIndex To destList.Count - 1
                    Select Case destList.Item(intIndex).EditFlag
                        Case 2, 4
                            ' The array grows by one element per matching slot, so it ends up
                            ' holding exactly intEditDestCount indices in ascending order.
                            ReDim Preserve intEditDestArray(intEditDestCount)
                            intEditDestArray(intEditDestCount) = intIndex
                            intEditDestCount += 1
                        Case Else
                    End Select
                Next

                ' Example: destination flags from intStartIndex are 2, 0, 4, 2, which gives three
                ' slots. Source flags are 1, 2, 0, 3, 1. Sources 1, 3 and 4 fill the three slots,
                ' source 2 is skipped, the fifth source stops the loop, and the function returns
                ' 3.
                If intEditDestCount > 0 Then
                    ' add
                    For Each userInfo As DataObjectV322.Device.UserAuth.CUserInfo In sourceList
                        Select Case userInfo.EditFlag

                            Case 0, 1, 3
                                ' The limit is checked only for source users that would be
                                ' written, so the loop ends as soon as every slot is filled.
                                If intEditSourceCount >= intEditDestCount Then Exit For
                                ' The existing destination object is passed as dest, so
                                ' ConvertItem updates it in place, and the returned reference is
                                ' not needed.
                                ConvertItem(userInfo, destList.Item(intEditDestArray(intEditSourceCount)), oAppOption)

                                intEditSourceCount += 1

                            Case Else
                        End Select
                    Next
                End If
            End If


            ' Returns 0 when no destination slot matches or no source user qualifies.
            Return intEditSourceCount

        End Function


        ''' <summary>
        ''' オブジェクトコンバート<br></br>
        '''   ユーザー認証設定オブジェクトを生成します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV322.Device.UserAuth.CUserInfo _
                                                   , ByVal dest As DataObjectV70.Device.UserAuth.CUserInfo _
                                                   , ByVal oAppOption As CAppOption) As DataObjectV70.Device.UserAuth.CUserInfo

            ' A missing source produces Nothing rather than an empty V70 user.
            If source Is Nothing Then
                Return Nothing
            End If

            ' When no target is given, a new V70 user is created. Otherwise the caller's object is
            ' modified and also returned.
            If dest Is Nothing Then
                dest = New DataObjectV70.Device.UserAuth.CUserInfo
            End If


            With dest

                ' 認証・機能制限設定
                If Not (source.AuthUserSetting Is Nothing) Then
                    ' ConvertAuthUserSetting receives Nothing, so it builds a new settings object,
                    ' which replaces any settings dest already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                ' 認証情報
                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Biometric authentication data is not carried over, so the destination's
                        ' UserAuthData fields stay as they were. The card data from the source
                        ' settings is likewise only copied for non-biometric methods.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Reads source.AuthUserSetting and writes into dest.AuthUserSetting,
                            ' so both objects are used here alongside UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' 履歴別カウンタ
                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object replaces any existing one, so the five lists below are
                    ' rebuilt from the source rather than merged.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim iCount As Integer = 0

                        ' 履歴総合カウンタリスト
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each list entry is converted into a new V70 counter with the same
                        ' counter type and count, preserving the list order.
                        For iCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(iCount), Nothing))
                        Next

                        ' コピーカウンタリスト
                        .CopyCounterList = New CTypeCounterCollection
                        For iCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(iCount), Nothing))
                        Next

                        ' 印刷カウンタリスト
                        .PrintCounterList = New CTypeCounterCollection
                        For iCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(iCount), Nothing))
                        Next

                        ' スキャンカウンタ/ファックスカウンタリスト
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For iCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(iCount), Nothing))
                        Next

                        ' ユーザー別のサイズ別のHDDカウンタリスト
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' The size counters keep their size code and count in source order.
                        For iCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(iCount), Nothing))
                        Next

                    End With
                End If

                ' 参照権限設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-level flag and level are copied straight from the source settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim Licence As CUserReferLicenceGroup
                    ' The group list always receives 20 entries, numbered with the strings "1" to
                    ' "20". No group data is taken from the source, and the entries are appended
                    ' to whatever the list already contains.
                    For index As Integer = 1 To 20
                        Licence = New CUserReferLicenceGroup
                        Licence.ReferGroupNo = index.ToString()
                        .ReferGroupList.Add(Licence)
                    Next
                End With

                ' The V70 edit flag is derived from the source flag through CCommon.GetEditFlag,
                ' not copied directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' オブジェクトコンバート<br></br>
        '''   ユーザー認証設定オブジェクトを生成します
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting _
                                                              , ByRef dest As CAuthUserSetting _
                                                              , ByVal oAppOption As CAppOption) As CAuthUserSetting

            ' Because dest is passed ByRef, the caller's variable also receives the newly created
            ' object.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If

            ' Values are written into the sub-objects dest already holds, such as FunctionLimit
            ' and TotalPrint; they are not created here.
            With dest

                ' 認証・基本設定
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' SynchronizedTrack is derived from the copied track name: "On" when it has text,
                ' "Off" when it is Nothing or empty.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' 機能制限設定
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' Each of the five derived settings for print, print send, scan, copy and fax
                    ' send follows the same rule. A disabled function gives "Off", and an enabled
                    ' one gives "All" or "BlackOnly" depending on BulkFunctionConvertTrueIsColor.
                    ' For example, copy enabled with the option False gives EnableCopy2 =
                    ' "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' 印刷可能枚数
                With .TotalPrint
                    ' The print limits, colour send permission and box limits below are copied
                    ' field by field without any conversion.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' 白黒印刷許可
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' カラー印刷許可
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' カラー送信許可
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' ボックス作成制限
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' The returned object is the same one held in dest.
            Return dest

        End Function

        ''' <summary>
        ''' オブジェクトコンバート<br></br>
        '''   履歴別カウンタオブジェクトを生成します
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CTypeCounter _
                                                          , ByRef dest As CTypeCounter) As CTypeCounter
            ' Only the counter type and count are carried over, into a new counter when dest is
            ' Nothing.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' オブジェクトコンバート<br></br>
        '''   サイズ別カウンタオブジェクトを生成します
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換先データ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV322.Device.UserAuth.Parameter.CSizeCounter _
                                                          , ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            ' Only the size code and count are carried over, into a new counter when dest is
            ' Nothing.
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
