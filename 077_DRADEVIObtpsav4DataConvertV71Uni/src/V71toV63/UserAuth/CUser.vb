' Converts V71 user authentication records into V63 ones, either by building a new destination
' collection or by overwriting chosen slots of an existing one. CreateCollection and
' MoveCollection both pass each source item to ConvertItem. ConvertItem fills a V63 CUserInfo,
' hands the account settings to ConvertAuthUserSetting and hands each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. ConvertItem always replaces the destination's
' AuthUserSetting and AuthCounter with newly built objects, so nothing in those parts of an
' existing destination item survives. The CAppOption passed in is used only when converting the
' three print-related function limits.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV63.Common

Namespace V71toV63.UserAuth
''' <summary>
''' Converts user authentication records from the V71 data objects to the V63 data objects, either
''' into new objects or into existing destination items.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Create new collection on destination by source
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As DataObjectV63.Device.UserAuth.CUserInfoCollection
        ' Every source item is converted into a new destination object in source order, with no
        ' filtering by edit flag. A Nothing source item makes ConvertItem return Nothing, and that
        ' Nothing is added to the list as is.
        Dim destList As New DataObjectV63.Device.UserAuth.CUserInfoCollection

        For Each oItem As DataObjectV71.Device.UserAuth.CUserInfo In sourceList

            destList.Add(ConvertItem(oItem, Nothing, oAppOption))

        Next

        Return destList

    End Function

    ''' <summary>
    ''' Move data from source to destination
    ''' </summary>
    ''' <param name="sourceList">collection of source</param>
    ''' <param name="destList">collectio of destination</param>
    ''' <param name="intStartIndex">start index at collection data</param>
    ''' <returns>end index of data of collections</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                 ByRef destList As DataObjectV63.Device.UserAuth.CUserInfoCollection, _
                                                 ByVal intStartIndex As Integer, _
                                                 ByVal oAppOption As CAppOption) As Integer
        Dim i As Integer
        ' Holds the destination indices, from intStartIndex on, whose EditFlag is Appended or
        ' Deleted. It grows by one element per match with ReDim Preserve, so countData always
        ' equals its length.
        Dim indexList() As Integer = Nothing
        Dim countData As Integer = 0
        ' Counts the source items written so far. It is also the return value, so the result is
        ' the number of destination slots overwritten, not an end index.
        Dim index As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then

                ' make a list of Add and Delete item on collection of destination
                For i = intStartIndex To .Count - 1
                    ' Example: with five destination items, intStartIndex 1 and flags Appended,
                    ' Registered, Deleted, Appended at indices 1 to 4, indexList becomes {1, 3, 4}
                    ' and countData becomes 3. Items before intStartIndex are never looked at.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ReDim Preserve indexList(countData)
                            indexList(countData) = i
                            countData += 1

                    End Select
                Next

                ' convert Add and update data from source to destination
                If countData > 0 Then
                    ' Source items are taken in collection order. Items with any other edit flag
                    ' are skipped and do not use up a slot.
                    For Each oItem As DataObjectV71.Device.UserAuth.CUserInfo In sourceList

                        Select Case oItem.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' The n-th source item flagged Add, Update or Delete is written
                                ' into the n-th Add or Delete slot of destList. Flagged items
                                ' beyond the slots are not written.
                                If index >= countData Then Exit For
                                ' The return value is ignored, so this relies on ConvertItem
                                ' filling the existing slot object in place. Continuing the
                                ' example, source flags Modified, Registered, Appended, Deleted
                                ' write the first, third and fourth items into indices 1, 3 and 4,
                                ' and the method returns 3.
                                ConvertItem(oItem, .Item(indexList(index)), oAppOption)
                                index += 1

                        End Select

                    Next
                End If
            End If
        End With

        Return index

    End Function

    ''' <summary>
    ''' convert object from V71 to V63
    ''' </summary>
    ''' <param name="source">source item with V71</param>
    ''' <param name="dest">destination item with V63</param>
    ''' <returns>data of destination</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo, _
                                               ByVal dest As DataObjectV63.Device.UserAuth.CUserInfo, _
                                               ByVal oAppOption As CAppOption) As DataObjectV63.Device.UserAuth.CUserInfo
        Dim i As Integer
        Dim j As Integer
        Dim oGroup As DataObjectV63.Device.UserAuth.Parameter.CUserReferLicenceGroup

        ' A Nothing source returns Nothing without touching dest. A Nothing dest gets a new V63
        ' CUserInfo; otherwise the given object is updated and returned.
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.CUserInfo
        End If

        With dest
            ' [Parameter]
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' [UserAuthData]
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only card authentication data is carried over; for any other
                    ' DeviceAuthMethod the destination UserAuthData is left unchanged. This block
                    ' writes into the existing dest.UserAuthData object rather than creating a new
                    ' one.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is copied here rather than in ConvertAuthUserSetting, and
                        ' only on the card path. It must come after the AuthUserSetting
                        ' replacement above, or that replacement would discard it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' [AuthCounter]
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object and new lists are created on every call, so counters on an
                ' existing destination are discarded. Each list keeps the source entry order, and
                ' an empty source list gives an empty destination list.
                .AuthCounter = New DataObjectV63.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    i = 0

                    .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' [ReferLevelSetting]
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level is copied
                ' here onto the setting built above.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' [ReferGroupSetting]
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' The refer group list is not taken from the source. Twenty groups numbered "1" to
                ' "20" are appended to the new setting's list on every call, and each has only
                ' ReferGroupNo set.
                For j = 1 To 20
                    oGroup = New DataObjectV63.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oGroup.ReferGroupNo = j.ToString()
                    .ReferGroupList.Add(oGroup)
                Next
            End With

            ' [EditFlag]
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' [IsExecuteCounterClear]
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' convert auth user setting from V71 to V63
    ''' </summary>
    ''' <param name="source">source item with V71</param>
    ''' <param name="dest">destination item with V63</param>
    ''' <returns>data of destination</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption) As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so when a caller passes a variable holding Nothing, that variable also
        ' receives the new object. ConvertItem passes a literal Nothing, so it uses only the
        ' return value.
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting

        With dest
            ' The source sub-objects (TotalPrint, BwPrint, FunctionLimit and the rest) are read
            ' without a Nothing check, and the destination sub-objects are written through With,
            ' so both sets must already exist.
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
                ' The three print-related limits are mapped through CCommon using the app option.
                ' EnableScan2 and EnableFaxSend2 below are copied unchanged.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV63forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV63forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV63forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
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
    ''' convert type counter from V71 to V63
    ''' </summary>
    ''' <param name="source">source item with V71</param>
    ''' <param name="dest">destination item with V63</param>
    ''' <returns>data of destination</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter

        ' As in ConvertAuthUserSetting, a Nothing dest is replaced by a new counter, and because
        ' dest is ByRef the caller's variable is updated too. Only CounterType and Count are
        ' copied.
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' convert size counter from V71 to V63
    ''' </summary>
    ''' <param name="source">source item with V71</param>
    ''' <param name="dest">destination item with V63</param>
    ''' <returns>data of destination</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter

        ' Size counters follow the same pattern: SizeCode and Count are the only fields copied
        ' onto the new or given object, and a Nothing dest is replaced through the ByRef
        ' parameter.
        If dest Is Nothing Then dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
