' Converts V53 authenticated-user records into V52 ones, either as a new collection or by
' overwriting selected slots of an existing one. CreateCollection and MoveCollection pass each
' user through ConvertItem. ConvertItem rebuilds the user settings through ConvertAuthUserSetting,
' copies card authentication data, rebuilds counters through ConvertTypeCounter and
' ConvertSizeCounter, and fills in a fixed list of refer-licence groups. The copy, print and
' print-send limits are mapped by CCommon.ConvertFunctionLimitV53toV52forPrint, so only the
' application option decides their V52 value, not the device's colour capability.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V53toV52.UserAuth
    Public Class CUser

        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection
            ' Keeps source order. ConvertItem gets Nothing as its target, so each V52 user is new,
            ' and a Nothing source entry adds Nothing.
            Dim buf As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection
            For Each oSource As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                buf.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next
            Return buf
        End Function

        ''' <summary>
        ''' Overwrites existing V52 users in place and returns how many were written. Slots are
        ''' destList items from intStartIndex onward flagged Appended or Modified; Deleted and other
        ''' flags are skipped. Source users flagged Appended or Modified are written into the slots
        ''' in order. Example: destList flags [Deleted, Modified, Appended] with intStartIndex 0
        ''' give slots 1 and 2. sourceList flags [Registered, Appended, Modified, Appended] then
        ''' write the second source user into slot 1 and the third into slot 2, stop, and return 2.
        ''' An intStartIndex at or past Count returns 0.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim targetIndexs() As Integer = Nothing
            Dim targetCount As Integer = 0
            Dim ret As Integer = 0
            With destList

                If intStartIndex < .Count Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'Do Nothing.
                            Case DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified
                                'Dest user to be modify.
                                ReDim Preserve targetIndexs(targetCount)
                                ' The array, just enlarged by one, takes the index at its last
                                ' position, so the indices stay ascending and targetCount equals
                                ' the array length.
                                targetIndexs(targetCount) = i
                                targetCount += 1
                        End Select
                    Next

                    'if have at least 1 user will be edited/generated
                    If targetCount > 0 Then

                        For Each oItem As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                            Select Case oItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'Nothing will happen!
                                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                        DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified

                                    ' Eligible source items are paired in order with the collected
                                    ' slots: the first goes into targetIndexs(0), the second into
                                    ' targetIndexs(1), and so on. Once every slot is filled, the
                                    ' loop stops and the remaining eligible source items are not
                                    ' moved.
                                    If ret >= targetCount Then Exit For
                                    ' The slot object is changed in place. It receives a new
                                    ' AuthUserSetting, the source's edit flag and, when the source
                                    ' has counters, new AuthCounter lists; the return value is not
                                    ' needed.
                                    ConvertItem(oItem, .Item(targetIndexs(ret)), oAppOption)
                                    ret += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return ret
        End Function

        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo, dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo, oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing without touching dest. Otherwise dest, or a new
            ' object when dest is Nothing, is filled and returned.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CUserInfo
                End If
                With dest
                    ' Passing Nothing makes ConvertAuthUserSetting build a new settings object,
                    ' replacing any on dest. This must come before the card data copy below, which
                    ' writes into that new object.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                    ' Card data is copied only when the source method is exactly "CardAuth". For
                    ' any other method, or when the source has no data, dest.UserAuthData keeps
                    ' its old values. The fields are written into dest's existing UserAuthData,
                    ' which is not created here.
                    If source.UserAuthData IsNot Nothing Then
                        With .UserAuthData
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' ConvertAuthUserSetting does not copy CardAuthData, so it reaches
                                ' the V52 settings only on this card-auth path.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If
                        End With
                    End If
                    ' Without a source counter, dest keeps its existing AuthCounter. Otherwise
                    ' every list is rebuilt as a new collection in source order, and all five
                    ' source lists must be non-Nothing because their Count is read directly.
                    If source.AuthCounter IsNot Nothing Then
                        .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthCounter
                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType
                            Dim i As Integer = 0
                            .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                            Next
                            .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                            Next
                            .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                            Next
                            .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                            Next
                            .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                            Next
                        End With
                    End If

                    ' The refer level is copied from the source here rather than in
                    ' ConvertAuthUserSetting.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim i As Integer
                        Dim oCollection As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' Adds twenty groups numbered "1" to "20" as strings, taking nothing from
                        ' source. Because AuthUserSetting was replaced at the start of this
                        ' method, calling it again on the same dest does not stack groups from
                        ' earlier calls.
                        For i = 1 To 20
                            oCollection = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            oCollection.ReferGroupNo = i.ToString
                            .ReferGroupList.Add(oCollection)
                        Next
                    End With
                    ' Any V53 flag that GetEditFlag does not list ends up as the V52 enum's
                    ' default value.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With
                Return dest
            End If
        End Function
        Public Shared Function ConvertAuthUserSetting(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
            ' Creates dest when it is Nothing and, because dest is ByRef, hands it back to the
            ' caller's variable. The nested TotalPrint, BwPrint, ColorPrint, ColorSend,
            ' FunctionLimit and BoxNumberLimit objects are written into, so they must exist on
            ' both dest and source.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting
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

                    ' Unlike the track conversion, any value other than "Off" is replaced. It
                    ' becomes "All" when BulkFunctionConvertTrueIsColor is set and "BlackOnly"
                    ' otherwise, so EnableCopy2 "BlackOnly" with the option on becomes "All".
                    ' oAppOption must be set unless all three values are "Off".
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV53toV52forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV53toV52forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV53toV52forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    ' Scan and fax-send limits pass through unchanged.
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
        ''' Copies the counter type and count, creating dest when it is Nothing. Because dest is
        ''' ByRef, a new object replaces the caller's variable.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same as ConvertTypeCounter, but for the paper size code and its count.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
