' Converts user authentication records from the v3.1 data objects into the v4.2.1 ones.
' CreateCollection builds a new destination list by running ConvertItem on each source user.
' MoveCollection instead writes converted users into existing destination slots flagged Appended
' or Modified. ConvertItem is the hub: it hands the settings block to ConvertAuthUserSetting and
' each counter entry to ConvertTypeCounter or ConvertSizeCounter, copies the rest itself, and maps
' the edit flag last. Every converter creates its destination when given Nothing and returns it,
' so callers can either build new objects or fill existing ones.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Namespace V31toV421.UserAuth
Public Class CUser

#Region "Create Device Parameter Methods"
    ''' <summary>
    ''' Create Collection method
    ''' </summary>
    ''' <param name="sourceList">Source collection</param>
    ''' <returns>Destination collection</returns>
    ''' <remarks>
    ''' CreateId：20121126
    ''' UpdateId：<br/>
    ''' UpdateNote：
    ''' </remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection) As CUserInfoCollection
        ' Each source item gets a new destination object because ConvertItem is passed Nothing. A
        ' Nothing source item adds a Nothing entry, and an empty source gives an empty list.
        Dim destList As New CUserInfoCollection
        For Each source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(source, Nothing))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Move Collection method
    ''' </summary>
    ''' <param name="sourceList">Source collection</param>
    ''' <param name="destList">Destination collection</param>
    ''' <param name="intStartIndex">Index of destination collection to start copy</param>
    ''' <returns>Number of destination items that were filled</returns>
    ''' <remarks>
    ''' CreateId：20121126
    ''' UpdateId：<br/>
    ''' UpdateNote：
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
        ' arrIndex holds the destination indices that may receive data and grows one slot at a
        ' time. intLength is its used length, and intIndex counts slots already filled, which is
        ' also the return value.
        Dim arrIndex() As Integer = Nothing
        Dim intLength As Integer = 0
        Dim intIndex As Integer = 0
        Dim intLoop As Integer
        With destList
            ' With 5 entries, a start index of 3 scans slots 3 and 4, while a start index of 5 or
            ' more fills nothing and returns 0.
            If intStartIndex < .Count Then
                For intLoop = intStartIndex To .Count - 1
                    Select Case .Item(intLoop).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve extends the array by one while keeping earlier
                            ' entries, so marked slots at 3, 5 and 6 end as arrIndex = {3, 5, 6}.
                            ReDim Preserve arrIndex(intLength)
                            arrIndex(intLength) = intLoop
                            intLength += 1
                    End Select
                Next
                ' Without any marked slot the source is never read and the function returns 0.
                If intLength > 0 Then
                    For Each oSourceUInfo As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                        Select Case oSourceUInfo.EditFlag
                            ' Source items in any other state are skipped and do not use up a
                            ' slot.
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Pairing is by order: the n-th source item in state None, Add or
                                ' Update fills the n-th marked destination slot. Source items beyond
                                ' the marked slots are not written.
                                If intIndex >= intLength Then Exit For
                                ' Converts into the existing destination object, so its place in
                                ' destList is kept. ConvertItem still replaces that object's
                                ' AuthUserSetting and AuthCounter and sets its EditFlag from the
                                ' source.
                                ConvertItem(oSourceUInfo, .Item(arrIndex(intIndex)))
                                intIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns the number of slots filled: 2 marked slots with 3 qualifying sources give 2, and
        ' 3 marked slots with 1 qualifying source give 1.
        Return intIndex
    End Function

    ''' <summary>
    ''' Convert UserInfo
    ''' </summary>
    ''' <param name="source">Source object</param>
    ''' <param name="dest">Destination object</param>
    ''' <returns>CUserInfo object</returns>
    ''' <remarks>
    ''' CreateId：20121126
    ''' UpdateId：<br/>
    ''' UpdateNote：
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo) As CUserInfo
        Dim intLoop As Integer
        Dim intCounterLoop As Integer
        ' A missing source returns Nothing and leaves any given dest untouched.
        If source Is Nothing Then Return Nothing
        If dest Is Nothing Then dest = New CUserInfo

        With dest
            If Not source.AuthUserSetting Is Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, which
                ' replaces whatever dest held, including a dest reused by MoveCollection.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
            End If
            If Not source.UserAuthData Is Nothing Then
                ' Writes into dest's existing UserAuthData object rather than creating one.
                With .UserAuthData
                    ' Records whose method is "BiometricAuth" keep dest's current auth data. Every
                    ' other method copies the five fields and the card data.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Reads the source settings and writes into the settings object assigned
                        ' above, so this line must stay after that conversion.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object is built each time, so counters on a reused dest are
                ' discarded rather than merged.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intLoop = 0
                    ' Each list is recreated and then filled in source order, with one new
                    ' converted element per source element. An empty source list gives an empty
                    ' destination list.
                    .TotalCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                    Next
                    .CopyCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                    Next
                    .PrintCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                    Next
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next
                    ' Size counters go through ConvertSizeCounter, which carries SizeCode instead
                    ' of CounterType.
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next

                End With
            End If
            ' Refer level values are copied straight from the source's nested settings into the
            ' settings object assigned above.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oReferLicenceGroup As CUserReferLicenceGroup
                ' Adds twenty groups numbered "1" to "20" as strings, with only ReferGroupNo set.
                ' No source group data is read, and the groups are appended to whatever the list
                ' already holds.
                For intCounterLoop = 1 To 20
                    oReferLicenceGroup = New CUserReferLicenceGroup()
                    oReferLicenceGroup.ReferGroupNo = intCounterLoop.ToString
                    .ReferGroupList.Add(oReferLicenceGroup)
                Next
            End With

            ' The edit flag is set last from the source flag through CCommon.GetEditFlag.
            ' MoveCollection chooses slots by their destination flags, so after a move each filled
            ' slot's flag comes from the source item.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert AuthUserSetting
    ''' </summary>
    ''' <param name="source">Source object</param>
    ''' <param name="dest">Destination object</param>
    ''' <returns>CAuthUserSetting object</returns>
    ''' <remarks>
    ''' CreateId：20121126
    ''' UpdateId：<br/>
    ''' UpdateNote：
    ''' </remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
        ' ByRef lets a caller that passes a Nothing variable receive the new object in that
        ' variable as well as in the return value.
        If dest Is Nothing Then dest = New CAuthUserSetting

        With dest
            ' Copies field by field into dest's existing nested objects, such as FunctionLimit and
            ' TotalPrint. Those objects are not created here.
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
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
            ' Both flag and value pairs are copied as they stand: IsLimitOn with Limit, and
            ' LimitOn with LimitValue.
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
    ''' Convert Type Counter object
    ''' </summary>
    ''' <param name="source">Source object</param>
    ''' <param name="dest">Destination object</param>
    ''' <returns>CTypeCounter object</returns>
    ''' <remarks>
    ''' CreateId：20121126
    ''' UpdateId：<br/>
    ''' UpdateNote：
    ''' </remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
        ' Only the counter type and count are carried over. Every caller in this class passes
        ' Nothing, so each call builds a new counter.
        If dest Is Nothing Then dest = New CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert Size Counter object
    ''' </summary>
    ''' <param name="source">Source object</param>
    ''' <param name="dest">Destination object</param>
    ''' <returns>CSizeCounter object</returns>
    ''' <remarks>
    ''' CreateId：20121126
    ''' UpdateId：<br/>
    ''' UpdateNote：
    ''' </remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
        ' Works like ConvertTypeCounter, but copies SizeCode instead of CounterType.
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
