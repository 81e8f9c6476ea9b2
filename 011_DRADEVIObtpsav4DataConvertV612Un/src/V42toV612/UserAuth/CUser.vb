' Converts V42 user-authentication records into V612 ones. CreateCollection builds a new V612
' collection with one converted entry per source user. MoveCollection instead overwrites existing
' destination entries in place, pairing source users with reusable destination slots by edit flag.
' Both hand each user to ConvertItem, which rebuilds the authentication settings through
' ConvertAuthUserSetting and the counter lists through ConvertTypeCounter and ConvertSizeCounter.
' The CAppOption is passed down only to choose the color level of the function-limit strings, and
' all methods are Shared with no state kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V42toV612.Common

Namespace V42toV612.UserAuth
    ''' <summary>
    ''' ユーザー データ変換クラス。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' ユーザーコレクションの変換。
        ''' </summary>
        ''' <param name="sourceList">変更元</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.CUserInfoCollection
            ' A new collection is built on every call and sourceList is only read; a Nothing
            ' sourceList would fail at the For Each.
            Dim destList As New DataObjectV612.Device.UserAuth.CUserInfoCollection

            ' Every source user is converted whatever its edit flag, and the destination order
            ' matches the source order.
            For Each item As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V612 user; a Nothing
                ' source entry makes it return Nothing, which is handed to Add unchanged.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' ユーザーコレクションの変換。
        ''' </summary>
        ''' <param name="sourceList">変更元</param>
        ''' <param name="destList">変更先</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <returns>更新件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As Integer
            Dim i As Integer
            ' pageCnt counts the source users written so far and doubles as the index into
            ' itemIndexes, so it also becomes the return value.
            Dim pageCnt As Integer = 0
            ' itemIndexes holds the destination positions that may be overwritten and grows one
            ' element at a time below.
            Dim itemIndexes As Integer() = Nothing
            Dim updateCount As Integer = 0

            With destList
                ' Exit Function returns 0. This happens whenever the start index is past the
                ' last destination index.
                If intStartIndex > .Count - 1 Then Exit Function

                ' Scans from intStartIndex to the end; e.g. with 5 destination items and
                ' intStartIndex 2, only positions 2, 3 and 4 are checked.
                For i = intStartIndex To .Count - 1
                    ' Only slots flagged Deleted or Registered are collected as reusable: the
                    ' empty Case branches fall through to the recording step, and any other flag
                    ' skips the slot.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered
                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve keeps the earlier indexes while adding one element, so after
                    ' the loop itemIndexes has exactly updateCount elements in ascending position
                    ' order.
                    ReDim Preserve itemIndexes(updateCount)
                    itemIndexes(updateCount) = i
                    updateCount += 1
                Next
            End With

            ' With no reusable slot nothing can be written, so the function returns its default of
            ' 0 without reading sourceList.
            If updateCount <= 0 Then Exit Function

            ' Only source entries flagged None, Add or Update are written, in order, into the
            ' collected slots. Those beyond updateCount are not written.
            For Each item As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                Select Case item.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                    Case Else
                        Continue For
                End Select
                ' Stops once every collected slot is filled; e.g. 3 eligible source users and 2
                ' slots writes the first two users and returns 2, while 1 eligible user and 2
                ' slots leaves the second slot untouched and returns 1.
                If pageCnt >= updateCount Then Exit For
                ' The existing destination object is overwritten in place, so destList keeps the
                ' same items with new contents and ConvertItem's return value is not needed.
                ConvertItem(item, destList(itemIndexes(pageCnt)), oAppOption)
                pageCnt += 1
            Next

            Return pageCnt
        End Function

        ''' <summary>
        ''' ユーザー情報を変換する。
        ''' </summary>
        ''' <param name="source">変更元</param>
        ''' <param name="dest">変更先(Nullの場合は自動生成)</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV612.Device.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing
            ' When dest is supplied, as MoveCollection does, that same object is updated and
            ' returned.
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.CUserInfo

            With dest
                '認証ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '認証コントロールデータ
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the method equals "CardAuth"; for any
                        ' other method dest.UserAuthData keeps whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data on the user setting is carried over only in this case
                            ' too, and it lands on the new AuthUserSetting created above.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '認証カウンタ
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, and each list below is
                    ' rebuilt in source order, so counts never pile up across repeated
                    ' conversions.
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list is read directly, so all five lists must be
                        ' non-Nothing whenever AuthCounter is present; an empty list gives an
                        ' empty destination list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                '閲覧権限上限レベル
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level settings are copied here because ConvertAuthUserSetting does
                    ' not touch ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '閲覧権限グループ
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referGrp As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty group entries numbered "1" through "20" as strings; no group
                    ' data is read from source, so each entry carries only its number.
                    For idx As Integer = 1 To 20
                        referGrp = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGrp.ReferGroupNo = idx.ToString()
                        .ReferGroupList.Add(referGrp)
                    Next
                End With

                ' The V42 edit flag is mapped to its V612 value through the shared helper rather
                ' than copied as is.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 認証ユーザー設定を変換する。
        ''' </summary>
        ''' <param name="source">変更元</param>
        ''' <param name="dest">変更先(Nullの場合は自動生成)</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a newly created object also replaces the caller's variable; source
            ' and its nested parts are read without checks and must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting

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
                .AccountStop = source.AccountStop

                ' SynchronizedTrack is derived from the TrackName just copied: "Sales" gives "On",
                ' while Nothing or an empty string gives "Off".
                If String.IsNullOrEmpty(.TrackName) = False Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能限定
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

                    ' Each boolean V42 function flag becomes a three-way V612 string: False gives
                    ' "Off", and True gives "All" when BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise; oAppOption is read only when a flag is True.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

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

                    ' Fax sending uses the same mapping; the other function flags copied above
                    ' have no string counterpart.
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

                'プリントトータル上限
                With .TotalPrint
                    ' The limit sections are written field by field into the sub-objects dest
                    ' already holds rather than replacing them.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'モノクロ印刷上限設定
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラー印刷上限設定
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'ボックス数上限設定
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they stand, with no conversion between them.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' カウンタデータを変換する。
        ''' </summary>
        ''' <param name="source">変更元</param>
        ''' <param name="dest">変更先(Nullの場合は自動生成)</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count unchanged; because dest is ByRef, the caller's
            ' variable receives the new object when it was Nothing.
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' カウンタデータを変換する。
        ''' </summary>
        ''' <param name="source">変更元</param>
        ''' <param name="dest">変更先(Nullの場合は自動生成)</param>
        ''' <returns>変更先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            ' The same two-field copy as ConvertTypeCounter, keyed by size code instead of counter
            ' type.
            If dest Is Nothing Then dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
