' Converts user-authentication records from the V41 data objects into their V612 counterparts.
' CreateCollection builds a new destination list, while MoveCollection writes converted items into
' existing slots of a destination list. Both paths send each user through ConvertItem. ConvertItem
' calls ConvertAuthUserSetting for the settings block and ConvertTypeCounter or ConvertSizeCounter
' for each counter entry. All members are Shared and keep no state between calls, so the only
' state involved is the objects passed in. CAppOption is read only to choose how enabled print,
' send, scan, copy and fax functions are expressed in V612.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports SrcEnum = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DestEnum = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV41.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V41toV612.Common
Namespace V41toV612.UserAuth
    ''' <summary>
    ''' Stateless converter class; every member is Shared and works only on its arguments.
    ''' </summary>
    Public Class CUser
#Region "Methods"

#Region "Public Methods"
#Region "Convert Collection"
        ''' <summary>
        ''' Convert collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(sourceList As SrcUserAuth.CUserInfoCollection, oAppOption As CAppOption) As CUserInfoCollection
            ' Each source item is converted into a brand-new CUserInfo, because ConvertItem
            ' receives Nothing as dest. The new list therefore has the same count and order as
            ' sourceList.
            Dim oDestList As New CUserInfoCollection
            For Each oSource As SrcUserAuth.CUserInfo In sourceList
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next

            Return oDestList
        End Function

        ''' <summary>
        ''' Convert collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Overloads Shared Function MoveCollection(sourceList As SrcUserAuth.CUserInfoCollection,
                                                            ByRef destList As CUserInfoCollection,
                                                            intStartIndex As Integer,
                                                            oAppOption As CAppOption) As Integer
            ' Fills existing destination items in place instead of creating new ones. The return
            ' value is the number of source items written. Example: destList has 5 items and
            ' intStartIndex is 2, with flags Appended, Registered and Modified at indexes 2 to 4,
            ' so the map is [2,4]. Source flags Registered, Deleted, Appended and Appended then
            ' write to index 2, skip one item, write to index 4, and stop. The result is 2.
            Dim intIndex As Integer
            Dim intDestIndexMap() As Integer = Nothing
            Dim intDesMapLength As Integer = 0
            Dim intDesStartIndex As Integer = 0

            With destList
                'set map from source index to destionation index
                If intStartIndex <= (.Count - 1) Then
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DestEnum.EEditFlag.Appended, DestEnum.EEditFlag.Modified
                                ' The map grows by one slot per qualifying destination index.
                                ' intDesMapLength is both the next free position and the final
                                ' count.
                                ReDim Preserve intDestIndexMap(intDesMapLength)
                                intDestIndexMap(intDesMapLength) = intIndex
                                intDesMapLength += 1
                            Case Else
                        End Select
                    Next

                    'move each source item to the destination item
                    If intDesMapLength > 0 Then
                        ' Source items are consumed in list order and paired with destination
                        ' slots in ascending index order.
                        For Each oSource As SrcUserAuth.CUserInfo In sourceList
                            Select Case oSource.EditFlag
                                ' Modified appears in both cases, but Select Case takes the first
                                ' match, so Modified source items are skipped here with Deleted
                                ' ones. Only Registered and Appended items are converted.
                                Case SrcEnum.EEditFlag.Deleted, SrcEnum.EEditFlag.Modified
                                    'Do nothing
                                Case SrcEnum.EEditFlag.Registered, SrcEnum.EEditFlag.Appended, SrcEnum.EEditFlag.Modified
                                    ' Leaves the loop once every mapped destination slot has been
                                    ' filled; any remaining source items are not converted.
                                    If intDesStartIndex >= intDesMapLength Then Exit For
                                    ConvertItem(oSource, .Item(intDestIndexMap(intDesStartIndex)), oAppOption)
                                    intDesStartIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' intDesStartIndex ends equal to the number of items written, which is 0 when no
            ' destination slot qualified.
            Return intDesStartIndex
        End Function
#End Region

#Region "Convert Item"
        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(source As SrcUserAuth.CUserInfo, dest As CUserInfo, oAppOption As CAppOption) As CUserInfo
            ' A Nothing source gives Nothing, and no destination object is created or changed.
            If source Is Nothing Then
                Return Nothing
            End If
            ' With no destination supplied, a new CUserInfo is built. Otherwise the caller's
            ' object is overwritten field by field and returned.
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            Dim i As Integer, j As Integer
            Dim oReferLice As CUserReferLicenceGroup
            With dest
                ' AuthUserSetting is always replaced by a freshly built object, because Nothing is
                ' passed as dest. Any settings already on a reused dest are discarded.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                ' Card fields are set on the UserAuthData object the destination already holds;
                ' none is created here. For any other DeviceAuthMethod, that object keeps its
                ' previous values.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This must follow the AuthUserSetting replacement above; otherwise
                            ' the new object would drop the copied CardAuthData.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                ' Counters are set only when the source has an AuthCounter.
                If Not source.AuthCounter Is Nothing Then
                    ' A new CAuthCounter replaces any existing one, so each of the five counter
                    ' lists is rebuilt from the source rather than merged with old entries.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next

                    End With
                End If
                ' Reads source.AuthUserSetting directly, as ConvertAuthUserSetting already did, so
                ' the source must carry a non-Nothing AuthUserSetting with ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty refer-group entries numbered "1" to "20" as strings. Only the
                    ' group number is set, and nothing comes from the source's groups.
                    For j = 1 To 20
                        oReferLice = New CUserReferLicenceGroup
                        oReferLice.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(oReferLice)
                    Next

                End With
                ' The source edit flag is passed through CCommon.GetEditFlag to get the
                ' destination flag, and MoveCollection later uses that flag to choose slots.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert Authen User Setting 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertAuthUserSetting(source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As CAppOption) As CAuthUserSetting
            ' dest is ByRef, so a caller that passes a Nothing variable gets the new instance back
            ' in that variable as well as in the return value.
            If dest Is Nothing Then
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
                .IconID = source.IconID

                ' Tested on the value just copied to dest. For example, a TrackName of "Sales"
                ' gives "On", while Nothing or "" gives "Off".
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
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    ' Each enabled flag becomes "All" when BulkFunctionConvertTrueIsColor is set
                    ' and "BlackOnly" otherwise, and a disabled flag becomes "Off". For example,
                    ' IsEnableCopy True with the option False gives EnableCopy2 "BlackOnly".
                    ' oAppOption is read only inside these True branches, so it goes unused when
                    ' all five flags are False.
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

                ' The totals and the black-and-white and color print limits are copied value for
                ' value with no conversion.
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

                ' Both pairs, IsLimitOn with Limit and LimitOn with LimitValue, are copied
                ' unchanged.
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
        ''' Convert Type Counter
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertTypeCounter(source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Same ByRef pattern as ConvertAuthUserSetting. Only CounterType and Count are copied,
            ' and any other members of a reused dest are kept.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Size-based counterpart of ConvertTypeCounter. It copies SizeCode and Count into a new or
        ''' supplied CSizeCounter and hands it back through both the ByRef parameter and the return
        ''' value.
        ''' </summary>
        Public Overloads Shared Function ConvertSizeCounter(source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest
        End Function

#End Region

#End Region

#End Region
    End Class
End Namespace
