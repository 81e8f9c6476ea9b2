' Converts V515s user authentication records into V74 CUserInfo objects. CreateCollection converts
' every source user into a new V74 list. MoveCollection fills existing V74 entries flagged
' Appended or Modified from changed source users in list order, following the CAbbr.MoveCollection
' pattern but without send-mode filtering. ConvertItem handles one user: it builds a fresh
' AuthUserSetting through ConvertAuthUserSetting, copies card data only for card users, rebuilds
' the counters through ConvertTypeCounter and ConvertSizeCounter, and fills a fixed set of refer
' groups.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V515stoV74.UserAuth
    Public Class CUser
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection,
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection

            Dim sItem As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo
            ' Every source user is converted with dest Nothing, so each V74 entry is new; nothing
            ' is filtered, and an empty source gives an empty list.
            For Each sItem In sourceList
                'Add処理
                destList.Add(CUser.ConvertItem(sItem, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many V74 entries were overwritten. Slot indexes are gathered from
        ''' intStartIndex onward for entries flagged Appended or Modified. Source users flagged
        ''' Appended, Modified or Deleted then fill those slots one by one, in list order, until
        ''' either side runs out. Example: slots at indexes 3 and 7 with one qualifying source user
        ''' give a write to entry 3 only and a result of 1.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim index As Integer
            Dim arrayIndex As Integer()
            Dim intDestCount As Integer

            arrayIndex = Nothing
            intDestCount = 0

            Dim intConvertCount As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    For index = intStartIndex To .Count - 1
                        Select Case CType(.Item(index).EditFlag, DataObjectV74.Device.Common.CEnumDefine.EEditFlag)
                            ' The empty Case bodies let Appended and Modified fall through to the
                            ' recording below. Any other flag jumps to SKIPNODE, the label just
                            ' before Next, which moves on to the next index.
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                GoTo SKIPNODE
                        End Select
                        ' The array grows by one per match and keeps indexes in ascending order,
                        ' so slots are filled front to back.
                        ReDim Preserve arrayIndex(intDestCount)
                        arrayIndex(intDestCount) = index
                        intDestCount += 1
SKIPNODE:
                    Next

                    If intDestCount > 0 Then
                        Dim sItem As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo
                        For Each sItem In sourceList
                            ' There is no send-mode check here; only the V515s flags Appended,
                            ' Modified and Deleted qualify, and other source users take no slot.
                            Select Case sItem.EditFlag
                                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Checked only for qualifying users, so the loop ends as soon
                                    ' as all slots are used and any remaining source users are not
                                    ' converted.
                                    If intConvertCount >= intDestCount Then Exit For
                                    ' ConvertItem takes dest ByVal and dest is not Nothing here,
                                    ' so the existing V74 user at that slot is filled in place and
                                    ' the returned reference is not needed.
                                    ConvertItem(sItem, .Item(arrayIndex(intConvertCount)), oAppOption)
                                    intConvertCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return intConvertCount
        End Function

        ''' <summary>
        ''' Fills dest, or a new V74 user when dest is Nothing, from source and returns it; a
        ''' Nothing source returns Nothing and leaves dest untouched. UserAuthData and AuthCounter
        ''' are not written when their source is Nothing, so they keep whatever dest already held.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CUserInfo,
                                             ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo,
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
                                             ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            Const MAX_REFER_GROUP_INDEX As Integer = 20

            If source Is Nothing Then
                Return Nothing
            End If

            Dim index, groupIdx As Integer

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.CUserInfo
            End If

            With dest
                Dim wkCounter As DataObjectV515s.Device.UserAuth.Parameter.CAuthCounter
                Dim wkReferGroup As DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup

                'Item
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the method equals "CardAuth". For any
                        ' other method, UserAuthData keeps dest's values and CardAuthData is not
                        ' set on the new AuthUserSetting.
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

                If Not source.AuthCounter Is Nothing Then
                    ' A new AuthCounter replaces dest's one, and each of its five lists is rebuilt
                    ' from converted copies in source order. An empty source list gives an empty
                    ' V74 list, because the For loop runs from 0 to -1.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        wkCounter = source.AuthCounter
                        .AuthNo = wkCounter.AuthNo
                        .UserType = wkCounter.UserType

                        'Total
                        index = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To wkCounter.TotalCounterList.Count - 1
                            ' Passing Nothing makes ConvertTypeCounter create a new counter, so
                            ' V74 counters are separate objects from the source ones.
                            .TotalCounterList.Add(ConvertTypeCounter(wkCounter.TotalCounterList(index), Nothing))
                        Next
                        'Copy
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To wkCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(wkCounter.CopyCounterList(index), Nothing))
                        Next
                        'Print
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To wkCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(wkCounter.PrintCounterList(index), Nothing))
                        Next
                        'Scan/Fax
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounterCollection
                        For index = 0 To wkCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(wkCounter.ScanFaxCounterList(index), Nothing))
                        Next
                        'Total Size:
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounterCollection
                        For index = 0 To wkCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(wkCounter.TotalSizeCounterList(index), Nothing))
                        Next
                    End With
                End If

                With .AuthUserSetting
                    With .ReferLicence
                        ' Only the refer level settings come from the source; the source's refer
                        ' groups are not read, and the group list is filled with fixed entries
                        ' instead.
                        .ReferLevelSetting.IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevelSetting.ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With
                    With .ReferLicence.ReferGroupSetting
                        ' Appends 20 groups whose ReferGroupNo is the text "1" through "20"; their
                        ' other properties stay at the CUserReferLicenceGroup defaults. Because
                        ' AuthUserSetting was replaced above, these groups go into the new
                        ' object's list.
                        For groupIdx = 1 To MAX_REFER_GROUP_INDEX
                            wkReferGroup = New DataObjectV74.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            wkReferGroup.ReferGroupNo = groupIdx.ToString()
                            .ReferGroupList.Add(wkReferGroup)
                        Next
                    End With
                End With

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies a V515s user setting into dest, creating dest when it is Nothing and passing it
        ''' back through ByRef. It also derives the V74 per-function colour settings from the V515s
        ''' function switches and the print or send flags. wkauset is just another reference to
        ''' dest, so every write lands on the returned object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting,
                                                      ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting,
                                                     ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
                                                     ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            Dim wkauset As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                wkauset = dest
                'Iten
                wkauset.AuthNo = source.AuthNo
                wkauset.UserType = source.UserType
                wkauset.Address = source.Address
                wkauset.UserName = source.UserName
                wkauset.OverWritePassword = source.OverWritePassword
                wkauset.Password = source.Password
                wkauset.TargetTrackType = source.TargetTrackType
                wkauset.TrackID = source.TrackID
                wkauset.TrackName = source.TrackName
                wkauset.IconID = source.IconID

                ''V2.3.2.50 #47
                If Not String.IsNullOrEmpty(wkauset.TrackName) Then
                    wkauset.SynchronizedTrack = "On"
                Else
                    wkauset.SynchronizedTrack = "Off"
                End If

                With wkauset.FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' Print, PrintSend and Copy share one rule. A disabled function gives "Off";
                    ' an enabled one gives "All" when ColorPrint.IsPrint is set, otherwise
                    ' "BlackOnly" when BwPrint.IsPrint is set, otherwise "Off". Example:
                    ' IsEnableCopy True, ColorPrint.IsPrint False and BwPrint.IsPrint True give
                    ' EnableCopy2 = "BlackOnly". Source flags are read directly, so the result
                    ' does not depend on ColorPrint and BwPrint being copied further down.
                    If source.FunctionLimit.IsEnablePrint Then
                        .EnablePrint2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnablePrint2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend Then
                        .EnablePrintSend2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' Scan and FaxSend depend only on ColorSend. Enabled with ColorSend.IsSend
                    ' gives "All", enabled without it gives "BlackOnly", and disabled gives "Off",
                    ' so an enabled function never maps to "Off" here.
                    If source.FunctionLimit.IsEnableScan Then
                        If source.ColorSend.IsSend Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy Then
                        .EnableCopy2 = "Off"
                        If source.ColorPrint.IsPrint Then
                            .EnableCopy2 = "All"
                        ElseIf source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend Then
                        If source.ColorSend.IsSend Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                With wkauset.TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With wkauset.BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With wkauset.ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With wkauset.ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With wkauset.BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, creating dest when it is Nothing; ConvertItem
        ''' passes Nothing on every call, so each call yields a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter,
                                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
                                                           ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Works like ConvertTypeCounter for size counters: SizeCode and Count are copied into
        ''' dest, which is created when it is Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter,
                                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
                                                           ) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
