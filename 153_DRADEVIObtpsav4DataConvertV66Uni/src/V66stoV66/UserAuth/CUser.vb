' Converts user-authentication records from the V66s data objects into V66 data objects, field by
' field. CreateCollection builds a new destination list by running ConvertItem on every source
' record. MoveCollection instead overwrites destination records already flagged Appended or
' Modified, pairing them in order with source records flagged Registered, Appended or Modified.
' ConvertItem assembles one user from several parts: ConvertAuthUserSetting, a copy of
' authentication data made only for card authentication, counter lists built with
' ConvertTypeCounter and ConvertSizeCounter, and a fixed set of twenty refer groups. The
' IsMonochrome flag affects only three function-limit values inside ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66stoV66.Common

Namespace V66stoV66.UserAuth
    ''' <summary>
    ''' CUser変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser


        ''' <summary>
        ''' コレクション変換メソッド
        ''' </summary>
        ''' <param name="sourceList">移動元コレクション(共通機能用)</param>
        ''' <param name="oAppOption">AppOption情報(共通機能用)</param>
        ''' <param name="IsMonochrome">モノクロ(共通機能用)</param>
        ''' <returns>移動先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfoCollection,
                                            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                            ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            ' The destination list is always new, and each source item is converted with a Nothing
            ' destination, so ConvertItem allocates a fresh record per entry and the output keeps
            ' the source order and count.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' コレクション用差分移動メソッド
        ''' </summary>
        ''' <param name="sourceList">移動元コレクション</param>
        ''' <param name="destList">移動先コレクション</param>
        ''' <param name="intStartIndex">移動先で比較開始位置を示すインデックス0開始</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <returns>移動元で処理した行数を返す</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfoCollection,
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection,
                                          ByVal intStartIndex As Integer,
                                          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                          ByVal IsMonochrome As Boolean) As Integer

            Dim i As Integer
            ' Holds the positions in destList, from intStartIndex on, that may be overwritten; it
            ' grows one slot at a time with ReDim Preserve and stays Nothing while no position
            ' qualifies.
            Dim srcIndex() As Integer = Nothing
            Dim srcIndexCount As Integer = 0
            ' Counts how many collected positions have been filled; it is also the return value,
            ' so it equals the number of source items converted.
            Dim destIndex As Integer = 0

            With destList
                ' A start index past the last element skips all work and returns 0, leaving
                ' destList unchanged.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Appended or Modified destination rows are targets, and rows with
                        ' any other flag are left as they are. Example: with 5 rows, start 2, and
                        ' rows 2 to 4 flagged Modified, some other flag, Appended, srcIndex
                        ' becomes {2, 4} and srcIndexCount becomes 2.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended,
                                 DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve srcIndex(srcIndexCount)
                                srcIndex(srcIndexCount) = i
                                srcIndexCount += 1
                        End Select
                    Next
                    If srcIndexCount > 0 Then
                        ' Source rows are matched to the collected positions strictly in order,
                        ' not by any key: the first qualifying source row fills the first
                        ' collected position, the second fills the second, and so on.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                ' Source rows with any other flag are skipped and use up no
                                ' destination position.
                                Case DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered,
                                     DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended,
                                     DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected position is filled, so extra
                                    ' source rows are ignored; if the source runs out first, the
                                    ' remaining positions keep their old contents. Continuing the
                                    ' example, source rows flagged Registered, Modified, Appended
                                    ' fill positions 2 and 4, the loop stops at the third, and 2
                                    ' is returned.
                                    If destIndex >= srcIndexCount Then Exit For
                                    ' The existing destination object is passed, so ConvertItem
                                    ' writes into it in place and its return value is not needed.
                                    CUser.ConvertItem(sourceItem, .Item(srcIndex(destIndex)), oAppOption, IsMonochrome)
                                    destIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return destIndex
        End Function

        ''' <summary>
        ''' 単一アイテム変換メソッド
        ''' </summary>
        ''' <param name="source">移動元アイテム</param>
        ''' <param name="oAppOption">AppOption情報(共通機能用)</param>
        ''' <param name="dest">移動先アイテム</param>
        ''' <param name="IsMonochrome">モノクロ(共通機能用)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.CUserInfo,
                                       ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo,
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                       ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo

            ' A Nothing source yields Nothing and leaves any given destination untouched.
            If source Is Nothing Then Return Nothing

            ' 移動先アイテム生成
            If dest Is Nothing Then
                ' A new record is created only when the caller gave none; MoveCollection passes
                ' existing items, which are updated in place.
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, which
                ' replaces whatever AuthUserSetting the destination held; every later write to
                ' dest.AuthUserSetting in this method lands on that new object.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                'UserAuthData(UserAuthData)
                If (Not source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Authentication data is copied only for the exact string "CardAuth"; for
                        ' any other method the destination UserAuthData is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Uses dest explicitly because the enclosing With refers to
                            ' UserAuthData. This must run after the AuthUserSetting replacement
                            ' above, or the copied card data would be thrown away with the old
                            ' object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                'AuthCounter(AuthCounter)
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is always built, so counters on an existing destination
                    ' are replaced rather than merged; when the source has no AuthCounter, the
                    ' destination's counter is left unchanged.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                    Dim i As Integer
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        'TotalCounterList
                        i = 0
                        ' Each list is rebuilt from scratch and filled element by element in
                        ' source order; an empty source list gives an empty destination list,
                        ' since a loop from 0 to -1 runs zero times.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(
                                CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        'CopyCounterList
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(
                                CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        'PrintCounterList
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(
                                CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        'ScanFaxCounterList
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(
                                CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'TotalSizeCounterList
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters use their own collection type and ConvertSizeCounter,
                        ' unlike the four type-counter lists above.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(
                                CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Writes into the refer-level setting of the AuthUserSetting object just built,
                ' not into one the destination held before.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel 'IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel 'ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referGroupLicence As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' The twenty refer groups are not taken from the source: each conversion
                    ' appends groups numbered "1" through "20", as strings and with no other
                    ' fields set, to the new setting's ReferGroupList.
                    For i = 1 To 20
                        referGroupLicence = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroupLicence.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroupLicence)
                    Next
                End With
                ' The edit flag is translated between the two enum types through
                ' CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear    'IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' AuthUserSetting変換メソッド
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <param name="oAppOption">AppOption情報</param>
        ''' <param name="IsMonochrome">モノクロ</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting,
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting,
                                                     ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                     ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            ' Reuses a caller-supplied object; because dest is ByRef, a newly created object also
            ' becomes visible in the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' Only top-level values are assigned directly; nested groups such as TotalPrint,
            ' BwPrint, ColorPrint, ColorSend, FunctionLimit and BoxNumberLimit are written in
            ' place, so they must already exist on dest.
            With CType(dest, DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting)
                .AuthNo = source.AuthNo    'AuthNo
                .UserType = source.UserType    'UserType
                .Address = source.Address    'Address
                .UserName = source.UserName    'UserName
                .OverWritePassword = source.OverWritePassword    'OverWritePassword
                .Password = source.Password    'Password
                .TargetTrackType = source.TargetTrackType    'TargetTrack
                .TrackID = source.TrackID    'TrackID
                .TrackName = source.TrackName    'TrackName
                .IconID = source.IconID    'IconID
                .AccountStop = source.AccountStop    'AccountStop
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit    'Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn    'IsLimitOn
                End With
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn    'IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint    'IsPrint
                    .Limit = source.BwPrint.Limit    'Limit
                End With
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn    'IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint    'IsPrint
                    .Limit = source.ColorPrint.Limit    'Limit
                End With
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend    'IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint    'IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan    'IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend    'IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy    'IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend    'IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox    'IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput    'EnableAddressManualInput
                    'IsEnableScanToUsb
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'IsEnableAuthDevice
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'IsEnableMobilePrint
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    'IsEnableUsbRead
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'IsEnableWebBrowser
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    'IsEnableFileUpload
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    'IsEnableFileDownload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' In colour mode the three values are copied as they are.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2    'EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2    'EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2    'EnablePrintSend2
                    Else
                        'EnableCopy2
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" _
                        Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'EnablePrint2
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" _
                        Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'EnablePrintSend2
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" _
                        Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' Scan and fax-send values are copied whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2    'EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2    'EnableFaxSend2
                End With
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
                    ' independently, and no agreement between them is checked here.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn 'IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit 'Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn 'LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue 'LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' TypeCounter変換メソッド
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Creates the counter only when the caller passed none; since dest is ByRef, the
            ' caller's variable then holds the new object. ConvertItem always passes Nothing, so
            ' every converted counter is a fresh object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If

            With CType(dest, DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter)
                ' Copies the counter kind and its count, the only two fields converted.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' SizeCounter変換メソッド
        ''' </summary>
        ''' <param name="source">変換元アイテム</param>
        ''' <param name="dest">変換先アイテム</param>
        ''' <returns>変換先アイテム</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter,
                                                  ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, but copies a size code instead of a
            ' counter type.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            End If

            With CType(dest, DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter)
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
