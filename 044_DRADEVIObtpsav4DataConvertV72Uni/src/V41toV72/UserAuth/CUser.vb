' Converts V41 user-authentication records into V72 user records, either as a new collection or by
' writing converted users into chosen slots of an existing V72 collection. CreateCollection and
' MoveCollection both delegate each user to ConvertItem, which builds or overwrites one V72 user.
' ConvertItem calls ConvertAuthUserSetting for the settings block and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. The CAppOption passed into the collection methods is
' handed down unchanged and is only read in ConvertAuthUserSetting, where it chooses between
' colour and black-only function values.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter

Namespace V41toV72.UserAuth

    ''' <summary>
    ''' All members are Shared and keep no state between calls, so each conversion depends only on
    ''' its arguments.
    ''' </summary>
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' Userコレクションの作成
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <returns></returns>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection,
        oAppOption As CAppOption) As CUserInfoCollection
            ' The result starts empty and gets one entry per source entry, in source order, so an
            ' empty source list yields an empty collection.
            Dim destList As New CUserInfoCollection
            For Each source As SrcUserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh CUserInfo
                ' for every source user.
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' Userコレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元データ</param>
        ''' <param name="destList">削除対象のデータを作成</param>
        ''' <returns>変換されたデータの一覧</returns>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection,
                                              ByRef destList As CUserInfoCollection,
                                              intStartIndex As Integer,
                                              oAppOption As CAppOption) As Integer
            ' intIndexes collects the destination positions that may be overwritten.
            ' intConvertCount is the number of those positions, and intUpdateCount is the number
            ' actually written, which is the value returned.
            Dim i As Integer
            Dim intConvertCount As Integer = 0
            Dim intUpdateCount As Integer = 0
            Dim intIndexes() As Integer = Nothing
            With destList
                ' Nothing is converted unless intStartIndex is below Count, so with 5 entries
                ' and a start index of 5 or more the method returns 0 and leaves destList
                ' unchanged.
                If intStartIndex < .Count Then
                    ' Scanning starts at intStartIndex, so destination entries before it are never
                    ' chosen even if flagged.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Modified,
                                CEnumDefine.EEditFlag.Deleted
                                ' The array grows by one element per match, so after the loop it
                                ' holds exactly intConvertCount indexes in ascending order.
                                ReDim Preserve intIndexes(intConvertCount)
                                intIndexes(intConvertCount) = i
                                intConvertCount += 1
                        End Select
                    Next
                    'Update/Delete対象はある時
                    If intConvertCount > 0 Then
                        ' Source entries flagged None, Create or Update are written, in order,
                        ' into the collected destination slots. Each one takes the next slot;
                        ' once every slot is filled, the remaining source entries are not moved.
                        ' Source entries with other flags are skipped and take no slot.
                        For Each source As SrcUserAuth.CUserInfo In sourceList
                            ' Source flags come from the V41 enum, while destination flags are
                            ' from the V72 enum. For example, destination flags at indexes 1 to 3
                            ' of Modified, Deleted and Modified with start index 1 give slots 1, 2
                            ' and 3. If only two source users are Registered, Appended or
                            ' Modified, slots 1 and 2 are overwritten, slot 3 keeps its data and 2
                            ' is returned.
                            Select Case source.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Registered,
                                    SrcCommon.CEnumDefine.EEditFlag.Appended,
                                    SrcCommon.CEnumDefine.EEditFlag.Modified
                                    ' Stops before intIndexes would be read past its last element
                                    ' once every collected slot has been used.
                                    If intUpdateCount >= intConvertCount Then Exit For
                                    ' The existing destination object is passed in and modified in
                                    ' place by ConvertItem, so the collection itself is not
                                    ' reassigned and its Count does not change.
                                    ConvertItem(source, .Item(intIndexes(intUpdateCount)), oAppOption)
                                    intUpdateCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intUpdateCount
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' UserInfoデータの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換するデータ</param>
        ''' <returns>変換されたデータ</returns>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As CUserInfo,
        oAppOption As CAppOption) As CUserInfo
            ' A missing source yields Nothing rather than an empty user; CreateCollection adds
            ' that result as it is.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo
            End If
            With dest
                ' AuthUserSetting is always replaced by a newly built object, so any settings
                ' already on an existing destination are discarded. It must be assigned before the
                ' card block below, because that block writes CardAuthData onto this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                'Card情報変換
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card fields are copied only when the method is exactly "CardAuth"
                        ' (case-sensitive string compare). For any other value, the destination's
                        ' UserAuthData keeps whatever it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is taken from the source settings rather than from
                            ' UserAuthData, and it is set only in the card case because
                            ' ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                'Counter情報変換
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, so counters are rebuilt
                    ' rather than merged. When the source has no AuthCounter, the destination's
                    ' AuthCounter is left untouched.
                    .AuthCounter = New Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intCount As Integer = 0
                        '全てのTotleCounterを変更する
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is rebuilt element by element with fresh counter
                        ' objects, keeping the source order and count. An empty source list gives
                        ' an empty destination list.
                        For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCount), Nothing))
                        Next
                        '全てのCopyCounterを変更する
                        .CopyCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCount), Nothing))
                        Next
                        '全てのPrintCounterを変更する
                        .PrintCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCount), Nothing))
                        Next
                        '全てのScanFaxCounterを変更する
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCount), Nothing))
                        Next
                        '全てのTotleSizeCounterを変更する
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCount), Nothing))
                        Next
                    End With
                End If

                ' Refer level is changed from Order to Specify
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable flag and the level value are carried over; other members of
                    ' the level setting keep the values on the new AuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Add Refer group list
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referLicenceGroup As CUserReferLicenceGroup
                    ' Adds twenty group entries whose numbers are the strings "1" to "20",
                    ' regardless of the source data, to whatever list the new AuthUserSetting
                    ' already holds.
                    For i As Integer = 1 To 20
                        referLicenceGroup = New CUserReferLicenceGroup
                        referLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referLicenceGroup)
                    Next
                End With
                ' The V41 edit flag is translated to the V72 enum by the shared helper rather than
                ' cast, since the two enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' This is copied last, and nothing earlier in the method reads it.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region
#Region "ConvertAuthUserSetting"
        ''' <summary>
        '''  UserAuthSettingデータの変換
        ''' </summary>
        ''' <param name="source">変換元データ</param>
        ''' <param name="dest">変換するデータ</param>
        ''' <returns>変換されたデータ</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As CAppOption) As CAuthUserSetting
            ' Because dest is ByRef, a newly created object is also stored in the caller's
            ' variable. ConvertItem passes the literal Nothing, so there only the return value
            ' matters. The source must not be Nothing, since its members are read without a check.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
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
                ' V52以降。CSV到着時、TrackNameを設定しない場合でも、SynchronizedTrackがOnとなってしまい、CSVインポートエラーになってしまう　問題対応
                .IconID = source.IconID
                ' The test reads the already copied TrackName. For example, Nothing or "" gives
                ' "Off", and any non-empty name, even a single space, gives "On".
                If String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "Off"
                Else
                    .SynchronizedTrack = "On"
                End If
                ' ここまで
                With .FunctionLimit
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

                    ' V52以降。CSV到着時、Print/Copy/PrintSend機能の制御フラッグ　追加
                    If source.FunctionLimit.IsEnablePrint Then
                        ' oAppOption is read only when the corresponding function is enabled, so a
                        ' Nothing option fails only for users with at least one of these five
                        ' functions on.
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
                    ' ここまで
                End With

                ' The print-limit blocks copy the limit value and flags one to one, with no range
                ' checks, so out-of-range limits pass through unchanged.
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
                ' Only IsSend is copied for colour send; other members keep the defaults of the
                ' new object.
                .ColorSend.IsSend = source.ColorSend.IsSend

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the boolean pair IsLimitOn/Limit and the pair LimitOn/LimitValue are
                    ' copied, so both forms reach the V72 object as they were in the source.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        '''  ConvertTypeCounterの場合の変換
        ''' </summary>
        ''' <param name="dest">変換元の設定</param>
        ''' <param name="source">変換するデータ</param>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter,
    ByRef dest As CTypeCounter) As CTypeCounter
            ' As with the settings conversion, dest is ByRef, so a created counter is written back
            ' to the caller's variable. ConvertItem passes Nothing and uses only the returned
            ' object.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If
            With dest
                ' Counter type and count are copied as they are, and the source counter must not
                ' be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

#End Region

#Region "ConvertSizeCounter"
        ''' <summary>
        '''  ConvertSizeCounter場合の変換
        ''' </summary>
        ''' <param name="dest">変換元の設定</param>
        ''' <param name="source">変換するデータ</param>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter,
        ByRef dest As CSizeCounter) As CSizeCounter
            ' Mirrors ConvertTypeCounter for size counters: it creates the target when missing and
            ' copies the size code and count.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region

    End Class

End Namespace
