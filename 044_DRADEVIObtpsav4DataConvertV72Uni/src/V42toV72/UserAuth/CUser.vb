' Converts V42 user authentication records into V72 user records, either as a new collection or by
' writing into existing V72 entries. CreateCollection and MoveCollection both hand each user to
' ConvertItem. ConvertItem rebuilds the authentication settings through ConvertAuthUserSetting and
' the counter lists through ConvertTypeCounter and ConvertSizeCounter. MoveCollection first picks
' the destination slots flagged Modified, then overwrites them in source order with Appended or
' Registered users. The CAppOption value is passed down unchanged and is read only when a function
' permission is true, to choose between the colour and black-only levels.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V42toV72.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V42toV72.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Builds a new collection in source order with one converted entry per source item and no
        ''' filtering by edit flag. ConvertItem gets Nothing as its target, so every entry is a new
        ''' object, and a Nothing source item is added as Nothing. A Nothing sourceList throws at
        ''' the For Each.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            Dim retList As CUserInfoCollection = New CUserInfoCollection()
            For Each sourceItem As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                retList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return retList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place and returns how many source users were
        ''' written. Worked example: destList has 6 items, intStartIndex is 2, and items 3 and 5 are
        ''' Modified, so the slot list is {3, 5}. A source sequence of Appended, an item with
        ''' another flag, Registered and Appended writes the first into item 3, skips the second,
        ''' writes the third into item 5, then exits on the fourth and returns 2. destList itself is
        ''' never reassigned; only its items change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            ' Indexes of destination items that may be overwritten, grown by one element with
            ' ReDim Preserve per match. It stays Nothing when no item qualifies, which the
            ' UpdateNoCount check guards against.
            Dim UpdateNo() As Integer = Nothing
            Dim UpdateNoCount As Integer = 0
            ' Counts the source items written so far; it is also the next index into UpdateNo and
            ' the return value.
            Dim SourceCount As Integer = 0
            Dim i As Integer

            With destList
                ' Example: with 5 items, only start indexes 0 to 4 are scanned. A start index of 5
                ' or more leaves destList unchanged and returns 0.
                If intStartIndex < destList.Count Then
                    For i = intStartIndex To destList.Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve UpdateNo(UpdateNoCount)
                                UpdateNo(UpdateNoCount) = i
                                UpdateNoCount = UpdateNoCount + 1
                        End Select
                    Next

                    ' With no eligible slot the source list is never walked and 0 is returned.
                    If UpdateNoCount > 0 Then
                        ' Qualifying source items fill the collected slots in order, so the third
                        ' Add item goes into the third Edit slot. Once every slot is filled, the
                        ' remaining Add, AddDefault or None items are not moved. Items with other
                        ' flags are skipped and take no slot.
                        For Each sourceItem As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' The check comes before the conversion, so SourceCount never
                                    ' indexes past the last collected slot.
                                    If SourceCount >= UpdateNoCount Then Exit For
                                    ' Passing the existing item as dest makes ConvertItem write
                                    ' into it, so the item keeps its position in destList and the
                                    ' return value is not needed.
                                    ConvertItem(sourceItem, .Item(UpdateNo(SourceCount)), oAppOption)
                                    SourceCount = SourceCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return SourceCount

        End Function

        ''' <summary>
        ''' Copies one V42 user into dest, creating a new CUserInfo when dest is Nothing, and
        ''' returns dest. A Nothing source returns Nothing without touching dest. Even with an
        ''' existing dest, AuthUserSetting is replaced by a new object, AuthCounter is replaced
        ''' whenever the source has one, and UserAuthData is written only for card authentication.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object,
                ' discarding any setting dest already held. The CardAuthData and ReferLicence
                ' steps further down write into this new object, so they must come after this
                ' line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only the exact, case-sensitive value CardAuth is copied. For any other
                        ' method dest keeps whatever UserAuthData it already had, and no card data
                        ' is copied onto the new AuthUserSetting.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData is taken from the source's AuthUserSetting here rather
                            ' than in ConvertAuthUserSetting, so it is carried over only for
                            ' card-authenticated users.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has no counter, dest keeps its previous AuthCounter; otherwise a
                ' new one replaces it.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each list is rebuilt from scratch, so counters already in dest are
                        ' dropped. Every source list must be non-null, since its Count is read
                        ' unchecked. Entries keep their source order.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not copy ReferLicence, so the reference level is
                ' carried over here.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty group entries numbered "1" to "20" as text. Nothing is read
                    ' from the source's group settings, so every converted user gets the same
                    ' fixed list.
                    For i As Integer = 1 To 20
                        Dim groupSetting As New CUserReferLicenceGroup()
                        groupSetting.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(groupSetting)
                    Next
                End With

                ' The edit flag is mapped through the shared CCommon helper rather than assigned
                ' directly, since the V42 and V72 flag enums are separate types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies user identity, permission and limit fields onto dest, creating a new
        ''' CAuthUserSetting when dest is Nothing. Because dest is ByRef, a caller passing a Nothing
        ''' variable gets the new object back through it. source must not be Nothing, as its fields
        ''' are read unchecked.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                 ByRef dest As CAuthUserSetting, _
                                                 ByVal oAppOption As CAppOption) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                ' Addition for Authentication Device ' 2011.03.22
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                ' SynchronizedTrack is derived, not copied: a TrackName such as Sales gives On,
                ' while Nothing or an empty name gives Off.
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

                    ' Each V42 true/false permission becomes a three-level value. False gives Off;
                    ' true gives All or BlackOnly depending on BulkFunctionConvertTrueIsColor. The
                    ' option object is dereferenced only on the true branch, so it may be Nothing
                    ' only when all five permissions are false. The same rule repeats below for
                    ' print send, scan, copy and fax send.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If


                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If


                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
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

                ' Only IsSend is carried over for colour sending.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With


                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as separate
                ' fields.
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
        ''' ConvertItem always passes Nothing, so each list entry is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter

            If dest Is Nothing Then dest = New CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the paper size code and count into dest, creating dest when it is Nothing.
        ''' Because dest is ByRef, the caller's variable receives the new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter

            If dest Is Nothing Then dest = New CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
