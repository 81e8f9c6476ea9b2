' Converts user-authentication records from the V34 data objects into the V421 data objects.
' CreateCollection builds a new V421 collection from a V34 one, while MoveCollection writes edited
' V34 users into V421 entries that already exist and are flagged Modified or Appended. Both hand
' each user to ConvertItem, which copies the setting, auth data and counters and calls
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts. Each
' converter fills the dest it is given, or creates one when dest is Nothing, and returns it; the
' class keeps no fields, so calls need no order.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V34toV421.Common.CCommon

Namespace V34toV421.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Each source is converted into a newly created entry (dest is Nothing), so the result
        ''' keeps the source order and count; a Nothing element still adds a Nothing entry, since
        ''' ConvertItem returns Nothing for it. An empty source gives an empty collection.
        ''' </summary>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Works in two passes: first it collects the indexes of dest entries from intStartIndex
        ''' onward flagged Modified or Appended, then it overwrites those entries with edited
        ''' sources. It returns how many sources were written. Example: start 0 with dest flags
        ''' Modified, other, Appended gives slots {0, 2}; sources flagged Appended, Deleted,
        ''' Modified fill dest(0) and dest(2), the third finds no slot, and 2 is returned.
        ''' </summary>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intEdit As Integer = 0
            ' Holds the dest indexes found in the first pass, in ascending order; it stays Nothing
            ' when no entry qualifies.
            Dim intEditTarget() As Integer = Nothing
            Dim intInsertCnt As Integer = 0

            With destList
                ' A start index beyond the last entry leaves the list untouched and returns 0.
                If intStartIndex < .Count Then

                    For i = intStartIndex To .Count - 1

                        Select Case .Item(i).EditFlag

                            Case DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended

                                ' The array grows by one element per match, so its length always
                                ' equals intEdit.
                                ReDim Preserve intEditTarget(intEdit)
                                intEditTarget(intEdit) = i
                                intEdit += 1

                        End Select
                    Next

                    ' Without any slot the second pass is skipped and 0 is returned.
                    If intEdit > 0 Then

                        Dim source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo

                        For Each source In sourceList

                            Select Case source.EditFlag

                                Case DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Deleted

                                    ' Each edited source takes the next collected slot in order,
                                    ' so sources and slots are paired by position alone. A source
                                    ' flagged Delete also uses up a slot, although only Add and
                                    ' Update entries were collected as slots. Sources beyond the
                                    ' collected slots are not written.
                                    If intInsertCnt >= intEdit Then Exit For
                                    ' ConvertItem gets the existing entry as dest, so it fills
                                    ' that entry's members instead of creating one, and its return
                                    ' value is not needed.
                                    ConvertItem(source, .Item(intEditTarget(intInsertCnt)))
                                    intInsertCnt += 1

                            End Select

                        Next
                    End If

                End If
            End With

            Return intInsertCnt
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise fills dest, or a new V421 user when dest
        ''' is Nothing, and returns it. The edit flag is mapped through GetEditFlag, and
        ''' IsExecuteCounterClear is copied as is.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.CUserInfo

            Dim intCountGroupNo As Integer
            Dim intCountCounter As Integer
            Dim oTypeCounter As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            Dim oAuthCounter As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthCounter
            Dim oUserReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' copy nvram storing data.
                If Not source.AuthUserSetting Is Nothing Then
                    ' Nothing is passed as dest, so a fresh setting object replaces any setting
                    ' the existing dest held instead of being merged into it.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)
                End If

                If Not source.UserAuthData Is Nothing Then

                    ' UserAuthData is not created here; the fields are written onto the object
                    ' dest already holds.
                    With .UserAuthData

                        '認証デバイスがバイオ認証の場合、認証データをコピーしない
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This reads source.AuthUserSetting and writes dest.AuthUserSetting,
                            ' although neither was checked above, so both must exist whenever
                            ' UserAuthData is copied.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any counter on dest, and each of the five
                    ' lists below is rebuilt as a fresh collection in source order, so nothing
                    ' from an earlier conversion survives.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        intCountCounter = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' An empty source list runs no pass and leaves an empty collection.
                        For intCountCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCountCounter), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCountCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCountCounter), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCountCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCountCounter), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intCountCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCountCounter), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                        For intCountCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCountCounter), Nothing))
                        Next

                    End With
                End If

                ' Refer level values are copied onto the dest setting built above, reading
                ' source.AuthUserSetting without the null check used earlier.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' and,  referred group setting is inherited from old device which is already dismantled and does not exist.
                ' In this time, the converted user is always set not-using group.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 groups numbered "1" to "20" as strings, with only ReferGroupNo set.
                    ' They are appended to whatever list the setting already holds, and no source
                    ' group data is read.
                    For intCountGroupNo = 1 To 20
                        oUserReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oUserReferLicenceGroup.ReferGroupNo = intCountGroupNo.ToString
                        .ReferGroupList.Add(oUserReferLicenceGroup)
                    Next
                End With

                ' build process info.
                .EditFlag = GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the setting field by field. FunctionLimit, TotalPrint, BwPrint, ColorPrint,
        ''' ColorSend and BoxNumberLimit are not created here, so dest must already hold them;
        ''' source and each of its nested parts must be non-Nothing. Because dest is ByRef, a caller
        ''' passing a Nothing variable gets the new object back in it.
        ''' </summary>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                ' Identity, password and track fields are plain assignments with no conversion or
                ' checks.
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
                'IconNo delete 

                With .FunctionLimit
                    ' Function limits are copied flag for flag; the V421 object is given the same
                    ' eight switches the V34 object has.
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

                ' Black-and-white and colour print limits each copy the limit switch, the print
                ' permission and the limit value.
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

                ' Both IsLimitOn/Limit and LimitOn/LimitValue are copied, so the two pairs keep
                ' whatever values the source held, even if they differ.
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
        ''' Copies the counter type and its count; source must be non-Nothing, and a Nothing dest is
        ''' replaced through ByRef.
        ''' </summary>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the paper size code and its count in the same way as ConvertTypeCounter, with the
        ''' same Nothing rules.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
