' Converts user authentication records from the V55 object model into the V60 model.
' CreateCollection builds a new V60 collection, while MoveCollection writes converted records over
' existing V60 entries chosen by edit flag. Both pass each record through ConvertItem. ConvertItem
' calls ConvertAuthUserSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter
' for each counter entry, then fills refer-licence data on the settings object it has just
' created. The IsMonochrome flag is passed down to ConvertAuthUserSetting, where it changes how
' the colour-mode choices are copied.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V55toV60.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Converts every source entry into a new V60 record and appends it in source order, so the
        ''' result has as many entries as sourceList. ConvertItem returns Nothing for a Nothing
        ''' entry, and that Nothing is appended as it is.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection
            For Each srcItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(srcItem, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing V60 entries in place instead of adding new ones, and returns how
        ''' many were written. destList is only read for its items, which are changed through their
        ''' references; the collection variable itself is never reassigned, even though it is passed
        ''' ByRef.
        ''' </summary>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
            
            Dim intCount As Integer
            Dim intIndex As Integer
            Dim arrIndex() As Integer = Nothing
            intIndex = 0
            Dim intRemoveCount As Integer = 0

            With destList
                ' Runs only when intStartIndex is at or below the last index, so a start past the
                ' last entry writes nothing and returns 0.
                If (intStartIndex <= (.Count - 1)) Then
                    ' Collects, in index order, the positions from intStartIndex onward whose edit
                    ' flag is Registered or Modified; only these slots may be overwritten. For
                    ' example, with five entries, a start of 2, Registered at 2, another flag at 3
                    ' and Modified at 4, arrIndex becomes {2, 4} and intIndex becomes 2.
                    For intCount = intStartIndex To (.Count - 1)
                        Select Case .Item(intCount).EditFlag
                            Case DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one element per hit and keeps the earlier
                                ' values. arrIndex starts as Nothing, and ReDim Preserve to index
                                ' 0 creates its first element.
                                ReDim Preserve arrIndex(intIndex)
                                arrIndex(intIndex) = intCount
                                intIndex += 1
                        End Select
                    Next

                    ' With no qualifying slot the source list is never read and 0 is returned.
                    If intIndex > 0 Then
                        ' Each source entry flagged All, Modified or Delete fills the next
                        ' collected slot. For example, slots 3 and 7 with two qualifying sources
                        ' put the first into entry 3 and the second into entry 7. Qualifying
                        ' sources left over once the slots run out are not moved.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intRemoveCount >= intIndex Then Exit For
                                    ' The existing V60 record is passed as dest, so ConvertItem
                                    ' changes it in place and its return value is not needed.
                                    ' Source entries with any other flag are skipped and use no
                                    ' slot.
                                    ConvertItem(sourceItem, .Item(arrIndex(intRemoveCount)), oAppOption, IsMonochrome)
                                    intRemoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Equals the number of slots filled, which is never more than the number of qualifying
            ' destination entries.
            Return intRemoveCount
        End Function

        ''' <summary>
        ''' Builds or refreshes one V60 user record from a V55 record and returns it. A Nothing
        ''' source gives Nothing and leaves dest untouched. When dest is given, AuthUserSetting is
        ''' always replaced with a new object, and AuthCounter is replaced whenever the source has
        ''' one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo
            End If

            With dest
                ' Nothing is passed, so a new settings object is built. It must be assigned before
                ' the card-data and refer-licence steps below, because they write into this new
                ' object, not into what dest held before.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other method, or
                        ' when the source UserAuthData is Nothing, dest.UserAuthData keeps what it
                        ' already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            'V2.2.2.0 Add Start
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            'V2.2.2.0 Add End
                        End If
                    End With
                End If
                ' When the source has no counter block, dest.AuthCounter is left as it was.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        'ƒJƒEƒ“ƒg“®‚¯‚È‚³‚±‚¤
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not touch ReferLicence, so the refer-level switch
                ' and value are copied here onto the new settings object.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Source group settings are not read. Instead, 20 new group objects are appended,
                ' numbered "1" through "20" as strings, and ReferGroupNo is their only value set
                ' here.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim objUserReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    For intIndex As Integer = 1 To 20
                        objUserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup

                        objUserReferLicenceGroup.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(objUserReferLicenceGroup)
                    Next
                End With
                ' The edit flag is mapped between the two models' separate enum types by the
                ' shared helper.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the account, password, tracking, print-limit, function-limit and box-limit
        ''' settings field by field into dest, creating dest when it is Nothing. Because dest is
        ''' ByRef, a caller's Nothing variable receives the new object. source and its sub-objects
        ''' are read without a Nothing check.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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

                    'V1.0.3.0 Add Start
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    'V1.0.3.0 Add End
                    'V2.2.0.0 Add Start
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    'V2.2.0.0 Add End
                    'V2.10.0.0_20 Add Start
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    'V2.10.0.0_20 Add End

                    'V2.2.1.0 Add Start
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    'V2.2.1.0 Add End

                    'V2.3.0.1 Add Start
                    If Not IsMonochrome Then
                        ' On a colour device the three colour-mode choices are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else  'V2.3.0.1 Add End
                        ' On a monochrome device a BlackOnly choice for copy, print or print-send
                        ' becomes All, and any other value passes through. For example, a source
                        ' copy of BlackOnly and a print of All both arrive as All.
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
                    ' Scan and fax-send choices are copied unchanged whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Uses the same pattern for size counters: the size code and count are copied into dest,
        ''' which is created when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
