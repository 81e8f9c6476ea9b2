' Converts V34 user-authentication records into V422 ones. CreateCollection builds a new V422
' collection from every source user. MoveCollection instead overwrites, in order, the existing
' V422 entries flagged Appended or Modified with eligible source users. Both go through
' ConvertItem, which fills one destination user: ConvertAuthUserSetting handles the account
' settings, and ConvertTypeCounter and ConvertSizeCounter handle each counter list. ConvertItem
' then builds the reference-group list and maps the edit flag with GetEditFlag from the imported
' CCommon.
Imports System.Runtime.InteropServices
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV422.Common.CCommon

Namespace V34toV422.UserAuth
    <ComVisible(False)> _
    Public Class CUser

#Region "Convert Collection"

        ''' <summary>
        ''' Create Collection Convert
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection) As DataObjectV422.Device.UserAuth.CUserInfoCollection
            ' Each source user is converted into a fresh V422 object, since ConvertItem receives
            ' Nothing as dest, and is added in source order; an empty source yields an empty
            ' collection, and a Nothing entry adds the Nothing that ConvertItem returns for it.
            Dim destList As New DataObjectV422.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Move Collection Convert
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            '------------------------------
            'New Data
            '------------------------------
            Dim intaDestIndex() As Integer = Nothing
            ' intaDestIndex collects the destination positions to overwrite, intDestCount is how
            ' many were found, and intc counts the source items converted so far and becomes the
            ' return value.
            Dim intDestCount As Integer = 0
            Dim intc As Integer = 0

            'Make New IDX
            With destList
                Dim i As Integer
                ' Conversion only runs when intStartIndex is below Count. For example, with
                ' Count 5 and a start of 5 nothing is converted and 0 is returned.
                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        ' Only destination slots flagged Appended or Modified are eligible; for
                        ' example, with start 0 and flags Registered, Appended, Modified, Deleted,
                        ' the collected positions are 1 and 2.
                        If (.Item(i).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Or _
                           .Item(i).EditFlag = DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                            ' The array grows by one per match and stays Nothing until the first
                            ' match, so it is only read after the intDestCount > 0 check below.
                            ReDim Preserve intaDestIndex(intDestCount)
                            intaDestIndex(intDestCount) = i
                            intDestCount += 1
                        End If
                    Next
                    If intDestCount > 0 Then
                        'Convert
                        For Each sourceItem As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                            ' Source items flagged NO_CHANGE, ADD or UPDATE are paired by position
                            ' with the collected slots: the nth such source item fills the nth ADD
                            ' or UPDATE destination item. REMOVE and TEMP_ source items are
                            ' skipped and use no slot. Items beyond the collected slots are not written.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled: with three
                                    ' eligible source users and two slots, two are converted and 2
                                    ' is returned.
                                    If intc >= intDestCount Then Exit For
                                    ' The destination item is updated in place and the returned
                                    ' reference is ignored; ConvertItem overwrites its Appended or
                                    ' Modified flag with the source's mapped flag.
                                    ConvertItem(sourceItem, .Item(intaDestIndex(intc)))
                                    intc += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count of destination items overwritten, which is 0 when no eligible slot or
            ' source user was found.
            Return intc
        End Function

#End Region

#Region "Convert Item"

        ''' <summary>
        ''' Convert CollectItem - CollectItem
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, _
                                      ByVal dest As DataObjectV422.Device.UserAuth.CUserInfo) As DataObjectV422.Device.UserAuth.CUserInfo
            Dim subIdx As Integer
            Dim i As Integer

            ' A Nothing source returns Nothing at once, without creating or touching dest.
            If source Is Nothing Then Return Nothing
            ' dest is ByVal here, so an object created for a Nothing dest reaches the caller only
            ' through the return value.
            If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.CUserInfo
            With dest
                If Not source.AuthUserSetting Is Nothing Then
                    ' AuthUserSetting is replaced by a new object from ConvertAuthUserSetting
                    ' rather than filled in, so any values dest held there before are dropped.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If
                If Not source.UserAuthData Is Nothing Then
                    ' UserAuthData is written field by field into the object dest already holds,
                    ' so dest.UserAuthData must not be Nothing.
                    With .UserAuthData
                        ' Records whose DeviceAuthMethod is BiometricAuth are skipped, leaving
                        ' dest's authentication data and card data as they were.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Relies on source.AuthUserSetting being set, since it is read here
                            ' without a check, and on dest.AuthUserSetting existing.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is always rebuilt from scratch, replacing any counters
                    ' dest had.
                    .AuthCounter = New DataObjectV422.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        subIdx = 0
                        ' Each of the five counter lists is rebuilt in source order with fresh
                        ' items from ConvertTypeCounter or ConvertSizeCounter; an empty source
                        ' list gives an empty list, but every source list must be non-Nothing
                        ' because its Count is read.
                        .TotalCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subIdx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(subIdx), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subIdx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(subIdx), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subIdx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(subIdx), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounterCollection
                        For subIdx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(subIdx), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounterCollection
                        For subIdx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(subIdx), Nothing))
                        Next
                    End With
                End If
                ' Runs for every source user and reads source.AuthUserSetting.ReferLicence without
                ' a check, so the source must carry an AuthUserSetting with a ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 groups numbered "1" to "20" regardless of the source's group data;
                    ' Add appends, so these follow whatever ReferGroupList already holds.
                    For i = 1 To 20
                        Dim clsWork As DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        clsWork = New DataObjectV422.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        clsWork.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(clsWork)
                    Next
                End With
                ' GetEditFlag resolves through the CCommon imported at the top of the file.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert CAuthUserSetting
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                                ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting) As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef and is created when Nothing; nested objects such as FunctionLimit and
            ' TotalPrint are filled in place, so a dest passed in must already hold them, and the
            ' source's nested objects must be non-Nothing.
            If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting
            With dest
                ' ReferLicence and CardAuthData are not copied here; ConvertItem sets them after
                ' this call.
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
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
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
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, each
                ' field to its namesake.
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
        ''' Convert TypeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, _
                                             ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            ' Creates a counter when dest is Nothing, storing it in the caller's variable through
            ' ByRef, and copies the counter type and count.
            If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, _
                                             ByRef dest As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same pattern as ConvertTypeCounter, with SizeCode in place of
            ' CounterType.
            If dest Is Nothing Then dest = New DataObjectV422.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
