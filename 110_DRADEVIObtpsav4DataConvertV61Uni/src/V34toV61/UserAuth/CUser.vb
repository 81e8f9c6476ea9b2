' Converts user authentication records from the V34 data objects to the V61 data objects, either
' into a new collection or over existing destination entries. CreateCollection and MoveCollection
' both hand each record to ConvertItem. ConvertItem copies the user setting, the authentication
' data, the counters and the refer licence, and uses ConvertAuthUserSetting, ConvertTypeCounter
' and ConvertSizeCounter for the nested parts. The CAppOption passed in decides whether enabled
' print, send, scan, copy and fax functions become "All" or "BlackOnly" in the V61 setting. All
' methods are shared and keep no state between calls.
Imports SrcAuth = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common
Imports DestAuth = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV61.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions, so it is used without creating an instance.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Nothing is passed as the target, so each source record is converted into a fresh
        ''' destination object. The result holds one entry per source item, in source order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DestAuth.CUserInfoCollection

            Dim objDestList As New DestAuth.CUserInfoCollection
            For Each objDevice As SrcAuth.CUserInfo In sourceList
                objDestList.Add(ConvertItem(objDevice, Nothing, oAppOption))
            Next
            Return objDestList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place rather than adding new ones, pairing
        ''' qualifying source records with eligible destination slots in order, and returns how many
        ''' records were written. Example: with start 0 and destination flags Appended, another
        ''' flag, Modified, the slots are 0 and 2; if three source records qualify, the first two
        ''' are written to slots 0 and 2 and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As SrcAuth.CUserInfoCollection, ByRef destList As DestAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer

            ' Stays Nothing until the first eligible slot is found, and is read only when intCount
            ' is above zero. intIndex starts at the Integer default of 0, so every path that
            ' converts nothing returns 0.
            Dim intListIndex() As Integer = Nothing
            Dim intIndex As Integer
            Dim intCount As Integer = 0

            ' Nothing is done when intStartIndex is past the last index. For example, Count 5
            ' and start 2 scan slots 2 to 4.
            If intStartIndex <= destList.Count - 1 Then
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Only destination slots flagged Appended or Modified may receive data; every
                    ' other slot is skipped and left untouched.
                    Select Case destList(i).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Appended, DestCommon.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select

                    ' The index array grows by one element per eligible slot, so the slot
                    ' positions stay in ascending order.
                    ReDim Preserve intListIndex(intCount)
                    intListIndex(intCount) = i
                    intCount += 1
                Next

                If intCount > 0 Then
                    intIndex = 0
                    For Each objDevice As SrcAuth.CUserInfo In sourceList
                        ' On the source side, Registered records also qualify along with Appended
                        ' and Modified; records with any other flag use no slot.
                        Select Case objDevice.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Appended, _
                                SrcCommon.CEnumDefine.EEditFlag.Modified, _
                                SrcCommon.CEnumDefine.EEditFlag.Registered
                                ' Stops once every eligible slot has been filled, so any further
                                ' qualifying source records are ignored.
                                If intIndex >= intCount Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' collection entry itself changes and the return value is not
                                ' needed.
                                ConvertItem(objDevice, destList(intListIndex(intIndex)), oAppOption)
                                intIndex += 1
                        End Select
                    Next
                End If
            End If

            ' The result is the number of slots filled, which is at most intCount.
            Return intIndex
        End Function

        ''' <summary>
        ''' Converts a CUserInfo
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SrcAuth.CUserInfo, ByVal dest As DestAuth.CUserInfo, ByVal oAppOption As CAppOption) As DestAuth.CUserInfo

            ' Returns Nothing for a Nothing source without touching dest. Otherwise it fills dest,
            ' or a new object when dest is Nothing, and returns it.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DestAuth.CUserInfo
            End If

            With dest
                ' AuthUserSetting
                If source.AuthUserSetting IsNot Nothing Then
                    ' The setting is rebuilt from scratch, so values on the previous destination
                    ' setting are lost. The one exception is CardAuthData, which is carried over
                    ' from the old object.
                    Dim oOldSetting As DestParameter.CAuthUserSetting = .AuthUserSetting
                    .AuthUserSetting = _
                        ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                    If oOldSetting IsNot Nothing Then .AuthUserSetting.CardAuthData = oOldSetting.CardAuthData
                End If

                ' UserAuthData
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' For "BiometricAuth" nothing from UserAuthData is copied and the
                        ' destination keeps its current values. For any other method the fields
                        ' are copied onto the destination's existing UserAuthData object.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "BiometricAuth"
                            Case Else
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' This replaces the CardAuthData kept above with the source
                                ' setting's value. It reads both source.AuthUserSetting and
                                ' dest.AuthUserSetting, so both must be present here.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                ' AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so counters already on the
                    ' destination are discarded rather than merged.
                    .AuthCounter = New DestParameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim ii As Integer = Nothing

                        ' Initialize CTypeCounterCollection instance before adding of item
                        ii = 0
                        ' total counters
                        .TotalCounterList = New DestParameter.CTypeCounterCollection
                        ' Each of the five lists is created empty and then filled item by item in
                        ' source order; an empty source list leaves an empty destination list.
                        For ii = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(ii), Nothing))
                        Next
                        ' copy counters
                        .CopyCounterList = New DestParameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(ii), Nothing))
                        Next
                        ' print counters
                        .PrintCounterList = New DestParameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(ii), Nothing))
                        Next
                        ' scan/fax counters
                        .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                        For ii = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(ii), Nothing))
                        Next
                        ' total size counter
                        .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                        For ii = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(ii), Nothing))
                        Next

                    End With
                End If

                ' ReferLicence
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This section runs regardless of the earlier null checks. It needs
                    ' source.AuthUserSetting and the destination's AuthUserSetting, each with its
                    ' ReferLicence settings, to be in place.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                Dim objReferLicenceGroup As DestParameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty refer groups numbered "1" through "20" as strings. Nothing from
                    ' the source groups is copied, and the new groups are appended to whatever
                    ' ReferGroupList already holds.
                    For i As Integer = 1 To 20
                        objReferLicenceGroup = New DestParameter.CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End With


                ' **************************************************************
                ' ManagekeyData
                ' **************************************************************
                .EditFlag = V34toV61.Common.CCommon.GetEditFlag(source.EditFlag)
                ' V3.61
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a CAuthUserSetting
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, ByRef dest As DestParameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DestParameter.CAuthUserSetting

            ' dest is ByRef, so when the caller passes a variable holding Nothing, that variable
            ' receives the new object as well as the return value. Every source sub-object read
            ' below (FunctionLimit, TotalPrint, BwPrint, ColorPrint, ColorSend, BoxNumberLimit) is
            ' dereferenced without a check, as are the matching destination sub-objects.
            If dest Is Nothing Then
                dest = New DestParameter.CAuthUserSetting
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

                ' V3.61
                If Not String.IsNullOrEmpty(.TrackName) Then
                    ' The flag comes from the TrackName just copied: any non-empty name gives
                    ' "On", while Nothing or an empty string gives "Off".
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' The boolean flags are copied as they are, and the five V61 string modes that
                ' follow are derived from the same source flags.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' V3.61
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
                    ' V3.61
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest. As in ConvertAuthUserSetting, dest is ByRef
        ''' and is created when Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DestParameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest, creating it when Nothing. The callers in this
        ''' class pass Nothing, so each of their calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DestParameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
