' Converts user-authentication records from the V515s data model into the V66 data model.
' CreateCollection builds a new V66 collection. MoveCollection instead writes the converted edited
' source users into edited users already present in a V66 collection, and both go through
' ConvertItem. ConvertItem fills one user: ConvertAuthUserSetting handles the settings block and
' ConvertTypeCounter or ConvertSizeCounter handles each counter entry, then card authentication
' data, counters and reference groups are added. Each converter creates its destination object
' when given Nothing and returns the object it filled, so a caller can pass an existing object or
' use the result.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V515stoV66.Common

Namespace V515stoV66.UserAuth
    ''' <summary>
    ''' Has only Shared functions and no fields, so no state carries over between calls.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Gives one new V66 user per source user, in source order, because ConvertItem is given
        ''' Nothing as its destination each time.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
                                               ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV66.Device.UserAuth.CUserInfoCollection

            Dim destList As New DataObjectV66.Device.UserAuth.CUserInfoCollection

            For Each sourceInfo As DataObjectV515s.Device.UserAuth.CUserInfo In sourceList
                ' A Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing
                ' is what gets added here.
                destList.Add(ConvertItem(sourceInfo, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Returns how many users were converted in place. Example: destList has 5 items,
        ''' intStartIndex is 2, and items 2 and 4 are Appended or Modified. The indexes {2, 4} are
        ''' collected. Source users A, B and C are edited, so A goes into item 2 and B into item 4.
        ''' The loop stops at C and the function returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV515s.Device.UserAuth.CUserInfoCollection, _
                                      ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                      ByVal intStartIndex As Integer, _
                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            Dim intCounter As Integer
            ' Stays Nothing until the first matching destination index is found, and it grows by
            ' one slot per match.
            Dim aryIndex() As Integer = Nothing

            intCounter = 0
            Dim j As Integer = 0

            With destList

                ' A start index past the last item skips all work, so the function returns 0 and
                ' destList is unchanged.
                If (intStartIndex <= (.Count - 1)) Then

                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve keeps the indexes already stored while it adds
                                ' one slot for the new match.
                                ReDim Preserve aryIndex(intCounter)
                                aryIndex(intCounter) = i
                                intCounter += 1
                        End Select
                    Next

                    If (intCounter > 0) Then

                        ' The j-th source item flagged Add, Delete or Replace is converted into
                        ' the j-th collected destination item, so both lists must list the edited
                        ' users in the same order. Once every slot is filled, the remaining items
                        ' are not moved.
                        For Each sourceInfo As DataObjectV515s.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceInfo.EditFlag
                                Case DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV515s.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Checked before converting, so aryIndex(j) is never read
                                    ' beyond the intCounter slots that were filled.
                                    If j >= intCounter Then Exit For
                                    ' The destination item is filled in place. Its AuthUserSetting
                                    ' and AuthCounter objects are replaced by new ones, so the
                                    ' returned reference is not needed.
                                    ConvertItem(sourceInfo, .Item(aryIndex(j)), oAppOption)
                                    j += 1
                            End Select
                        Next

                    End If

                End If

            End With

            ' j counts the pairs actually converted, which can be fewer than intCounter when the
            ' source has fewer edited users.
            Return j

        End Function

        ''' <summary>
        ''' Fills dest, or a new V66 user when dest is Nothing, from one V515s user. The source's
        ''' AuthUserSetting and its ReferLicence settings must not be Nothing, because they are read
        ''' without a check.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV66.Device.UserAuth.CUserInfo

            '## 2011.08.11 Allcopy原Patch Add S
            If (source Is Nothing) Then
                ' A missing source user gives Nothing rather than an empty V66 user.
                Return Nothing
            End If
            '## 2011.08.11 Allcopy原Patch Add E

            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.UserAuth.CUserInfo

            End If

            Dim i As Integer
            Dim intLicenceCounter As Integer
            Dim oGroupLimit As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest

                ' Always replaces dest's AuthUserSetting with a new object, because
                ' ConvertAuthUserSetting is given Nothing. This must run before the card data copy
                ' below, or that copy would be overwritten.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not (source.UserAuthData Is Nothing) Then

                    ' Writes into the UserAuthData object that dest already holds; only the source
                    ' side is checked for Nothing.
                    With .UserAuthData

                        '2014.01.23 ID部分のクリア不具合対応 Edit S
                        Select Case source.UserAuthData.DeviceAuthMethod
                            ' Only card authentication is carried over; the string is compared
                            ' exactly, including case.
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                '2014.01.23 ID部分のクリア不具合対応 Edit E
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            ' For any other authentication method, dest's existing UserAuthData
                            ' values stay as they were.
                            Case Else
                                ' なにもしない

                        End Select

                    End With

                End If

                If Not (source.AuthCounter Is Nothing) Then

                    ' Any AuthCounter already on dest is discarded, so counters are rebuilt from
                    ' the source alone.
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0

                        '2010.03.24 カウンタ制限値変換追加 Edit S
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five source counter lists must not be Nothing. Entries are
                        ' converted one by one and keep their source order.
                        For i = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' This is the AuthUserSetting just built at the start of this method, so only the
                ' level setting is copied from the source here.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With


                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds groups numbered "1" through "20", stored as strings, to the new
                    ' setting's group list. No group data is read from the source.
                    For intLicenceCounter = 1 To 20
                        oGroupLimit = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oGroupLimit.ReferGroupNo = intLicenceCounter.ToString()
                        .ReferGroupList.Add(oGroupLimit)
                    Next

                End With

                ' CCommon.GetEditFlag translates the V515s edit flag to V66. MoveCollection
                ' depends on the resulting flag when it matches edited users.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies a V515s settings block into dest, creating dest when it is Nothing. dest is
        ''' ByRef, so the caller's variable also gets the new object. The source and its
        ''' FunctionLimit, print, send and box sub-objects must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                      ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            If (dest Is Nothing) Then
                dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' SynchronizedTrackはTrackName有無で判断するのでOff/なしを消す V2追加 2013.03.13 VSTS737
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
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    ' V12.5 SDK機能制限
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead


                    ' A print-enabled user gets "All" when color printing is allowed, otherwise
                    ' "BlackOnly" when black-and-white printing is allowed, otherwise "Off".
                    ' Example: IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint
                    ' True give "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        .EnablePrint2 = "Off"
                        If source.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Print send follows the same color and black-and-white print rule as
                    ' EnablePrint2.
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        .EnablePrintSend2 = "Off"
                        If source.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan reads only ColorSend, so an enabled scan is never "Off": without color
                    ' send it becomes "BlackOnly".
                    If source.FunctionLimit.IsEnableScan = True Then
                        If source.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' Copy also depends on the print flags, not on any send flag.
                    If source.FunctionLimit.IsEnableCopy = True Then
                        .EnableCopy2 = "Off"
                        If source.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send follows the same ColorSend rule as scan.
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If source.ColorSend.IsSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' Limit values and on/off switches are copied unchanged, with no range checks.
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

                ' Both pairs of box limit fields are copied, and neither pair is derived from the
                ' other.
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
        ''' Copies one counter type and its count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each call returns a new counter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CTypeCounter, _
                               ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            If (dest Is Nothing) Then

                dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            End If

            With dest

                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies one size code and its count into dest, creating dest when it is Nothing, on the
        ''' same pattern as ConvertTypeCounter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CSizeCounter, _
                       ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            If (dest Is Nothing) Then

                dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            End If

            With dest

                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest

        End Function

    End Class

End Namespace
