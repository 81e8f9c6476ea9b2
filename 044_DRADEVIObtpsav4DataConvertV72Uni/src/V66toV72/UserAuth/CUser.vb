' Converts user-authentication records from the V66 data objects into their V72 counterparts.
' CreateCollection builds a new V72 collection with one converted record per source record.
' MoveCollection instead writes source records into selected existing V72 records in place. Both
' route each record through ConvertItem, which hands the settings block to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter, then copies card-auth data,
' refer-level values and edit state and adds twenty numbered refer groups. All methods are Shared
' and keep no state between calls; IsMonochrome only changes how three function-limit values are
' copied.
Namespace V66toV72.UserAuth
    ''' <summary>
    ''' IFの内部データークラス間の変換を行うオブジェクトです
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CUser

        ''' <summary>
        ''' IFの内部データークラス間の変換を行うメソッドです
        ''' </summary>
        ''' <param name="sourceList">変換元のIFの内部データークラス</param>
        ''' <param name="oAppOption">アプリケーション制御情報</param>
        ''' <param name="IsMonochrome">モノクロかどうか</param>
        ''' <returns>変換したIFの内部データークラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection
            ' The result is always a new collection; sourceList is only read, and items keep their
            ' source order.
            Dim dest As New bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection

            For Each Source As bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem allocate a new V72 record
                ' for each item; a Nothing source item yields Nothing, which is passed to Add as
                ' is.
                dest.Add(ConvertItem(Source, Nothing, oAppOption, IsMonochrome))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' IFの内部データークラス間の変換を行うメソッドです
        ''' </summary>
        ''' <param name="sourceList">変換元のIFの内部データークラス</param>
        ''' <param name="destList">変更後のIFの内部データークラス</param>
        ''' <param name="intStartIndex">変更後のIFの内部データークラスコレクションのStartIndex</param>
        ''' <param name="oAppOption">アプリケーション制御情報</param>
        ''' <param name="IsMonochrome">モノクロかどうか</param>
        ''' <returns>変換したIFの内部データークラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            ' NoChangeIndex lists, in ascending order, the positions in destList at or after
            ' intStartIndex whose edit flag is Registered or Modified; these are the only slots
            ' this method overwrites.
            Dim NoChangeIndex() As Integer = Nothing
            Dim NoChangeListCount As Integer = 0
            ' FixedItemIndex is both the next slot to fill and, at the end, the number of destList
            ' items overwritten, which is the return value.
            Dim FixedItemIndex As Integer = 0
            Dim j As Integer
            With destList
                ' Nothing is converted, and 0 is returned, unless an item lies at or after
                ' intStartIndex; an index past the last item skips all work.
                If intStartIndex < .Count Then
                    'Startindexより後ろの位置で変換を行わないIndex番号を取得する。
                    For j = intStartIndex To destList.Count - 1
                        Select Case destList.Item(j).EditFlag
                            Case bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, so after the loop its
                                ' length equals NoChangeListCount.
                                ReDim Preserve NoChangeIndex(NoChangeListCount)
                                NoChangeIndex(NoChangeListCount) = j
                                NoChangeListCount += 1
                        End Select
                    Next

                    If NoChangeListCount > 0 Then
                        'Startindexより後ろの位置で変換を行わないIndex番号が１件以上存在する場合
                        For Each source As bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                            ' Source items with any other edit flag are skipped without using up a
                            ' slot, so slots pair with qualifying source items in order, not with
                            ' source positions.
                            Select Case source.EditFlag
                                Case bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every collected slot is filled, the remaining source
                                    ' items are ignored. Example: destList has 5 items,
                                    ' intStartIndex is 1, items 2 and 4 are Registered or
                                    ' Modified, and three source items qualify: the first two go
                                    ' into items 2 and 4, the third is dropped, and 2 is returned.
                                    If FixedItemIndex >= NoChangeListCount Then Exit For
                                    ' Because an existing record is passed as dest, ConvertItem
                                    ' updates it in place and its return value is not needed. If
                                    ' fewer source items qualify than there are slots, the later
                                    ' slots stay untouched.
                                    ConvertItem(source, (destList.Item(NoChangeIndex(FixedItemIndex))), oAppOption, IsMonochrome)
                                    FixedItemIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return FixedItemIndex
        End Function

        ''' <summary>
        ''' IFの内部データークラス間の変換を行うメソッドです
        ''' </summary>
        ''' <param name="source">変換元のIFの内部データークラス</param>
        ''' <param name="dest">変更後のIFの内部データークラス</param>
        ''' <param name="oAppOption">アプリケーション制御情報</param>
        ''' <param name="IsMonochrome">モノクロかどうか</param>
        ''' <returns>変換したIFの内部データークラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            ' A missing source gives Nothing without creating or touching dest.
            If source Is Nothing Then Return Nothing

            ' When an existing record is passed, it is updated in place, so fields not written
            ' below keep their previous values. Examples are UserAuthData when the source method
            ' is not CardAuth, and AuthCounter when the source has none.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.CUserInfo
            End If

            With dest
                ' The settings object is always replaced by a new one built from the source, even
                ' when dest already had one, because Nothing is passed as its target.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other method, or
                        ' when source UserAuthData is Nothing, dest.UserAuthData is left as it
                        ' was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must run after AuthUserSetting is replaced above; setting it
                            ' earlier would lose the card data when the settings object is swapped
                            ' for the new one.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If source.AuthCounter IsNot Nothing Then
                    ' The counter block is rebuilt from scratch, so counters already on dest are
                    ' discarded rather than merged.
                    .AuthCounter = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthCounter

                    Dim i As Integer = 0
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        .TotalCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each rebuilt list keeps the order and count of its source list; an empty
                        ' source list yields an empty new collection.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' Size counters go through ConvertSizeCounter, while the other four lists
                        ' go through ConvertTypeCounter.
                        .TotalSizeCounterList = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                'ReferLevelSetting設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer-level values are copied here because ConvertAuthUserSetting does not
                    ' touch ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ReferGroupSetting作成

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim rlg As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" to "20", stored as strings, are appended and
                    ' carry no data from the source. The settings object is new on every call, so
                    ' converting the same record again does not stack extra groups.
                    For groupno As Integer = 1 To 20
                        rlg = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        rlg.ReferGroupNo = groupno.ToString()
                        .ReferGroupList.Add(rlg)
                    Next

                End With

                ' The V66 edit flag is mapped to a V72 value by the shared helper rather than
                ' assigned directly, since the two enums live in different namespaces.
                .EditFlag = bt.psa.v4.DataConvertV72.UnityToUnity.V66toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IFの内部データークラス間の変換を行うメソッドです
        ''' </summary>
        ''' <param name="source">変換元のIFの内部データークラス</param>
        ''' <param name="dest">変更後のIFの内部データークラス</param>
        ''' <param name="oAppOption">アプリケーション制御情報</param>
        ''' <param name="IsMonochrome">モノクロかどうか</param>
        ''' <returns>変換したIFの内部データークラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable that holds Nothing gets the new object
            ' written back as well as returned. ConvertItem passes a literal Nothing, so only the
            ' return value reaches it.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                ' ReferLicence and CardAuthData are not set here; ConvertItem fills them after
                ' this method returns.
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
                    ' On colour devices the three values are copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a BlackOnly value is widened to All, and any other
                        ' value passes through unchanged. Example: an EnableCopy2 of "BlackOnly"
                        ' becomes "All". The same rule applies to EnablePrint2 and
                        ' EnablePrintSend2 below.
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
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' from the source.
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' IFの内部データークラス間の変換を行うメソッドです
        ''' </summary>
        ''' <param name="source">変換元のIFの内部データークラス</param>
        ''' <param name="dest">変更後のIFの内部データークラス</param>
        ''' <returns>変換したIFの内部データークラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            ' A Nothing dest is replaced by a new object that also reaches the caller through
            ' ByRef; a supplied dest is overwritten in place.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                ' Only the counter type and its count are carried, each copied without change.
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' IFの内部データークラス間の変換を行うメソッドです
        ''' </summary>
        ''' <param name="source">変換元のIFの内部データークラス</param>
        ''' <param name="dest">変更後のIFの内部データークラス</param>
        ''' <returns>変換したIFの内部データークラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter: a Nothing dest gets a new object, and a supplied one
            ' is overwritten in place.
            If dest Is Nothing Then
                dest = New bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                ' Only the size code and its count are carried, each copied without change.
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
