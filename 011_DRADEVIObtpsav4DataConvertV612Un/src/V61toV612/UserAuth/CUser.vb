' Converts user-authentication records from the DataObjectV61 model into the DataObjectV612 model,
' either into a new collection or by overwriting chosen entries of an existing one.
' CreateCollection and MoveCollection both hand each user to ConvertItem. ConvertItem uses
' ConvertAuthUserSetting for the permission block and ConvertTypeCounter and ConvertSizeCounter
' for the counter lists. The class keeps no state of its own. The only inputs besides the records
' are the IsMonochrome flag, which changes how colour-restricted permissions are mapped, and
' oAppOption, which is passed down to ConvertAuthUserSetting without being read there.
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V61toV612.UserAuth

    ''' <summary>
    ''' Every member is Shared, so callers use the class without creating an instance.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Builds a new V612 collection with one converted entry per source entry, in source order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption, _
                                                ByVal IsMonochrome As Boolean) As CUserInfoCollection

            Dim destinationList As New CUserInfoCollection
            For Each sourceItem As DataObjectV61.Device.UserAuth.CUserInfo In sourceList
                ' ConvertItem receives Nothing as dest, so every entry is a freshly created
                ' CUserInfo. A source entry that is Nothing makes ConvertItem return Nothing, and
                ' that Nothing is what gets passed to Add.
                destinationList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destinationList

        End Function

        ''' <summary>
        ''' Overwrites existing destination entries with converted source entries instead of
        ''' appending. The return value is how many destination entries were overwritten, which is
        ''' never more than the number of Appended or Modified destinations found from intStartIndex
        ''' onward.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As CAppOption,
                                              ByVal IsMonochrome As Boolean) As Integer

            Dim destinationIndex As Integer
            ' upDateIndex holds the positions of destination entries that may be overwritten. It
            ' stays Nothing until the first match, so it is only read when updateCount is above 0.
            Dim upDateIndex() As Integer = Nothing
            Dim updateCount As Integer = 0
            Dim sourceCount As Integer = 0
            Dim userInfo As DataObjectV61.Device.UserAuth.CUserInfo

            With destList
                ' When intStartIndex is .Count or higher, nothing is scanned or converted and
                ' 0 is returned. Example: with 5 items and start 5, the block is skipped.
                If intStartIndex <= .Count - 1 Then
                    For destinationIndex = intStartIndex To .Count - 1
                        Select Case .Item(destinationIndex).EditFlag
                            Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The array grows by one slot per match while keeping earlier
                                ' entries, so it always holds exactly updateCount positions in
                                ' ascending order.
                                ReDim Preserve upDateIndex(updateCount)
                                upDateIndex(updateCount) = destinationIndex

                                updateCount += 1

                        End Select
                    Next

                    ' When no destination entry qualifies, sourceList is not iterated at all.
                    If 0 < updateCount Then
                        For Each userInfo In sourceList
                            Select Case userInfo.EditFlag
                                Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                        DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' The nth source item with one of these three flags overwrites
                                    ' the nth added or updated destination found above, in order.
                                    ' Such source items beyond updateCount are not moved.
                                    If sourceCount >= updateCount Then Exit For
                                    ' ConvertItem fills the existing destination object in place.
                                    ' Its AuthUserSetting is replaced by a new object, its
                                    ' AuthCounter is replaced only when the source has one, and
                                    ' its UserAuthData is changed only in the card case. Example:
                                    ' with six destination entries, start 2 and qualifying flags
                                    ' at 3 and 5, upDateIndex is {3, 5}. If three source entries
                                    ' match, the first two overwrite entries 3 and 5, the third
                                    ' triggers Exit For, and 2 is returned.
                                    ConvertItem(userInfo, .Item(upDateIndex(sourceCount)), oAppOption, IsMonochrome)
                                    sourceCount += 1

                            End Select
                        Next
                    End If

                End If

            End With

            Return sourceCount

        End Function

        ''' <summary>
        ''' Copies one V61 user into dest, or into a new CUserInfo when dest is Nothing, and returns
        ''' the object it filled. The return value is Nothing only when source is Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As CAppOption, _
                                           ByVal IsMonochrome As Boolean) As CUserInfo

            If source Is Nothing Then Return Nothing
            ' dest is ByVal, so creating a new object here is visible to the caller only through
            ' the return value.
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, so any
                ' AuthUserSetting already on dest is discarded rather than updated. Everything set
                ' on AuthUserSetting later in this method therefore lands on this new object.
                .AuthUserSetting = _
                    ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only when the method is exactly
                        ' "CardAuth", compared case-sensitively. For any other method,
                        ' dest.UserAuthData keeps whatever values it already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' Written as dest.AuthUserSetting because the inner With points at
                            ' UserAuthData. In the non-card case CardAuthData is left as
                            ' ConvertAuthUserSetting produced it, and that method does not assign
                            ' it.
                            dest.AuthUserSetting.CardAuthData = _
                                source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is always created, so counts from an earlier conversion
                    ' into the same dest are never merged with the new ones.
                    .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim authCounterIndex As Integer
                        authCounterIndex = 0
                        .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' With an empty source list the upper bound is -1, so the loop body does
                        ' not run and the new list stays empty. The same holds for the four lists
                        ' below. Each source list is read directly, so none of them may be
                        ' Nothing.
                        For authCounterIndex = 0 To CType(source.AuthCounter.TotalCounterList.Count - 1, Integer)
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(authCounterIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For authCounterIndex = 0 To CType(source.AuthCounter.CopyCounterList.Count - 1, Integer)
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(authCounterIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For authCounterIndex = 0 To CType(source.AuthCounter.PrintCounterList.Count - 1, Integer)
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(authCounterIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                        For authCounterIndex = 0 To CType(source.AuthCounter.ScanFaxCounterList.Count - 1, Integer)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(authCounterIndex), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                        For authCounterIndex = 0 To CType(source.AuthCounter.TotalSizeCounterList.Count - 1, Integer)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(authCounterIndex), Nothing))
                        Next

                    End With
                End If

                ' The refer-level values are applied after ConvertAuthUserSetting, onto the new
                ' setting object it returned.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim i As Integer
                    ' Group entries are not copied from the source. Twenty entries numbered
                    ' "1" to "20" are added as strings.
                    For i = 1 To 20 Step 1
                        ' Each group is a new object whose ReferGroupNo is set from the loop
                        ' counter. Example: i = 7 gives "7".
                        Dim referGroup As New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroup)
                    Next
                End With

                ' The edit flag goes through CCommon.GetEditFlag because the V61 and V612 flags
                ' belong to separate enum types.
                .EditFlag = UnityToUnity.V61toV612.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the user's permission and limit settings field by field into dest, creating dest
        ''' when it is Nothing. Because dest is ByRef, a caller variable that held Nothing also
        ''' receives the new object. The source and each of its nested blocks are read without
        ''' checks, so none may be Nothing. The nested blocks of dest are assigned through their
        ''' properties, not replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByVal oAppOption As CAppOption,
                                                      ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting


            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' AuthNo and UserType are also copied by ConvertItem for the counter block, so the
            ' same values appear in both places after a full item conversion.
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

                ' TotalPrint has no IsPrint field here, unlike the black-and-white and colour
                ' blocks below.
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

                    ' Setting EnableColorPrint.
                    If IsMonochrome = False Then

                        ' On a colour device the three "2" permissions are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    Else

                        ' On a monochrome device "BlackOnly" becomes "All", and every other value
                        ' is copied as is. Example: "BlackOnly" gives "All", while "None" stays
                        ' "None". The same mapping is applied to print and print-send below.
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

                    ' Scan and fax-send permissions are copied unchanged whatever the value of
                    ' IsMonochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' Both pairs of limit fields are copied, IsLimitOn/Limit and LimitOn/LimitValue,
                ' so neither pair is derived from the other.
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
        ''' Copies a counter's type and count into dest, creating it when Nothing. ConvertItem
        ''' always passes Nothing, so every converted entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, with the paper size code in place of the counter
        ''' type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
