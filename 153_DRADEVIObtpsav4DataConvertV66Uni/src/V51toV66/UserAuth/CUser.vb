' Converts user-authentication records from the V51 data objects to the V66 ones. CreateCollection
' builds a new V66 collection with one converted item per source item. MoveCollection instead
' writes into existing V66 entries that are flagged Modified or Deleted, pairing them in order
' with source entries flagged Appended, Modified or Deleted. Both paths go through ConvertItem,
' which hands the user settings to ConvertAuthUserSetting and each counter list to
' ConvertTypeCounter or ConvertSizeCounter. IsMonochrome is passed down to ConvertAuthUserSetting,
' where it turns "BlackOnly" function limits into "All".
Imports DRADEVIO.bt.psa.v4
Namespace V51toV66.UserAuth
    Public Class CUser

#Region "Convert"

        ''' <summary>
        ''' Each source item is converted into a fresh V66 object because ConvertItem gets Nothing
        ''' as its dest. The result therefore has exactly as many entries as sourceList, in the same
        ''' order, and no existing V66 data is reused.
        ''' </summary>
        Public Shared Function CreateCollection _
                    (ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                     ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                     ByVal IsMonochrome As Boolean) _
                    As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection

            Dim destList As New Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection
            Dim objItem As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo
            For Each objItem In sourceList
                destList.Add(ConvertItem(objItem, Nothing, oAppOption, IsMonochrome))
            Next objItem

            Return destList

        End Function

        ''' <summary>
        ''' Overwrites existing V66 entries in place and returns how many were overwritten. For
        ''' example, suppose destList has flags [unflagged, Modified, Deleted, Modified] and
        ''' intStartIndex is 1; then the targets are indexes 1, 2 and 3. If the source flags are
        ''' Appended, unflagged, Modified, Appended, Deleted, the first three flagged source items
        ''' fill indexes 1, 2 and 3. The loop then stops before the Deleted item, and the method
        ''' returns 3.
        ''' </summary>
        Public Shared Function MoveCollection _
                    (ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                     ByRef destList As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                     ByVal intStartIndex As Integer, _
                     ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                     ByVal IsMonochrome As Boolean) _
                    As Integer

            Dim i As Integer
            Dim intPos As Integer
            Dim intTargetListIndex() As Integer = Nothing

            intPos = 0
            Dim intTargetCount As Integer = 0
            Dim objItem As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo
            With destList
                ' The return value is then 0.
                If intStartIndex <= .Count - 1 Then
                    ' Collects the indexes of Modified or Deleted entries from intStartIndex to
                    ' the end. Entries with any other flag are passed over by Continue For and are
                    ' never touched.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one slot for each match, so intPos ends up as both
                        ' the array length and the number of targets.
                        ReDim Preserve intTargetListIndex(intPos)
                        intTargetListIndex(intPos) = i
                        intPos += 1
                    Next i
                    ' With no targets, sourceList is never walked and intTargetCount stays 0.
                    If intPos > 0 Then
                        For Each objItem In sourceList
                            Select Case objItem.EditFlag
                                Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every collected target has been filled, so
                                    ' leftover flagged source items are ignored. If the source has
                                    ' fewer flagged items, the remaining targets keep their old
                                    ' contents and the return value is below intPos.
                                    If intTargetCount >= intPos Then Exit For
                                    ' Because a non-Nothing dest is passed, ConvertItem sets the
                                    ' properties of the object already held in destList. The
                                    ' return value can therefore be discarded.
                                    ConvertItem(objItem, .Item(intTargetListIndex(intTargetCount)), oAppOption, IsMonochrome)
                                    intTargetCount += 1
                            End Select
                        Next objItem
                    End If
                End If
            End With

            Return intTargetCount

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, or a new object when dest
        ''' is Nothing, and returns it. With an existing dest, any part this method does not assign
        ''' keeps its previous value.
        ''' </summary>
        Public Shared Function ConvertItem _
                    (ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo, _
                     ByVal dest As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo, _
                     ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                     ByVal IsMonochrome As Boolean) _
                    As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo

            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                dest = New Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.CUserInfo
            End If
            Dim i As Integer
            Dim j As Integer
            Dim item As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
            ' AuthUserSetting
            With dest
                ' AuthUserSetting is always replaced by a newly built object rather than merged
                ' into dest's old one. It must be set before the CardAuthData copy and the
                ' ReferLicence blocks below, because those write into it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' For any other method, dest.UserAuthData is left as it was: defaults for
                        ' a new object, or the old values for an entry being overwritten by
                        ' MoveCollection.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            'DeviceAuthMethodがcardAuthの場合のみ、UserAuthDataをコンバートする。
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            'CardAuthDataは、UserAuthDataの内容にカードデータをのせるためにコンバートする。
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' The counter block is rebuilt only when the source has one; otherwise dest keeps
                ' whatever AuthCounter it already held.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' TotalCounterList
                        i = 0
                        ' Each counter list is a new collection filled in source order.
                        ' ConvertTypeCounter is given Nothing, so no counter object is shared with
                        ' an older list.
                        .TotalCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add _
                                (ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i
                        ' CopyCounterList
                        .CopyCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add _
                                (ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i
                        ' PrintCounterList
                        .PrintCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add _
                                (ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i
                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add _
                                (ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters follow the same pattern, producing a new V66 size counter
                        ' for each source entry.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add _
                                (ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' ReferLicence.ReferLevelSetting
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level setting is copied field by field from the source settings
                    ' into the object created at the AuthUserSetting step.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' ReferLicence.ReferGroupSetting
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries numbered "1" through "20" (j.ToString gives "1"
                    ' for j = 1). The numbering comes from the loop alone; no group data is read
                    ' from the source.
                    For j = 1 To 20
                        item = New Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        item.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(item)
                    Next
                End With
                ' The V51 and V66 edit-flag enums are separate types, so the flag is passed
                ' through the shared GetEditFlag helper rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' dest is ByRef, so a new object created here also replaces the caller's argument.
        ''' ConvertItem passes the literal Nothing, though, and only uses the returned object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting _
                    (ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                     ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                     ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                     ByVal IsMonochrome As Boolean) _
                    As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                ' 2011.08.11 追加
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                ' DM1.0不具合管理表No.0000489 2014.03.03 Start
                If Not String.IsNullOrEmpty(.TrackName) = True Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                ' DM1.0不具合管理表No.0000489 2014.03.03 End

                ' 2011.08.11 追加 End
                ' FunctionLimit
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
                    ' Devices that are not monochrome get the three colour-sensitive limits copied
                    ' unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, "BlackOnly" is widened to "All" for copy, print
                        ' and print-send; any other value, such as "All", passes through as is.
                        ' For example, an EnablePrint2 of "BlackOnly" becomes "All".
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
                    ' Scan and fax-send limits are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' TotalPrint
                With .TotalPrint
                    ' The total print limit and its on/off switch are copied directly; the order
                    ' of the next three blocks does not matter, since each writes a separate
                    ' sub-object.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                ' ColorSend
                With .ColorSend
                    ' Only the IsSend switch is carried over for colour sending.
                    .IsSend = source.ColorSend.IsSend
                End With
                ' BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the V66 box limit receives every field this code reads from the source.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating a new V66 counter when dest is
        ''' Nothing. ConvertItem always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter _
                    (ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
                     ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
                    As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter, but copies SizeCode in place of CounterType; the count is
        ''' copied as is.
        ''' </summary>
        Public Shared Function ConvertSizeCounter _
                    (ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                     ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
                    As Global.DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New v4.DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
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
