' Converts user-authentication records from the version 3.1 data objects into the version 7.0 data
' objects. CreateCollection builds a new collection with one converted item per source entry.
' MoveCollection instead overwrites existing destination items: from a start index it collects the
' slots flagged Registered or Deleted, then fills them in order with the source entries that carry
' an edit flag. Both paths go through ConvertItem, which rebuilds the user setting with
' ConvertAuthUserSetting and the counter lists with ConvertTypeCounter and ConvertSizeCounter. The
' passed CAppOption only decides how enabled functions map to the version 7.0 three-state values.
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V31toV70.Common

Namespace V31toV70.UserAuth
    ''' <summary>
    ''' Every member is a Shared function and the class has no fields, so no state carries over
    ''' between calls.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Create CUserInfoCollection (DataObject Version 7.0)
        ''' </summary>
        ''' <param name="sourceList">CUserInfoCollection (DataObject Version 3.1)</param>
        ''' <returns>CUserInfoCollection (DataObject Version 7.0)</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            Dim oDestList As CUserInfoCollection
            ' The result is always a new collection; entries are appended in the same order as
            ' sourceList.
            oDestList = New CUserInfoCollection
            For Each oSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh CUserInfo; a Nothing
                ' source entry makes ConvertItem return Nothing, and that Nothing is passed on to
                ' Add.
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next
            Return oDestList
        End Function

        ''' <summary>
        ''' Move CUserInfoCollection (DataObject Version 7.0)
        ''' </summary>
        ''' <param name="sourceList">CUserInfoCollection (DataObject Version 3.1)</param>
        ''' <param name="destList">CUserInfoCollection (DataObject Version 7.0)</param>
        ''' <param name="intStartIndex">start index</param>
        ''' <returns>count of set values</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' arrIndex holds the destination indices that may be overwritten and stays Nothing
            ' until the first match; intListCount counts the slots actually filled and is the
            ' return value.
            Dim arrIndex() As Integer = Nothing
            Dim intArrayCount As Integer = 0
            Dim intListCount As Integer = 0
            ' Returns 0 without touching destList when intStartIndex is past its last index,
            ' so a start on the final slot can still fill it.
            If (intStartIndex < destList.Count) Then
                With destList
                    ' Example: with destination flags Appended, Registered, Deleted, Registered
                    ' and intStartIndex 1, the scan yields arrIndex {1, 2, 3} and intArrayCount 3.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' ReDim Preserve grows the array by one element for each match and
                                ' keeps the indices already stored.
                                ReDim Preserve arrIndex(intArrayCount)
                                arrIndex(intArrayCount) = i
                                intArrayCount += 1
                        End Select
                    Next
                    ' When no slot in range is Registered or Deleted, sourceList is never read and
                    ' 0 is returned.
                    If (intArrayCount > 0) Then
                        For Each oSource As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                            ' Source entries with any other edit flag are skipped and use up no
                            ' slot; unlike the destination scan, Appended source entries are
                            ' accepted here.
                            Select Case oSource.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Extra source entries are dropped once every slot is used;
                                    ' with 3 slots and 5 accepted source entries, only the first 3
                                    ' are written and 3 is returned.
                                    If (intListCount >= intArrayCount) Then Exit For
                                    ' The existing destination object is changed in place by
                                    ' ConvertItem, so its return value is not needed here.
                                    ConvertItem(oSource, .Item(arrIndex(intListCount)), oAppOption)
                                    intListCount += 1
                            End Select
                        Next
                    End If
                End With
            End If
            ' The count is at most the number of slots found and at most the number of accepted
            ' source entries.
            Return intListCount
        End Function

        ''' <summary>
        ''' Convert CUserInfo (DataObject Version 7.0)
        ''' </summary>
        ''' <param name="source">CUserInfo (DataObject Version 3.1)</param>
        ''' <param name="dest">CUserInfo (DataObject Version 7.0)</param>
        ''' <returns>CUserInfo (DataObject Version 7.0)</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            Dim oUserInfo As CUserInfo
            ' A Nothing source returns Nothing and leaves dest unchanged.
            If (source Is Nothing) Then
                oUserInfo = Nothing
            Else
                If (dest Is Nothing) Then
                    dest = New CUserInfo
                End If
                With dest
                    If (Not (source.AuthUserSetting Is Nothing)) Then
                        ' Nothing is passed as the target, so a new CAuthUserSetting replaces
                        ' whatever dest held; values from a reused slot's old setting do not carry
                        ' over.
                        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                    End If

                    If (Not (source.UserAuthData Is Nothing)) Then
                        ' The fields are written into the UserAuthData object dest already holds,
                        ' not into a new one.
                        With .UserAuthData
                            ' For "BiometricAuth" entries none of these fields are copied, so a
                            ' reused slot keeps its previous authentication data and a new item
                            ' keeps its defaults.
                            If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' Card authentication data goes onto the AuthUserSetting built
                                ' above, and only for non-biometric entries.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If

                        End With
                    End If
                    If (Not (source.AuthCounter Is Nothing)) Then
                        ' The counter block is always freshly allocated, so counters from a reused
                        ' destination slot are replaced, not merged.
                        .AuthCounter = New CAuthCounter
                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType
                            Dim intCount As Integer = 0

                            ' Each of the five lists is rebuilt in source order, and each element
                            ' is converted into a new object because Nothing is passed as the
                            ' target.
                            .TotalCounterList = New CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intCount), Nothing))
                            Next
                            .CopyCounterList = New CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intCount), Nothing))
                            Next
                            .PrintCounterList = New CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intCount), Nothing))
                            Next
                            .ScanFaxCounterList = New CTypeCounterCollection
                            For intCount = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intCount), Nothing))
                            Next
                            .TotalSizeCounterList = New CSizeCounterCollection
                            For intCount = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intCount), Nothing))
                            Next
                        End With
                    End If

                    ' referLevel Setting (#VSTS1-5252)
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' The refer level values are copied straight from the source setting, with
                        ' no mapping.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    ' Create ReferGroupList (# VSTS1-5256) The maximum number (#VSTS1-8256)
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim ReferGroup As CUserReferLicenceGroup

                        ' Twenty groups numbered "1" to "20" are added as strings; no group data
                        ' comes from the source, and the groups go after any entries
                        ' ReferGroupList already holds.
                        For intloop As Integer = 1 To 20
                            ReferGroup = New CUserReferLicenceGroup

                            ReferGroup.ReferGroupNo = intloop.ToString
                            .ReferGroupList.Add(ReferGroup)

                        Next
                    End With

                    ' The 3.1 edit flag goes through CCommon.GetEditFlag rather than being
                    ' assigned directly, because the two versions use different enum types.
                    .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear

                End With
                ' The returned object is the same instance that was passed in as dest, or the one
                ' created above.
                oUserInfo = dest
            End If
            Return oUserInfo
        End Function

        ''' <summary>
        ''' Convert CAuthUserSetting (DataObject Version 7.0)
        ''' </summary>
        ''' <param name="source">CAuthUserSetting (DataObject Version 3.1)</param>
        ''' <param name="dest">CAuthUserSetting (DataObject Version 7.0)</param>
        ''' <returns>CAuthUserSetting (DataObject Version 7.0)</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new object as well as the return value.
            If (dest Is Nothing) Then
                dest = New CAuthUserSetting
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

                ' The sync state comes from the copied name: "On" for any non-empty TrackName, and
                ' "Off" for Nothing or an empty string.
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    ' The six boolean flags are copied as given; the five three-state values below
                    ' are then derived from them. IsEnableBox has no three-state counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Example: IsEnablePrint True with BulkFunctionConvertTrueIsColor False gives
                    ' "BlackOnly", and True with it True gives "All". A False flag gives "Off"
                    ' whatever the option, and the option is read only for enabled functions. The
                    ' same rule is repeated for each of the five functions.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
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
                With .TotalPrint
                    ' Limit values and on/off switches are copied unchanged, with no range checks
                    ' or conversion.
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
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .BoxNumberLimit
                    ' Both pairs of box limit fields are copied as given, and no attempt is made
                    ' to reconcile one pair with the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert CTypeCounter (DataObject Version 7.0)
        ''' </summary>
        ''' <param name="source">CTypeCounter (DataObject Version 3.1)</param>
        ''' <param name="dest">CTypeCounter (DataObject Version 7.0)</param>
        ''' <returns>CTypeCounter (DataObject Version 7.0)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' ConvertItem always passes Nothing here, so in that path each counter is a new
            ' object.
            If (dest Is Nothing) Then
                dest = New CTypeCounter
            End If
            With dest
                ' Only the counter type and its count are carried over; the count is copied
                ' unchanged.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert CSizeCounter (DataObject Version 7.0)
        ''' </summary>
        ''' <param name="source">CSizeCounter (DataObject Version 3.1)</param>
        ''' <param name="dest">CSizeCounter (DataObject Version 7.0)</param>
        ''' <returns>CSizeCounter (DataObject Version 7.0)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Same create-if-Nothing rule as ConvertTypeCounter; the size code and count are
            ' copied unchanged.
            If (dest Is Nothing) Then
                dest = New CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
