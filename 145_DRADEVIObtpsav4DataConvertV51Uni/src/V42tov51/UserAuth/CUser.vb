' Converts user authentication records from the V42 data model to the V51 data model, either one
' user at a time or a whole collection. CreateCollection and MoveCollection both pass each user
' through ConvertItem. ConvertItem in turn calls ConvertAuthUserSetting for the settings block,
' and ConvertTypeCounter or ConvertSizeCounter for each counter entry. CreateCollection builds a
' fresh V51 list, while MoveCollection writes converted users over existing V51 slots flagged
' Deleted or Registered. The item converters share one pattern: a Nothing destination is replaced
' by a new object, the fields are copied, and the destination is returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter

Namespace V42tov51.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Returns a new V51 list with one converted entry per source entry, in source order; each
        ''' entry is built from scratch because ConvertItem gets Nothing as its destination. A
        ''' Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing is added
        ''' as is, so both lists have the same count. An empty sourceList yields an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
            For Each deviceSource As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(deviceSource, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses existing V51 entries instead of appending. Slots at or after intStartIndex whose
        ''' flag is Deleted or Registered are overwritten, in index order, by the qualifying source
        ''' users, and the number written is returned. Example: dest flags Registered, Appended,
        ''' Deleted, Registered with intStartIndex 1 give free slots 2 and 3; with three Appended or
        ''' Modified source users, the first two fill slots 2 and 3, the third stops the loop, and
        ''' the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                    ByVal intStartIndex As Integer, _
                                    ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            ' Indices of destList entries that may be overwritten, grown by one element per hit;
            ' it stays Nothing when no slot qualifies.
            Dim intDestIndex() As Integer = Nothing
            ' intDestCout counts the collected slots; intSourceCount, left at its default of 0,
            ' counts the source users written and is the return value.
            Dim intDestCout, intSourceCount As Integer
            intDestCout = 0

            With destList
                ' Nothing is moved unless intStartIndex is at most the last index of destList.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only Deleted and Registered entries fall through to be recorded; every
                        ' other flag skips the index.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intDestIndex(intDestCout)
                        intDestIndex(intDestCout) = i
                        intDestCout = intDestCout + 1
                    Next
                    ' With no free slot, the source list is not read at all and 0 is returned.
                    If intDestCout > 0 Then
                        For Each value As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                            Select Case value.EditFlag
                                ' Source users flagged Appended, Registered or Modified are taken;
                                ' any other flag is passed over without using a slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every free slot has been used, so extra source
                                    ' users are dropped rather than added.
                                    If intSourceCount >= intDestCout Then Exit For
                                    ' Converts in place into the next free slot; ConvertItem
                                    ' replaces that entry's AuthUserSetting and sets its EditFlag
                                    ' from the source user's flag.
                                    ConvertItem(value, destList.Item(intDestIndex(intSourceCount)), oAppOption)
                                    intSourceCount = intSourceCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intSourceCount
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
        ''' source returns Nothing and leaves dest untouched. Because dest is ByVal, a newly created
        ''' object reaches the caller only through the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo,
                                           ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo,
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting is always rebuilt as a new object here, so this must run before
                ' the card data below is written into it; run later, it would discard that
                ' CardAuthData.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only when the method equals "CardAuth";
                        ' for any other value, the destination's UserAuthData fields and
                        ' CardAuthData keep what they already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Without a source counter block, the destination's AuthCounter is left as it was;
                ' otherwise a new one replaces it.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthCounter
                    Dim intIndex As Integer
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        intIndex = 0
                        ' Each of the five counter lists is rebuilt as a new collection holding
                        ' one converted copy per source entry, in source order; an empty source
                        ' list gives an empty collection.
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next intIndex
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next intIndex
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next intIndex
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                        Next intIndex
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next intIndex
                    End With
                End If

                ' The refer level is copied field by field into the AuthUserSetting built above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    ' Adds twenty refer groups numbered "1" to "20", with only the number set.
                    ' Nothing is taken from the source groups, and Add appends to whatever the
                    ' list already holds.
                    For i = 1 To 20
                        Dim referLicenseGroup As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenseGroup = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referLicenseGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referLicenseGroup)
                    Next
                End With

                ' The V42 edit flag is mapped to the V51 enumeration by the shared helper rather
                ' than copied.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V42tov51.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one user's settings into dest, creating dest when it is Nothing; because dest is
        ''' ByRef, the caller's variable then holds the new object too. source is read without a
        ''' check and must not be Nothing, and oAppOption is read only when scan or fax send is
        ''' enabled.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting,
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting,
                                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' SynchronizedTrack is derived, not copied: it is "On" when the track name just
                ' copied is non-empty, and "Off" when that name is Nothing or empty.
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
                    ' V51 also keeps string levels alongside the booleans: print, print send and
                    ' copy map True to "All" and False to "Off".
                    If source.FunctionLimit.IsEnablePrint Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Scan and fax send have a third level, and when enabled the app option
                    ' decides between "All" and "BlackOnly". Example: IsEnableScan True with
                    ' BulkFunctionConvertTrueIsColor False gives "BlackOnly"; IsEnableScan False
                    ' gives "Off" whatever the option.
                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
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

                ' The limit blocks are copied field by field into the sub-objects dest already
                ' holds; none of them is replaced.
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
        ''' Copies counter type and count into dest, creating it when Nothing; ConvertItem always
        ''' passes Nothing, so each call yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter,
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Size counters follow the same pattern: size code and count are copied into dest, or into
        ''' a new object when dest is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter,
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
