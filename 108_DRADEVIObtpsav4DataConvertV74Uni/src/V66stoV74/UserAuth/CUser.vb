' Converts user authentication records from the V66s data model into the V74 model.
' CreateCollection builds a new V74 collection from every source user, while MoveCollection writes
' converted source users over chosen entries of an existing V74 collection. Both hand each user to
' ConvertItem, which copies the card authentication data and counters, and fills in the
' reference-level settings. ConvertItem relies on ConvertAuthUserSetting for the account settings
' and on ConvertTypeCounter and ConvertSizeCounter for each counter entry. The IsMonochrome flag
' is passed down unchanged until ConvertAuthUserSetting, where it alters the colour-mode
' permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V66stoV74.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Each source user is converted into a freshly created V74 item because Nothing is passed
        ''' as the destination. An empty source list yields an empty collection. A Nothing element
        ''' in sourceList comes back from ConvertItem as Nothing and is still added.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfoCollection
            Dim destList As DataObjectV74.Device.UserAuth.CUserInfoCollection = New DataObjectV74.Device.UserAuth.CUserInfoCollection()

            For Each source As DataObjectV66s.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source users were written. For example, suppose the destination flags
        ''' are 1, 2, 4, 2 and intStartIndex is 1. The free slots are then indexes 1, 2 and 3. With
        ''' two qualifying source users, those users overwrite indexes 1 and 2, index 3 is left
        ''' alone, and the method returns 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV74.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim source As DataObjectV66s.Device.UserAuth.CUserInfo
            Dim intEdit As Integer()
            Dim intCount As Integer
            Dim intSource As Integer
            Dim i As Integer

            intEdit = Nothing
            intCount = 0
            intSource = 0

            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    ' Only destination entries whose EditFlag is 2 or 4 are reused. Their indexes
                    ' are collected in ascending order, so source users fill them front to back.
                    Select Case destList(i).EditFlag
                        Case 2, 4
                            ' The index array grows by one element per match and stays Nothing
                            ' when nothing matches, which is why the loop below is guarded by
                            ' intCount.
                            ReDim Preserve intEdit(intCount)
                            intEdit(intCount) = i
                            intCount += 1
                    End Select
                Next
                If intCount > 0 Then
                    For Each source In sourceList
                        Select Case source.EditFlag
                            ' Source users with any other edit flag are skipped and do not use up
                            ' a destination slot.
                            Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Qualifying items beyond the last slot are not converted.
                                If intSource >= intCount Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' return value is not needed. Its AuthUserSetting is still
                                ' replaced by a new object inside ConvertItem.
                                ConvertItem(source, destList(intEdit(intSource)), oAppOption, IsMonochrome)
                                intSource += 1
                        End Select
                    Next
                End If
            End If

            Return intSource
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. When dest is Nothing, a new object is created and
        ''' returned. Otherwise the given object is modified and returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV74.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV74.Device.UserAuth.CUserInfo
            Dim i As Integer

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV74.Device.UserAuth.CUserInfo()
            End If

            With dest
                ' Passing Nothing makes ConvertAuthUserSetting create a new settings object each
                ' time, discarding any settings dest already had. This assignment must come first,
                ' because the card data and reference-level steps below write into this new
                ' object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If Not (source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. For any other method string, dest
                        ' keeps its existing UserAuthData values and no card data is moved into
                        ' the settings.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' AuthdataをAuthUserSettingに設定する
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                ' Without a source counter, dest keeps its existing counter.
                If Not (source.AuthCounter Is Nothing) Then
                    ' A new counter object replaces any existing one, so the counter lists are
                    ' rebuilt from the source rather than merged.
                    .AuthCounter = New DataObjectV74.Device.UserAuth.Parameter.CAuthCounter()
                    'AuthCount
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        'Counter
                        .TotalCounterList = New CTypeCounterCollection()
                        ' Each list is copied entry by entry into a new V74 counter. An empty
                        ' source list leaves the new list empty, since the loop runs from 0 to -1.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '機能制限
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' ConvertAuthUserSetting does not touch ReferLicence, so the reference level
                    ' is copied here instead.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim tmpCollection As CUserReferLicenceGroup
                    ' Twenty groups are added, with ReferGroupNo "1" through "20". They are built
                    ' from the loop counter alone; no source group data is read.
                    For i = 1 To 20 Step 1
                        tmpCollection = New CUserReferLicenceGroup()
                        tmpCollection.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(tmpCollection)
                    Next
                End With

                ' The V66s edit flag is mapped to its V74 value through CCommon.GetEditFlag rather
                ' than copied directly.
                .EditFlag = UnityToUnity.V66stoV74.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the account identity, print limits, function permissions and box limits field by
        ''' field. dest is ByRef, so a caller's variable that was Nothing receives the newly created
        ''' object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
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

                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload

                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' On a colour device the three colour-mode permissions are copied as they are.
                    ' On a monochrome device, "BlackOnly" is rewritten as "All". For example,
                    ' EnableCopy2 = "BlackOnly" with IsMonochrome True gives "All", and any other
                    ' value is copied unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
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

                    ' Scan and fax permissions are copied as they are, whatever the IsMonochrome
                    ' setting.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both pairs of limit fields, IsLimitOn with Limit and LimitOn with LimitValue,
                ' are copied, so the V74 object receives all four.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is ByRef, a caller's variable receives the new instance.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the paper size code and its count in the same way, creating dest when it is
        ''' Nothing and handing the instance back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
