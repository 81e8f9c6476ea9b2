' Converts user authentication records from V613 data objects into V74 data objects.
' CreateCollection builds a new V74 collection by passing each source user through ConvertItem,
' while MoveCollection writes converted users into existing entries of a destination collection.
' ConvertItem uses ConvertAuthUserSetting for the user settings and ConvertTypeCounter and
' ConvertSizeCounter for the counter lists, then copies card authentication data, the reference
' level and the edit flag itself. The IsMonochrome flag is passed down to ConvertAuthUserSetting,
' where it changes how three function-limit values are mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter

Namespace V613toV74.UserAuth

    ''' <summary>
    ''' CUserクラスの変換を担うクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' CUserInfoCollectionを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元のCollection</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>Ver7.4のCUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfoCollection

            ' The result is always a new collection with one element per source element, in source
            ' order; a source element that is Nothing adds Nothing, because ConvertItem returns
            ' Nothing for it.
            Dim oDestList As DataObjectV74.Device.UserAuth.CUserInfoCollection = New DataObjectV74.Device.UserAuth.CUserInfoCollection

            For Each oSource As CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a fresh V74
                ' CUserInfo for each element, so no destination object is shared between elements.
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption, IsMonochrome))
            Next

            ' An empty source list yields an empty, non-Nothing collection.
            Return oDestList

        End Function

        ''' <summary>
        ''' CUserInfoCollectionの各要素を移し変える
        ''' </summary>
        ''' <param name="sourceList">移し変え元のCollection</param>
        ''' <param name="destList">移し変え先のCollection</param>
        ''' <returns>編集した項目の数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                              ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer

            ' intIndex collects the destination positions that may be overwritten and grows by one
            ' slot per hit; it stays Nothing when no entry qualifies, which is why the later loop
            ' runs only when intCount is above zero.
            Dim intIndex() As Integer = Nothing
            Dim intCount As Integer = 0
            ' Counts the source items actually converted into destination slots; this is the
            ' return value.
            Dim intResultCount As Integer = 0
            Dim i As Integer

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Entries before intStartIndex are never examined or changed.
                    For i = intStartIndex To .Count - 1
                        ' Only destination entries whose V74 flag is Modified or Registered become
                        ' target slots; all other entries are left alone.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve extends the array by one and keeps the indexes
                                ' already stored. For example, with intStartIndex 1 and entries 1
                                ' and 3 flagged Modified or Registered, intIndex becomes {1, 3}
                                ' and intCount becomes 2.
                                ReDim Preserve intIndex(intCount)
                                intIndex(intCount) = i
                                intCount += 1
                            Case Else
                        End Select
                    Next

                    If intCount > 0 Then
                        ' Sources and destinations are paired by position. The n-th source flagged
                        ' none, delete or add is converted into the n-th edited or re-got entry
                        ' collected above. Qualifying items beyond the last slot are not
                        ' converted.
                        For Each oSource As CUserInfo In sourceList
                            ' The source side is filtered on the V613 flags, not the V74 flags
                            ' used for the destination. Continuing the example, the first
                            ' qualifying source goes into destList(1), the second into
                            ' destList(3), and a third ends the loop.
                            Select Case oSource.EditFlag
                                Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended
                                    '編集／再取得のフラグが立っている項目について処理を行う
                                    If intResultCount >= intCount Then Exit For
                                    ' The existing destination entry is updated in place and the
                                    ' return value is not needed. ConvertItem also overwrites that
                                    ' entry's EditFlag with the mapped source flag, replacing the
                                    ' Modified or Registered flag that selected it.
                                    ConvertItem(oSource, .Item(intIndex(intResultCount)), oAppOption, IsMonochrome)
                                    intResultCount += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is between 0 and intCount, and it is 0 whenever intStartIndex is past the
            ' end or no slot qualifies.
            Return intResultCount

        End Function

        ''' <summary>
        ''' CUserInfoを変換する
        ''' </summary>
        ''' <param name="source">変換元のCUserInfo</param>
        ''' <param name="dest">変換したCUserInfo</param>
        ''' <returns>Ver7.4のCUserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                           ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) _
                                           As DataObjectV74.Device.UserAuth.CUserInfo

            ' A missing source returns Nothing and leaves any given destination unchanged.
            If source Is Nothing Then Return Nothing

            ' A supplied destination is reused, so an object already held in a collection keeps
            ' its place; only a missing one is created.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Nothing is passed as the destination, so AuthUserSetting always becomes a newly
                ' built setting object, and whatever setting dest held before is replaced rather
                ' than updated.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other method, the
                        ' destination's UserAuthData keeps its existing values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' dest.AuthUserSetting was rebuilt above, so the card data is written
                            ' into the new setting object, taken from the source settings rather
                            ' than from UserAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a source counter, the destination's AuthCounter is left as it was.
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any previous one, so counts are never merged
                    ' with old values.
                    .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each list is rebuilt from scratch with the same count and order as the
                        ' source list, and every element is copied into a new V74 object.
                        .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters carry a size code instead of a counter type, so they use
                        ' their own converter.
                        .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                '2014.01.22 オプションアプリケーションの権限レベル追加
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The reference level is copied here rather than in ConvertAuthUserSetting,
                    ' onto the setting object created above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                '2014.04.09 オプションアプリケーションの所属グループ追加
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim _ReferLic As DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty group entries numbered "1" to "20" are appended with only their group
                    ' number set; nothing is read from the source group settings.
                    For i As Integer = 1 To 20
                        _ReferLic = New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        _ReferLic.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(_ReferLic)
                    Next
                End With

                ' The V613 edit flag is mapped to the V74 enum by the shared common helper.
                .EditFlag = UnityToUnity.V613toV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSettingを変換する
        ''' </summary>
        ''' <param name="source">変換元のCAuthUserSetting</param>
        ''' <param name="dest">変換したCAuthUserSetting</param>
        ''' <returns>Ver7.4のCAuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                               ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByVal oAppOption As CAppOption, _
                                               ByVal IsMonochrome As Boolean) _
                                                As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            ' ByRef lets a caller's Nothing variable receive the created object. ConvertItem
            ' passes a literal Nothing, so from there a new object is always built.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' source and each of its nested setting objects are dereferenced without a check,
                ' so they must not be Nothing.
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

                ' Nested limit objects on dest are filled field by field rather than replaced, so
                ' they must already exist on the destination.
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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' On a colour device, the three colour-mode values are copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, "BlackOnly" is widened to "All". For example,
                        ' EnableCopy2 "BlackOnly" becomes "All", while any other value such as
                        ' "All" is copied as is. Print and print-send follow the same rule.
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
                    ' Scan and fax-send values are copied whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                ' either form stays available to readers of the V74 object.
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
        ''' CTypeCounterを変換する
        ''' </summary>
        ''' <param name="source">変換元のCTypeCounter</param>
        ''' <param name="dest">変換したCTypeCounter</param>
        ''' <returns>Ver7.4のCTypeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            ' Same reuse-or-create pattern as the other converters; ByRef passes a newly created
            ' counter back through the caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' Only the counter type and count are copied, so a converted counter list keeps
                ' the same values in the same order as the source list.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounterを変換する
        ''' </summary>
        ''' <param name="source">変換元のCSizeCounter</param>
        ''' <param name="dest">変換したCSizeCounter</param>
        ''' <returns>Ver7.4のCSizeCounter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            ' A new size counter is made only when none is supplied, and the code and count are
            ' then copied onto it.
            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
