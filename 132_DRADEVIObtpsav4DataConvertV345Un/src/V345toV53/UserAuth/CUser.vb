' Converts user-authentication records from the V345 data objects into V53 data objects, either as
' a fresh collection or by writing them into free slots of an existing V53 collection. Both
' collection paths go through ConvertItem, which builds the user's AuthUserSetting with
' ConvertAuthUserSetting, copies card data and counters (through ConvertTypeCounter and
' ConvertSizeCounter), appends refer groups and maps the edit flag through CCommon.GetEditFlag.
' The application option object is passed down to ConvertAuthUserSetting, where it chooses between
' colour and black-only values for enabled functions. All methods are shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V345toV53.Common
Namespace V345toV53.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Builds a new V53 collection in source order, one entry per source entry; passing Nothing
        ''' as dest makes ConvertItem allocate each user, and a Nothing source entry comes back as
        ''' Nothing and is still added. An empty source yields an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            Dim dest As New v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
            For Each item As v4.DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                dest.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return dest
        End Function

        ''' <summary>
        ''' Writes each configured source user over a free slot of destList, from intStartIndex on,
        ''' and returns how many were written. It returns zero when no slot is Empty or Delete, or
        ''' when intStartIndex is past the last index of destList, because the scan is skipped
        ''' then.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV345.Device.UserAuth.CUserInfoCollection,
                                              ByRef destList As v4.DataObjectV53.Device.UserAuth.CUserInfoCollection,
                                              ByVal intStartIndex As Integer,
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim intCnt As Integer
            ' Indexes of free destination slots, grown by one element per match with ReDim
            ' Preserve; it stays Nothing when no slot is free, which the MoveItemIndexCount check
            ' below guards against.
            Dim MoveItemIndexArray As Integer() = Nothing
            Dim MoveItemIndexCount As Integer = 0
            ' Number of source users written so far; it is also the next position to read in
            ' MoveItemIndexArray and the value returned.
            Dim CopyCount As Integer = 0

            ' --------------------------------------------------------------------------------
            ' TO空き領域から移動先IndexNoのみをMoveItemIndexArrayに抽出
            ' --------------------------------------------------------------------------------
            If intStartIndex <= destList.Count - 1 Then
                ' Example: with five destination items, intStartIndex 1, and slots 2 and 4 flagged
                ' NotRegistered or Deleted, MoveItemIndexArray becomes {2, 4} and
                ' MoveItemIndexCount 2; slot 0 is never looked at.
                For intCnt = intStartIndex To destList.Count - 1
                    Select Case destList.Item(intCnt).EditFlag
                        Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.NotRegistered,
                            v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted

                            ReDim Preserve MoveItemIndexArray(MoveItemIndexCount)
                            MoveItemIndexArray(MoveItemIndexCount) = intCnt
                            MoveItemIndexCount += 1
                    End Select
                Next

                ' --------------------------------------------------------------------------------
                ' TO位置特定完了
                ' データ移行
                ' --------------------------------------------------------------------------------
                If MoveItemIndexCount > 0 Then
                    ' Source users flagged Modified, Appended or Registered are written in source
                    ' order into the collected slots, and any other flag is skipped without using
                    ' a slot. Continuing the example, three such users fill slots 2 and 4, the
                    ' third hits the guard below and ends the loop, and 2 is returned.
                    For Each item As v4.DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            Case v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified,
                                v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended,
                                v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered
                                If CopyCount >= MoveItemIndexCount Then Exit For
                                ' ConvertItem fills the existing destination object in place, so
                                ' its return value is not needed; the slot's fields are
                                ' overwritten and its AuthUserSetting is replaced by a new object.
                                ConvertItem(item, destList.Item(MoveItemIndexArray(CopyCount)), oAppOption)
                                CopyCount += 1
                        End Select
                    Next
                End If
            End If

            Return CopyCount
        End Function

        ''' <summary>
        ''' Fills dest, or a new V53 user when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing and leaves dest alone. source.AuthUserSetting and its ReferLicence are
        ''' read without checks, so they must be set.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV345.Device.UserAuth.CUserInfo, ByVal dest As v4.DataObjectV53.Device.UserAuth.CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.CUserInfo

            With dest
                ' ConvertAuthUserSetting gets Nothing, so the user always receives a new
                ' AuthUserSetting and any earlier one on dest is dropped; this must run before the
                ' card data and refer settings below, which write into it.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other
                        ' DeviceAuthMethod the destination UserAuthData and CardAuthData stay as
                        ' they were.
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

                If source.AuthCounter IsNot Nothing Then
                    ' The counter block is rebuilt each time, so counters already on dest are
                    ' replaced rather than merged; when source.AuthCounter is Nothing,
                    ' dest.AuthCounter is left unchanged.
                    .AuthCounter = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Each of the five counter lists is a fresh collection filled in source
                        ' order with new counter objects, so an empty source list gives an empty
                        ' destination list.
                        .TotalCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        Dim cnt As Integer = 0
                        For cnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(cnt), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(cnt), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(cnt), Nothing))

                        Next

                        .ScanFaxCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(cnt), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For cnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(cnt), Nothing))
                        Next

                    End With
                End If

                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim addItem As v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends twenty refer groups whose ReferGroupNo values are the strings "1"
                    ' through "20", added after whatever the list already holds; no group data
                    ' comes from the source.
                    For cnt As Integer = 1 To 20
                        addItem = New v4.DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        addItem.ReferGroupNo = cnt.ToString
                        .ReferGroupList.Add(addItem)
                    Next
                End With
                ' The V345 edit flag becomes a V53 value through CCommon.GetEditFlag; in
                ' MoveCollection this replaces the NotRegistered or Deleted flag that made the
                ' slot free.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest


        End Function

        ''' <summary>
        ''' Copies account, function-limit, print, send and box-limit settings into dest, creating
        ''' dest when it is Nothing; because dest is ByRef, the caller's variable also receives the
        ''' new object. source and its FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend and
        ''' BoxNumberLimit are read without checks.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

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

                ' SynchronizedTrack follows the copied TrackName: a name such as "Sales" gives
                ' "On", while Nothing or an empty string gives "Off"; TrackID plays no part.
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

                    ' Each of the five flags with a V53 string counterpart maps the same way: True
                    ' gives "All" when oAppOption.BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise, and False gives "Off". oAppOption is read only for
                    ' True flags, and box, manual address input and scan-to-USB keep only their
                    ' Boolean copies.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With

                ' Print, send and box limits are copied field for field with no conversion; for
                ' box limits both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are carried over.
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
        ''' Reuses dest when given, otherwise creates it and hands it back through ByRef, then
        ''' copies counter type and count; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, copying the size code and count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v4.DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
