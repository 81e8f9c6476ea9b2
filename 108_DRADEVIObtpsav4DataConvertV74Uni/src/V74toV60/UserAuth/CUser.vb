' Converts V74 user-authentication records into V60 ones, either building a new V60 collection or
' overwriting chosen entries of an existing V60 collection in place. Both collection methods pass
' each user through ConvertItem. ConvertItem builds a fresh authorization setting with
' ConvertAuthUserSetting, copies card data, rebuilds counters with ConvertTypeCounter and
' ConvertSizeCounter, and maps the edit flag. The host settings object is passed down the chain
' and is read only by the print-related function-limit mapping. Inside ConvertItem the
' authorization setting must be created before card data and reference-licence values are written
' into it.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV60.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Common
Imports DRADEVIO.bt.psa.v4

Namespace V74toV60.UserAuth
    ''' <summary>
    ''' Holds only shared methods and no fields, so no state is kept between calls.
    ''' </summary>
    Public Class CUser

#Region "ConvertCollection"

        ''' <summary>
        ''' Convert and add each item of the sourceList to the Collection
        ''' </summary>
        ''' <param name="sourceList">source CUserInfoCollection</param>
        ''' <param name="oAppOption">settings of the current host machine</param>
        ''' <returns>converted CUserInfoCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                ) As DataObjectV60.Device.UserAuth.CUserInfoCollection
            ' Each source item is converted with no destination, so every entry in the result is a
            ' new object. Source order is kept, and a Nothing source item adds a Nothing entry.
            Dim destList As New DataObjectV60.Device.UserAuth.CUserInfoCollection
            For Each oInfo As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                destList.Add(CUser.ConvertItem(oInfo, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' converts data and moves the cell data
        ''' only when  change (addtion or update) existed
        ''' </summary>
        ''' <param name="sourceList">source CUserInfoCollection</param>
        ''' <param name="destList">destination CUserInfoCollection</param>
        ''' <param name="intStartIndex">Begining of the move</param>
        ''' <returns>Number of records converted </returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection _
                                                        , ByRef destList As DataObjectV60.Device.UserAuth.CUserInfoCollection _
                                                        , ByVal intStartIndex As Integer _
                                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' Collects the destination indexes that may be overwritten. It starts as Nothing and
            ' grows by one slot per match.
            Dim intChangedItemNo() As Integer = Nothing
            Dim intChangedItemCount As Integer = 0

            ' Counts finished conversions and also indexes intChangedItemNo, so it is both the
            ' next target slot and the return value.
            Dim intTempCtr As Integer = 0
            Dim intDestCount As Integer = 0

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                ' Only entries at or after intStartIndex whose V60 flag is Modified or Deleted
                ' become targets. Entries before intStartIndex are never touched.
                For intDestCount = intStartIndex To destList.Count - 1
                    Dim EditFlag As DataObjectV60.Device.Common.CEnumDefine.EEditFlag = destList(intDestCount).EditFlag
                    If EditFlag = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified _
                    OrElse EditFlag = DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                        ' ReDim Preserve to index intChangedItemCount lengthens the array by one
                        ' and keeps the positions already stored.
                        ReDim Preserve intChangedItemNo(intChangedItemCount)
                        intChangedItemNo(intChangedItemCount) = intDestCount
                        intChangedItemCount = intChangedItemCount + 1
                    End If
                Next

                'move the source data from based on the stored 
                If intChangedItemCount > 0 Then
                    ' Source items are walked in collection order from the start, whatever
                    ' intStartIndex is. Items with any other flag are skipped and use up no target
                    ' slot.
                    For Each oinfo As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                        Dim EditFlag As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = oinfo.EditFlag

                        If EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered _
                      OrElse EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered _
                      OrElse EditFlag = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                            ' Pairing is by position: the nth source item flagged Original, Queued
                            ' or dDelete overwrites the nth recorded destination entry. Example:
                            ' with a destList of 5, intStartIndex 1, and entries 2 and 4 flagged
                            ' UpDate, the positions are {2, 4}. The first two qualifying source
                            ' items go to destList(2) and destList(4), and 2 is returned.
                            ' Qualifying items beyond the last slot are not converted.
                            If intTempCtr >= intChangedItemCount Then Exit For
                            ' Example: with targets {0, 3} and source flags Registered, another
                            ' flag, Deleted, Registered, the first item goes to destList(0) and
                            ' the third to destList(3). The fourth ends the loop because the
                            ' counter has reached 2. If fewer source items qualify than there are
                            ' targets, the remaining targets keep their old contents. The returned
                            ' object is ignored because ConvertItem writes into the reference it
                            ' receives.
                            CUser.ConvertItem(oinfo, destList(intChangedItemNo(intTempCtr)), oAppOption)
                            intTempCtr = intTempCtr + 1
                        End If
                    Next
                End If
            End If

            ' Is 0 when intStartIndex is past the end, when no destination entry is flagged, or
            ' when no source item qualifies.
            Return intTempCtr
        End Function

#End Region

        ''' <summary>
        ''' Convert an item to the destination class
        ''' </summary>
        ''' <param name="source">source CUserInfo</param>
        ''' <param name="dest">destination CUserInfo</param>
        ''' <param name="oAppOption">settings of the current host machine</param>
        ''' <returns>converted CUserInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo _
                                                        , ByVal dest As DataObjectV60.Device.UserAuth.CUserInfo _
                                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV60.Device.UserAuth.CUserInfo

            ' A Nothing source gives Nothing, and any dest passed in is then left unchanged.
            If source Is Nothing Then
                Return Nothing
            End If

            ' A new object is made only when dest is Nothing. Otherwise fields are written into
            ' the caller's object, which is how MoveCollection updates entries in place.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.CUserInfo
            End If

            ' The authorization setting is always replaced by a new one, because
            ' ConvertAuthUserSetting receives Nothing as its destination, so any previous setting
            ' on dest is dropped. This step must run before the card-data and reference-licence
            ' steps below, which write into the new setting.
            With dest

                '-----------------------    AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing _
                                                            , oAppOption _
                                                            )

                ' The existing UserAuthData object of dest is written into and is not created
                ' here, so it must already exist.
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Data is copied only for the "CardAuth" method. For any other method the
                        ' auth data of dest stays as it was and no card data is copied.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Writes into the setting created above. Moving this line ahead of
                            ' that assignment would lose the value.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                '-----------------------    AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' When the source has no counter, dest keeps whatever counter it already had.
                    ' Otherwise the counter is replaced as a whole.
                    .AuthCounter = New DataObjectV60.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' Total counter
                        Dim j As Integer = 0
                        ' Each counter list is rebuilt from scratch in source order, so an empty
                        ' source list gives an empty destination list.
                        .TotalCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(j), Nothing))
                        Next

                        ' Copy counter
                        .CopyCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(j), Nothing))
                        Next

                        ' Print counter
                        .PrintCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(j), Nothing))
                        Next

                        ' Scan and fax counter
                        .ScanFaxCounterList = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection
                        For j = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(j), Nothing))
                        Next

                        ' Total size counter
                        .TotalSizeCounterList = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection
                        For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies the size
                            ' code and count.
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), Nothing))
                        Next
                    End With

                End If

                '-----------------------    ReferLicence
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The reference level switch and value are copied unchanged into the setting
                    ' built above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oNewGroup As DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' No source group data is read. Twenty new groups numbered "1" to "20" (as
                    ' strings) are appended to whatever list the new setting already holds.
                    For intNo As Integer = 1 To 20
                        oNewGroup = New DataObjectV60.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oNewGroup.ReferGroupNo = (intNo).ToString
                        .ReferGroupList.Add(oNewGroup)
                    Next
                End With

                '----------------------- others
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag above is mapped by CCommon.GetEditFlag. The counter-clear flag is
                ' copied as is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function


        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting _
                                                        , ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting _
                                                        , ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                                        ) As DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

            ' Neither source nor its nested parts are checked for Nothing, so all of them must be
            ' present. Because dest is ByRef, a caller variable that is Nothing receives the new
            ' object.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Nested destination parts such as TotalPrint are written into and not created, so
                ' they must already exist on dest. Total print carries only the limit and its
                ' switch.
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

                ' Only the send switch of colour send is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' The copy, print and print-send second-level limits are mapped through
                    ' CCommon using the host settings. The scan and fax second-level limits are
                    ' copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV60forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV60forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV60forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                With .BoxNumberLimit
                    ' Both pairs are copied, IsLimitOn with Limit and LimitOn with LimitValue.
                    ' Neither pair is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With '.AuthUserSetting
            Return dest

        End Function

        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            ' Callers in this class pass Nothing, so a new counter is always made there. Only type
            ' and count are copied, and source is not checked for Nothing.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter: a new object is made when dest is Nothing, and the
            ' size code and count are copied with no check on source.
            If dest Is Nothing Then
                dest = New DataObjectV60.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
