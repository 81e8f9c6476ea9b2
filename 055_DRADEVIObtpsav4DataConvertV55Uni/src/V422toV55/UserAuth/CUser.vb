' Converts user authentication records from the V422 data objects into their V55 counterparts.
' CreateCollection builds a new V55 collection with one freshly built item per source item.
' MoveCollection instead writes converted source items into existing entries of a V55 list that
' are flagged Modified or Appended, pairing them in order. Both go through ConvertItem, which
' rebuilds the auth user setting with ConvertAuthUserSetting and the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. The application option is read only to decide whether
' enabled print, send, scan, copy and fax functions become colour or black-only.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth

Namespace V422toV55.UserAuth

    ''' <summary>
    ''' Holds only shared conversion functions and keeps no state between calls.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Nothing is passed as dest, so each source item gets a new V55 object. The result keeps
        ''' the source count and order, and an empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfoCollection
            Dim oConvertCollection As CUserInfoCollection
            Dim oConvertItem As DataObjectV422.Device.UserAuth.CUserInfo

            oConvertCollection = New CUserInfoCollection()
            For Each oConvertItem In sourceList
                oConvertCollection.Add(ConvertItem(oConvertItem, Nothing, oAppOption))
            Next
            Return oConvertCollection
        End Function

        ''' <summary>
        ''' Works in two passes. The first records which destination slots from intStartIndex onward
        ''' may be overwritten. The second converts eligible source items into those slots in order.
        ''' destList is ByRef but is never reassigned; its existing items are changed in place.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim i As Integer
            Dim v As Integer() = Nothing
            Dim vCnt As Integer = 0
            Dim intRtn As Integer = 0
            Dim oConvertItem As DataObjectV422.Device.UserAuth.CUserInfo

            ' Nothing is written, and 0 is returned, unless intStartIndex is at or below the last
            ' index. A start past the end is skipped.
            If intStartIndex <= destList.Count - 1 Then
                ' Only entries flagged Modified or Appended are collected; every other flag falls
                ' to Case Else and is skipped.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case Else : Continue For
                    End Select
                    ' Grows v by one slot per match, so v ends up holding the matching indexes in
                    ' ascending order and vCnt holds their count.
                    ReDim Preserve v(vCnt)
                    v(vCnt) = i
                    vCnt += 1
                Next
                If vCnt > 0 Then
                    ' Pairs the n-th source item flagged Appended, Registered or Deleted with the
                    ' n-th collected index. Example: dest flags from index 1 are Modified, other,
                    ' Appended, Modified, so v = {1,3,4}. Source flags Appended, other, Deleted,
                    ' Registered, Appended then fill slots 1, 3 and 4, and the loop stops at the
                    ' fifth item.
                    For Each oConvertItem In sourceList
                        ' Once every collected slot is filled, the remaining source items are left
                        ' unconverted.
                        If intRtn >= vCnt Then Exit For
                        Select Case oConvertItem.EditFlag
                            Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The existing destination object is updated in place, so the
                                ' returned reference is not needed.
                                ConvertItem(oConvertItem, destList.Item(v(intRtn)), oAppOption)
                                intRtn += 1
                        End Select
                    Next
                End If
            End If
            ' This is the number of destination entries overwritten, from 0 up to vCnt.
            Return intRtn
        End Function

        ''' <summary>
        ''' A Nothing source returns Nothing without creating or touching dest. Otherwise a given
        ''' dest is overwritten in place, or a new one is built when dest is Nothing. The same
        ''' object is returned either way.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As CUserInfo
            Dim i As Integer, k As Integer
            Dim j As DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup

            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If
            With dest
                '/************************変換DB項目************************/
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over. For any other method,
                        ' dest.UserAuthData keeps whatever it already held, and that object must
                        ' already exist on dest.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Goes into the setting created above, so it is lost if moved before
                            ' that line.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any old one, so converted lists never mix with
                    ' earlier entries. When the source has no counter, the destination's existing
                    ' one is kept.
                    .AuthCounter = New v4.DataObjectV55.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each list is converted element by element in source order, so every
                        ' source counter list must be non-null.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i
                        .CopyCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i
                        .PrintCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i
                        .ScanFaxCounterList = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i
                        .TotalSizeCounterList = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i
                    End With
                End If
                ' Copied here because ConvertAuthUserSetting does not touch ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20" with only ReferGroupNo set; the
                    ' source's groups are not read. The setting was freshly rebuilt above, so
                    ' repeat calls on the same dest do not stack groups from earlier calls.
                    For k = 1 To 20
                        j = New DataObjectV55.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        j.ReferGroupNo = k.ToString()
                        .ReferGroupList.Add(j)
                    Next
                End With
                ' The V422 edit flag is mapped to the V55 enum through GetEditFlag rather than
                ' copied, since the two enum types differ.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function


        ''' <summary>
        ''' dest is ByRef, so an object created here is also handed back through the caller's
        ''' variable. Nested objects such as FunctionLimit, TotalPrint and BoxNumberLimit are not
        ''' created here; they must already exist on dest.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting()
            End If
            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                '/****************↓20101020↓*******************/
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                '/****************↑20101020↑*******************/
                .IconID = source.IconID
                .AccountStop = source.AccountStop

                ' Reads the TrackName just copied onto dest, so this must stay after that copy.
                ' Example: "Sales" gives "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    '/*******************************ADD 20120807↓*********************************/
                    .SynchronizedTrack = "On"
                    '/*******************************ADD 20120807↑*********************************/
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
                    '/****************↓20110204↓*******************/
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    '/****************↑20110204↑*******************/
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    '機能制限をIsEnableXXXフラグから、EnableXXX2フラグへ設定
                    If source.FunctionLimit.IsEnablePrint = True Then
                        .EnablePrint2 = "Off"
                        ' An enabled function becomes "All" when BulkFunctionConvertTrueIsColor is
                        ' True and "BlackOnly" otherwise, while a disabled one becomes "Off". The
                        ' same rule repeats below for print send, scan, copy and fax send, and
                        ' oAppOption is read only when the source flag is True.
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        .EnablePrintSend2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Example: IsEnableScan True with the option False gives "BlackOnly";
                    ' IsEnableScan False gives "Off" whatever the option.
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
                        .EnableCopy2 = "Off"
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
                ' The print, send and box limit groups are copied field by field with no
                ' conversion.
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
                ' Both pairs of box limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                ' carried over unchanged.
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
        ''' Copies the counter type and count. dest is ByRef, so a counter created here when dest is
        ''' Nothing also reaches the caller.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but the counter is keyed by SizeCode instead of a
        ''' counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
