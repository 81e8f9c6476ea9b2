' Converts user-authentication records from the V612 data objects into their V61 counterparts.
' CreateCollection builds a new V61 list, while MoveCollection writes converted users over
' existing destination entries that are flagged as appended or modified. Both go through
' ConvertItem, which calls ConvertAuthUserSetting for the settings and ConvertTypeCounter or
' ConvertSizeCounter for each counter entry. All members are Shared and keep no state between
' calls. The edit flag and three function-limit values are mapped through CCommon rather than
' copied.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine
Imports V12 = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports V12Parameter = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter
Imports V61Parameter = DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV61.Common
Namespace V612toV61.UserAuth
    Public Class CUser
        ''' <summary>
        ''' CUserInfoコレクション作成
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V12.CUserInfoCollection, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As V61.CUserInfoCollection

            ' Each source item becomes a newly created V61 user because ConvertItem receives
            ' Nothing as dest, and the result keeps the source order. An empty source gives an
            ' empty collection.
            Dim oList As New V61.CUserInfoCollection
            For Each source As V12.CUserInfo In sourceList
                oList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return oList
        End Function

        ''' <summary>
        ''' Overwrites, in place, the destination users at or after intStartIndex whose EditFlag is
        ''' Appended or Modified, pairing them in order with qualifying source users, and returns
        ''' how many were written. destList is ByRef, but only its existing items are changed and it
        ''' is never replaced.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As V12.CUserInfoCollection, _
                                              ByRef destList As V61.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim intCount As Integer = 0
            Dim intCount2 As Integer = 0
            Dim aryIndex() As Integer = Nothing

            With destList '←書き込み側のコレクション

                ' Nothing is written unless intStartIndex is at or below the last index of
                ' destList. Otherwise 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    ' This first pass collects the indices of writable slots. aryIndex grows by
                    ' one element per match with ReDim Preserve, so it stays Nothing when no entry
                    ' qualifies.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Appended, EEditFlag.Modified
                                ReDim Preserve aryIndex(intCount)
                                aryIndex(intCount) = i
                                intCount = intCount + 1
                            Case Else

                        End Select
                    Next

                    ' For example, if destList has 5 items, intStartIndex is 2 and items 2 and 4
                    ' are Appended, then aryIndex is {2, 4}. Source flags Registered, another
                    ' value, Modified and Appended then fill slot 2 with the first source item,
                    ' skip the second, fill slot 4 with the third, and stop before the fourth. The
                    ' method returns 2.
                    If intCount > 0 Then
                        ' Source users whose flag is not Registered, Appended or Modified are
                        ' skipped without using up a destination slot.
                        For Each source As V12.CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case EEditFlag.Registered, EEditFlag.Appended, EEditFlag.Modified
                                    ' The loop stops once every collected slot is filled, so any
                                    ' surplus source users are dropped. If the source runs out
                                    ' first, the remaining slots keep their old contents.
                                    If intCount2 >= intCount Then Exit For
                                    ' The return value is not needed because ConvertItem writes
                                    ' straight into the existing destination object.
                                    ConvertItem(source, .Item(aryIndex(intCount2)), oAppOption)
                                    intCount2 = intCount2 + 1
                                Case Else

                            End Select

                        Next
                    End If
                End If

            End With

            ' The count is at most intCount. It is 0 when intStartIndex is past the end of
            ' destList or when no destination entry qualifies.
            Return intCount2
        End Function


        ''' <summary>
        ''' Copies one V612 user into dest, or into a new V61 user when dest is Nothing, and returns
        ''' that object. A Nothing source returns Nothing and creates nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V12.CUserInfo, _
                                           ByVal dest As V61.CUserInfo, _
                                            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As V61.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New V61.CUserInfo

            With dest

                ' The settings object is always replaced by a newly built one, so any
                ' AuthUserSetting already on a supplied dest is discarded. source.AuthUserSetting
                ' is dereferenced without a check, both here and further down.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. Any other value leaves
                        ' dest.UserAuthData as it was. The values are written into the
                        ' UserAuthData that dest already holds, because nothing here creates that
                        ' object.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' ConvertAuthUserSetting does not copy CardAuthData, so card
                                ' authentication data reaches the new settings only through this
                                ' line, and only for card-authenticated users.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                ' Counters are set only when source has an AuthCounter.
                If Not source.AuthCounter Is Nothing Then
                    Dim i As Integer = 0
                    ' A new counter object replaces any existing one, and each of the five lists
                    ' is rebuilt from empty, so no earlier entries survive. The source lists are
                    ' read by index with no Nothing check.
                    .AuthCounter = New V61Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New V61Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New V61Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New V61Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New V61Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New V61Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'レベルだけ
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the enable switch and the level are taken from the source. No other
                    ' member of ReferLicence is copied from it.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'グループ20個
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim wkGroup As V61Parameter.CUserReferLicenceGroup = Nothing
                    ' No group data is read from the source. Twenty new entries numbered "1" to
                    ' "20" are appended to whatever ReferGroupList already holds on the settings
                    ' object built above.
                    For i = 1 To 20
                        wkGroup = New V61Parameter.CUserReferLicenceGroup
                        wkGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(wkGroup)
                    Next
                End With



                ' The edit flag is mapped through CCommon rather than assigned directly.
                ' MoveCollection relies on the source's own flag values when it picks which users
                ' to convert.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the settings field by field into dest, creating it when it is Nothing. Because
        ''' dest is ByRef, a caller passing a Nothing variable receives the new object. Nested
        ''' groups such as TotalPrint and FunctionLimit are written into the sub-objects dest
        ''' already holds, and source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V12Parameter.CAuthUserSetting, _
                                                      ByRef dest As V61Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As V61Parameter.CAuthUserSetting

            If dest Is Nothing Then dest = New V61Parameter.CAuthUserSetting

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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' The copy, print and print-send limits pass through the CCommon mapping
                    ' together with the application options. The scan and fax-send values are
                    ' copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV612toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV612toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV612toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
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

        '.AuthCounter
        Public Shared Function ConvertTypeCounter(ByVal source As V12Parameter.CTypeCounter, ByRef dest As V61Parameter.CTypeCounter) As V61Parameter.CTypeCounter
            ' Copies the counter type and count into dest, creating it when it is Nothing.
            ' ConvertItem always passes Nothing, so every call there yields a fresh entry.
            If dest Is Nothing Then dest = New V61Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As V12Parameter.CSizeCounter, ByRef dest As V61Parameter.CSizeCounter) As V61Parameter.CSizeCounter
            ' Same pattern as ConvertTypeCounter, with entries keyed by size code instead of
            ' counter type.
            If dest Is Nothing Then dest = New V61Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
