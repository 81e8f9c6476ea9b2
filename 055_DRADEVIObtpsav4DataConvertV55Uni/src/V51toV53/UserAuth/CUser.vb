' Converts V51 user-authentication data objects into their V53 equivalents, field by field, and
' holds no state between calls. CreateCollection builds a new V53 collection with one converted
' user per source user, while MoveCollection writes converted users into existing destination
' slots chosen by their edit flags. Both funnel each user through ConvertItem, which calls
' ConvertAuthUserSetting for the settings and ConvertTypeCounter or ConvertSizeCounter for every
' counter entry. The IsMonochrome flag only changes how colour function limits are carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V51toV53.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Create collection
        ''' </summary>
        ''' <param name="sourceList">Source data collection</param>
        ''' <param name="oAppOption">COption instance</param>
        ''' <param name="IsMonochrome">Indicate Monochrome supported</param>
        ''' <returns></returns>
        Public Overloads Shared Function CreateCollection( _
                                    ByVal sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) _
                                    As CUserInfoCollection

            ' Each source user is converted into a brand-new V53 object, because Nothing is passed
            ' as the destination, so nothing in an existing collection is reused.
            Dim destList As New CUserInfoCollection

            For Each sourceItem As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
                ' A Nothing element in the source list makes ConvertItem return Nothing, and that
                ' Nothing is added as it stands, so the result always has the same count and order
                ' as the source.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Move collection
        ''' </summary>
        ''' <param name="sourceList">Source collection</param>
        ''' <param name="destList">Destination collection</param>
        ''' <param name="intStartIndex">Start index of destination data</param>
        ''' <param name="oAppOption">COption instance</param>
        ''' <param name="IsMonochrome">Indicate Monochrome supported</param>
        ''' <returns>Number of exchanged items</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection( _
                                    ByVal sourceList As DataObjectV51.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As CUserInfoCollection, _
                                    ByVal intStartIndex As Integer, _
                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) _
                                    As Integer

            Dim i As Integer
            ' Holds the destination indexes that may be overwritten and grows by one element for
            ' each qualifying slot; updateCount is its current length.
            Dim updateFrom() As Integer = Nothing
            Dim updateCount As Integer = 0
            Dim sourceItemIndex As Integer = 0

            ' Returns 0 without converting anything when the start index is past the last
            ' destination index. A start index equal to Count - 1 still converts that slot.
            If intStartIndex >= destList.Count Then
                Return sourceItemIndex
            End If

            ' Example: with five destination items, a start index of 1, and flags Registered,
            ' other, Appended, Registered at indexes 1 to 4, updateFrom becomes {1, 3, 4} and
            ' updateCount becomes 3.
            For i = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                        ' Add index to list
                        ReDim Preserve updateFrom(updateCount)

                        updateFrom(updateCount) = i
                        updateCount += 1
                    Case Else
                        ' Do nothing
                End Select
            Next

            ' No Appended or Registered slot at or after the start index means there is nowhere to
            ' write, so 0 is returned.
            If updateCount <= 0 Then
                Return sourceItemIndex
            End If

            ' Source items flagged None, Add or Modify take the collected slots in order. Other
            ' items are skipped and use no slot. Items beyond the updateCount slots are not
            ' converted.
            For Each sourceItem As DataObjectV51.Device.UserAuth.CUserInfo In sourceList
                Select Case sourceItem.EditFlag
                    Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The limit check sits inside the matching case, so source items with
                        ' other flags keep being scanned after the slots are full, but none of
                        ' them is converted.
                        If sourceItemIndex >= updateCount Then Exit For
                        ' The existing destination object is passed in and is filled in place. In
                        ' the example above, the first three qualifying source users land in
                        ' destination indexes 1, 3 and 4, and a fourth one is dropped.
                        ConvertItem(sourceItem, destList(updateFrom(sourceItemIndex)), oAppOption, IsMonochrome)
                        sourceItemIndex += 1
                    Case Else
                        ' Do nothing
                End Select
            Next

            ' The count of converted users, which is never more than the number of qualifying
            ' slots.
            Return sourceItemIndex

        End Function

        ''' <summary>
        ''' Convert item in collection
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <param name="oAppOption">COption instance</param>
        ''' <param name="IsMonochrome">Indicate Monochrome supported</param>
        ''' <returns>Destination object</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                                    ByVal source As DataObjectV51.Device.UserAuth.CUserInfo, _
                                    ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                                    ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) _
                                    As DataObjectV53.Device.UserAuth.CUserInfo

            ' A missing source user yields Nothing, and any destination passed in is left
            ' untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' MoveCollection passes an existing object that is updated in place; CreateCollection
            ' passes Nothing, so a new one is made here.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.CUserInfo
            End If

            Dim i As Integer, j As Integer

            ' AuthUserSetting is replaced with a new object from ConvertAuthUserSetting before
            ' anything else. The card data, refer-level and refer-group steps below write into
            ' that new object, so moving them above this assignment would lose their values.
            With dest

                ' Convert
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                ' UserAuthData
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for the "CardAuth" method. For any
                        ' other method, the destination's UserAuthData keeps whatever it already
                        ' held, and its object is assumed to exist already because it is not
                        ' created here.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data comes from the source AuthUserSetting, since
                            ' ConvertAuthUserSetting does not copy it; only card-authenticated
                            ' users carry it over.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' AuthCounter
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any counter the destination had. When the
                    ' source has no counter, the destination's existing counter is kept unchanged.
                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from scratch as new,
                        ' element-by-element copies, so the destination lists match the source
                        ' lists in count and order.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' ReferLevel
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-level values are copied here rather than in
                    ' ConvertAuthUserSetting, so that helper alone leaves them at the new object's
                    ' defaults.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' ReferGroup
                Dim refGroup As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" are always appended with only their
                    ' number set. No group data is read from the source.
                    For j = 1 To 20 ' Fixed 20 items
                        refGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refGroup.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(refGroup)
                    Next
                End With

                ' EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' Property
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' The same object that was passed in is returned when a destination was given,
            ' otherwise the new one.
            Return dest

        End Function


        ''' <summary>
        ''' Convert AuthUserSetting of common parameter
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <param name="IsMonochrome">Indicate Monochrome supported</param>
        ''' <returns>Destination object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
                                    ByVal source As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                        ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                        ByVal IsMonochrome As Boolean) _
                                        As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting

            ' The source is not checked for Nothing, so a missing source setting, or any missing
            ' nested block such as FunctionLimit, fails on the first member access. Because dest
            ' is ByRef, a caller's variable that held Nothing receives the new object.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                ' Base property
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

                ' SynchronizedTrack is derived from TrackName, not copied. For example, a
                ' TrackName of "Sales" gives "On", while an empty or Nothing TrackName gives
                ' "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' FunctionLimit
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

                    ' On a colour device, the three colour-capable limits are copied unchanged.
                    If Not IsMonochrome Then
                        ' Correspond Color
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' Not Correspond Color
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            ' A monochrome device has no colour output, so a "BlackOnly"
                            ' restriction is widened to "All". For example, EnablePrint2
                            ' "BlackOnly" becomes "All", while any other value, such as one
                            ' denying printing, is kept as it is.
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If
                    ' The scan and fax limits are copied as they stand whatever IsMonochrome is,
                    ' so "BlackOnly" survives here even on a monochrome device.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                ' TotalPrint
                With .TotalPrint
                    ' The limit blocks below are copied field by field into the sub-objects the
                    ' destination already holds; no new sub-objects are created.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                ' BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                ' ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                ' ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so
                    ' the destination keeps whichever pair the source populated.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert type counter
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
                                    ByVal source As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter, _
                                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) _
                                    As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            ' As with the other helpers, the source is not null-checked; ConvertItem reaches this
            ' point only through list elements, so a Nothing element would fail here.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                ' Only the counter type and count exist to copy; the destination object is filled
                ' in place when one is given.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Convert size counter
        ''' </summary>
        ''' <param name="source">Source object</param>
        ''' <param name="dest">Destination object</param>
        ''' <returns>Destination object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
                                    ByVal source As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter, _
                                    ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) _
                                    As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' A new size counter is created when none is supplied, which is always the case when
            ' ConvertItem calls this.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                ' The size code and count are copied as they stand, with no mapping between the
                ' V51 and V53 size codes.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
