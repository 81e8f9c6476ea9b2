' Converts v5.0 user authentication records into v5.4 user records, either as a new collection or
' by overwriting selected items of an existing v5.4 collection. Both collection methods pass each
' record to ConvertItem. ConvertItem builds the user setting through ConvertAuthUserSetting,
' copies card data only for card-authenticated users, rebuilds the counter lists, fills in the
' reference licence settings and maps the edit flag. IsMonochrome is carried down to
' ConvertAuthUserSetting, where it decides whether BlackOnly function limits become All, and
' oAppOption travels along the same path.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace V50toV54.UserAuth
    Public Class CUser

#Region "USER INFO"
        ''' <summary>
        ''' Builds a new collection in source order, with each element created fresh since
        ''' ConvertItem receives Nothing as its destination. An empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
            Dim destList As New CUserInfoCollection
            For Each source As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destList items in place and returns how many it overwrote. Indices
        ''' from intStartIndex on whose v5.4 flag is Appended or Modified are recorded in order, and
        ''' matching source items then fill those slots one by one. Example: items 0 to 3, start
        ''' index 1, items 1 and 3 flagged Appended record {1, 3}. Source flags Registered, Deleted,
        ''' Modified, Appended then fill item 1 from the first and item 3 from the third, and 2 is
        ''' returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim i As Integer
            Dim intEditCount As Integer = 0
            Dim intEditIndex As Integer()
            Dim intMoveCount As Integer = 0


            ' Nothing is moved unless intStartIndex is at or below the last destination index,
            ' so at least one destination item must remain from that index on.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The index array grows by one per match and is read only when at
                            ' least one slot was found.
                            ReDim Preserve intEditIndex(intEditCount)
                            intEditIndex(intEditCount) = i
                            intEditCount += 1
                    End Select
                Next

                ' With no slot recorded, sourceList is not walked and 0 is returned.
                If intEditCount > 0 Then
                    For Each source As DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                        Select Case source.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The n-th source item flagged Reference, Add or Edit overwrites
                                ' the destination item at the n-th recorded Add or Edit slot.
                                ' The move stops once the recorded slots are used.
                                If intMoveCount >= intEditCount Then Exit For
                                ' The result is discarded because ConvertItem fills the
                                ' destination object passed to it, which is the item held by
                                ' destList.
                                ConvertItem(source, destList(intEditIndex(intMoveCount)), oAppOption, IsMonochrome)
                                intMoveCount += 1
                        End Select
                    Next
                End If
            End If

            Return intMoveCount
        End Function


        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing.
        ''' AuthUserSetting is replaced by a new object on every call, and the later steps write
        ''' into that new object, so they must stay after this conversion.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
            If source Is Nothing Then Return Nothing

            Dim i As Integer, intGroupNo As Integer
            Dim UserReferLicenceGroup As CUserReferLicenceGroup

            If dest Is Nothing Then dest = New CUserInfo

            With dest
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only for the CardAuth method; for any other method,
                        ' or when source.UserAuthData is Nothing, the destination's UserAuthData
                        ' is left as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must follow the AuthUserSetting conversion above, which does
                            ' not copy CardAuthData and would otherwise discard it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With

                End If

                If Not source.AuthCounter Is Nothing Then
                    ' With source counters, a new counter object replaces the destination's, and
                    ' the five lists are rebuilt in source order with new counter objects. Without
                    ' source counters, the destination's counters are kept.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0

                        .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Reference-level settings are copied here, not in ConvertAuthUserSetting, into
                ' the setting object created above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered 1 to 20 are appended with only their number set,
                    ' whatever the source holds; for example, the seventh pass adds a group whose
                    ' ReferGroupNo is the string 7.
                    For intGroupNo = 1 To 20 Step 1
                        UserReferLicenceGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        UserReferLicenceGroup.ReferGroupNo = intGroupNo.ToString
                        .ReferGroupList.Add(UserReferLicenceGroup)
                    Next
                End With


                ' The v5.0 edit flag is mapped to its v5.4 value through CCommon.GetEditFlag.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Creates dest when it is Nothing, copies the user fields, and writes the function, print,
        ''' colour-send and box limits into the sub-objects dest already holds. CardAuthData and the
        ''' reference licence settings are not set here; ConvertItem handles them.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting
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

                ' SynchronizedTrack is derived from the copied track name: a name such as Sales
                ' gives On, while Nothing or an empty string gives Off.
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
                    ' In a colour conversion the three values are copied unchanged; in a
                    ' monochrome one only the exact value BlackOnly becomes All, and any other
                    ' value is kept.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then .EnableCopy2 = "All" Else .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then .EnablePrint2 = "All" Else .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then .EnablePrintSend2 = "All" Else .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                    ' Scan and fax-send limits have no monochrome rule and are copied in both
                    ' cases.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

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

                .BoxNumberLimit.IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .BoxNumberLimit.Limit = source.BoxNumberLimit.Limit
                .BoxNumberLimit.LimitOn = source.BoxNumberLimit.LimitOn
                .BoxNumberLimit.LimitValue = source.BoxNumberLimit.LimitValue


            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies counter type and count, creating dest when Nothing; ConvertItem always passes
        ''' Nothing, so each call there returns a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, for a size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function


#End Region

    End Class


End Namespace
