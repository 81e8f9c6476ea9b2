' Converts V421 user authentication records into V74 user records, either as a new collection or
' by overwriting selected entries of an existing V74 collection. CreateCollection and
' MoveCollection both hand each source user to ConvertItem, which builds or fills one V74 user.
' ConvertItem passes the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. All methods are Shared and keep no state, and the only
' option they read is CAppOption.BulkFunctionConvertTrueIsColor, which decides how enabled
' functions map to colour levels. Apart from UserAuthData and AuthCounter, sub-objects of the
' source are dereferenced without checks, so callers must supply fully populated V421 records.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

#End Region

Namespace V421toV74.UserAuth
Public Class CUser

#Region " Public Function "
    ''' <summary>sourceListを変換した新しいコレクションを作成します。</summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV74.Device.UserAuth.CUserInfoCollection

        ' Each source entry becomes a newly built V74 user because ConvertItem is given Nothing as
        ' its destination; order is preserved and an empty source yields an empty collection.
        Dim destList As New DataObjectV74.Device.UserAuth.CUserInfoCollection()

        For Each _source As DataObjectV421.Device.UserAuth.CUserInfo In sourceList
            ' A Nothing entry in sourceList comes back from ConvertItem as Nothing and is added as
            ' it is.
            destList.Add(ConvertItem(_source, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>intStartIndex番目から既存のCUserInfoにコレクションデータを上書きします。</summary>
    ''' <remarks>上書くデータが存在しない場合、既存のCUserInfoはそのままの状態になります。</remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV421.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

        Dim ie As Int32
        ' Indexes into destList of entries that may be overwritten, grown by one element per
        ' match; it stays unallocated when nothing matches.
        Dim updateFlagIndex() As Int32
        Dim updateFlagCount As Int32 = 0
        ' Number of destination entries actually overwritten, which is also the return value.
        Dim actionCount As Int32 = 0

        With destList

            ' A start index at or past the end leaves destList untouched and returns 0.
            If intStartIndex < destList.Count Then
                For ie = intStartIndex To destList.Count - 1
                    ' Only destination entries already flagged Modified or Appended are eligible
                    ' targets, and entries with any other flag are never written. For example,
                    ' with intStartIndex 2 and flags [Appended, Modified, other, Modified] at
                    ' indexes 2 to 5, the slots are [2, 3, 5].
                    Select Case destList(ie).EditFlag
                        Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified,
                         DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve updateFlagIndex(updateFlagCount)
                            updateFlagIndex(updateFlagCount) = ie
                            updateFlagCount += 1
                    End Select
                Next

                ' With no eligible slot the source list is not read at all.
                If updateFlagCount > 0 Then
                    For Each _source As DataObjectV421.Device.UserAuth.CUserInfo In sourceList
                        Select Case _source.EditFlag
                            Case EEditFlag.Registered,
                             EEditFlag.Appended,
                             EEditFlag.Modified
                                ' Each non-Delete source fills the next recorded slot in order.
                                ' For example, sources [Non, Delete, Edit] with slots [3, 7] write
                                ' source 0 into entry 3 and source 2 into entry 7. More non-Delete
                                ' sources than slots are not moved.
                                If actionCount >= updateFlagCount Then Exit For
                                ' The existing V74 object is filled in place, so the update shows
                                ' through destList without reassigning the element; the value
                                ' ConvertItem returns is not used here.
                                ConvertItem(_source,
                                    DirectCast(destList(updateFlagIndex(actionCount)), DataObjectV74.Device.UserAuth.CUserInfo), oAppOption)
                                actionCount += 1
                            Case EEditFlag.Deleted
                                '移行先に対応する項目が存在しないため何もしない
                        End Select

                    Next
                End If
            End If
        End With
        ' The result is never more than the number of eligible slots; for example, three
        ' non-Delete sources and two slots return 2.
        Return actionCount
    End Function

    ''' <summary>sourceをdestに上書きします。</summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV74.Device.UserAuth.CUserInfo

        ' A Nothing source yields Nothing even when dest was supplied, and dest is left unchanged.
        If source Is Nothing Then Return Nothing
        ' Without a destination a new V74 user is created and returned; otherwise the given object
        ' is modified and also returned.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.CUserInfo
        End If

        Dim _dest As DataObjectV74.Device.UserAuth.CUserInfo = dest

        With _dest
            ' The whole settings block is replaced by a new object rather than updated, so
            ' settings already on dest are discarded. The later writes into AuthUserSetting (card
            ' data, refer level, refer groups) land on this new object and must stay after this
            ' line.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card details are copied only for the "CardAuth" method; for any other method
                    ' dest.UserAuthData keeps whatever it already held.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData lives on the settings block, so it is set on the
                        ' AuthUserSetting created above.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' Counters are rebuilt as fresh collections rather than merged.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer

                    '-------------------------------------------
                    ' TotalCounterList項目
                    '-------------------------------------------
                    .TotalCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each source counter is copied into a new V74 counter in index order; the
                    ' source list must not be Nothing because its Count is read directly.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    '-------------------------------------------
                    ' CopyCounterList項目
                    '-------------------------------------------
                    .CopyCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    '-------------------------------------------
                    ' PrintCounterList項目
                    '-------------------------------------------
                    .PrintCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    '-------------------------------------------
                    ' ScanFaxCounterList項目
                    '-------------------------------------------
                    .ScanFaxCounterList = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    '-------------------------------------------
                    ' TotalSizeCounterList項目
                    '-------------------------------------------
                    .TotalSizeCounterList = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies SizeCode and Count
                    ' for each entry.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' Refer level is copied here, after the settings block was rebuilt, because
            ' ConvertAuthUserSetting does not carry ReferLicence over.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' 20デフォルト設定
                Dim referLicence As DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Group numbers are added as the strings "1" to "20", with their other fields left
                ' at defaults; no refer group data is taken from the source.
                For rIndex As Integer = 1 To 20
                    referLicence = New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    referLicence.ReferGroupNo = rIndex.ToString()
                    .ReferGroupList.Add(referLicence)
                Next
            End With

            ' The V421 edit flag is translated to the V74 enum through CCommon.GetEditFlag rather
            ' than copied, since the two enums are distinct types.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies a V421 settings block into dest and creates it when dest is Nothing; because dest is
    ''' ByRef, the caller's variable then refers to the new object, which is also returned. Source
    ''' FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and BoxNumberLimit must be
    ''' present.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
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

            ' SynchronizedTrack is derived from the track name just copied: "On" for any non-empty
            ' name, "Off" for Nothing or an empty string.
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
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                ' Each of print, print send, scan, copy and fax send also gets a three-level
                ' string: false gives "Off", and true gives "All" when
                ' BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". For example,
                ' IsEnableCopy true with the option off yields EnableCopy2 "BlackOnly".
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

                ' Fax send follows the same rule, while Box, USB, web browser and the other flags
                ' have only their boolean copied.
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

            ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they stand,
            ' with no reconciliation between them.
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
    ''' TypeCounter情報を移行先のTypeCounterに入れ替える
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

        ' Creates a counter when dest is Nothing; a supplied object is overwritten in place.
        ' ConvertItem always passes Nothing, so each call from there yields a new counter.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' SizeCounter情報を移行先のSizeCounterに入れ替える
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

        ' Same pattern as ConvertTypeCounter: a new counter when dest is Nothing, otherwise the
        ' supplied one is overwritten in place.
        If dest Is Nothing Then
            dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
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
