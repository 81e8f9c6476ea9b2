' Converts user-authentication records from the V74 data model into the V50 model.
' CreateCollection builds a fresh V50 list, while MoveCollection writes converted records into
' existing V50 entries flagged Appended or Modified. Both send every record through ConvertItem.
' ConvertItem builds the authentication settings with ConvertAuthUserSetting, copies card data,
' rebuilds the counters with ConvertTypeCounter and ConvertSizeCounter, and maps the edit flag.
' The application option affects the result only for three print-related function limits inside
' ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV50.Common

Namespace V74toV50.UserAuth
    ''' <summary>
    ''' Holds no state and every member is Shared, so the converters can be called in any order and
    ''' from any caller without setup.
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' Produces one V50 item per source item, in source order, by calling ConvertItem with no
        ''' destination so that each result is a newly created object; the returned list is new and
        ''' the source list is only read.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfoCollection
            Dim oUserInfo As DataObjectV50.Device.UserAuth.CUserInfo
            Dim destList As New DataObjectV50.Device.UserAuth.CUserInfoCollection
            For Each sourceItem As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                oUserInfo = ConvertItem(sourceItem, Nothing, oAppOption)
                destList.Add(oUserInfo)
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Reuses existing destination entries instead of adding new ones: qualifying source items
        ''' are converted, in order, into the dest slots at or after intStartIndex whose flag is
        ''' Appended or Modified, and the number of slots filled is returned; the list object itself
        ''' is never reassigned even though it is passed ByRef.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim oUserInfo As DataObjectV74.Device.UserAuth.CUserInfo
            ' Holds the dest indices of the writable slots; it stays Nothing until the first
            ' matching slot is found.
            Dim intMoveList() As Integer = Nothing
            Dim intMoveCount As Integer = 0
            Dim intMoveDestListCount As Integer = 0
            Dim i As Integer
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    ' Example: dest has 5 items, intStartIndex is 2, and items 2 and 4 are
                    ' Appended or Modified, so intMoveList becomes {2, 4} and intMoveCount becomes
                    ' 2; item 3 and the items before index 2 are never touched.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by exactly one element per match, so its length
                                ' always equals intMoveCount.
                                ReDim Preserve intMoveList(intMoveCount)
                                intMoveList(intMoveCount) = i
                                intMoveCount = intMoveCount + 1
                        End Select
                    Next

                    ' When no writable slot exists, the source list is not read at all and 0 is
                    ' returned.
                    If intMoveCount > 0 Then
                        For Each oUserInfo In sourceList
                            Select Case oUserInfo.EditFlag
                                ' Source items with any other flag are skipped and consume no
                                ' slot.
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' ConvertItem fills the existing dest item itself, so its
                                    ' return value is not needed here. Qualifying items beyond
                                    ' the last slot are not converted.
                                    If intMoveDestListCount >= intMoveCount Then Exit For
                                    ' The nth qualifying source item is paired with the nth
                                    ' recorded slot; in the example above, three qualifying source
                                    ' items fill dest(2) and dest(4), the third is left out, and 2
                                    ' is returned.
                                    ConvertItem(oUserInfo, .Item(intMoveList(intMoveDestListCount)), oAppOption)
                                    intMoveDestListCount = intMoveDestListCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result never exceeds either intMoveCount or the number of qualifying source
            ' items.
            Return intMoveDestListCount
        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source; otherwise it fills dest, creating it when Nothing,
        ''' and returns that same object, so callers can use either the return value or the object
        ''' they passed in.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV50.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.CUserInfo
            If Object.ReferenceEquals(source, Nothing) Then Return Nothing
            If Object.ReferenceEquals(dest, Nothing) Then dest = New DataObjectV50.Device.UserAuth.CUserInfo()
            ' AuthUserSetting is replaced with a newly built object rather than filled in place,
            ' because Nothing is passed as its destination; this has to happen before the card
            ' branch below, which writes CardAuthData onto that new object and would otherwise be
            ' overwritten by it.
            With dest
                '----------------------------------------------------------------------------
                'AuthUserSetting
                '----------------------------------------------------------------------------
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '----------------------------------------------------------------------------
                'UserAuthData
                '----------------------------------------------------------------------------
                If Not Object.ReferenceEquals(source.UserAuthData, Nothing) Then
                    ' Values are written into the UserAuthData object dest already holds; no new
                    ' one is created here.
                    With .UserAuthData
                        ' Only a method equal to "CardAuth" is carried over; for any other method,
                        ' dest's UserAuthData keeps whatever it already contained.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            ' CardAuthデータの場合にユーザー情報に出力する
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthDataをコピー
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                '----------------------------------------------------------------------------
                'AuthCounter
                '----------------------------------------------------------------------------
                If Not Object.ReferenceEquals(source.AuthCounter, Nothing) Then
                    ' A new counter object replaces any existing one, so counter data in a reused
                    ' dest is never merged; when the source has no counter, dest's counter is left
                    ' as it was.
                    .AuthCounter = New DataObjectV50.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType()
                        Dim i As Integer = 0
                        ' Each list is rebuilt from an empty collection with every entry converted
                        ' into a new object, keeping source order and count; for example, three
                        ' source total counters give exactly three new V50 entries.
                        .TotalCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                    '----------------------------------------------------------------------------
                    'AuthUserSetting
                    '----------------------------------------------------------------------------
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' These refer-licence settings are applied only when source.AuthCounter is
                        ' present, since they sit inside the same If block as the counter
                        ' conversion.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim oGroup As DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        Dim i As Integer
                        ' Appends twenty groups numbered "1" through "20" as strings to the
                        ' setting object created at the top of this method; only ReferGroupNo is
                        ' set, and the other group fields keep the defaults of a new
                        ' CUserReferLicenceGroup.
                        For i = 1 To 20
                            oGroup = New DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            oGroup.ReferGroupNo = i.ToString
                            .ReferGroupList.Add(oGroup)
                        Next
                    End With
                End If

                '----------------------------------------------------------------------------
                'Common
                '----------------------------------------------------------------------------
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies every setting field from source onto dest, creating dest when it is Nothing;
        ''' because dest is ByRef, a caller passing a Nothing variable gets the new object back
        ''' through that variable as well as through the return value. Nested parts such as
        ''' TotalPrint and FunctionLimit are written into dest's existing sub-objects.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            If Object.ReferenceEquals(dest, Nothing) Then dest = New DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
            Dim destAuthUserSetting As DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting = dest
            With destAuthUserSetting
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

                '-----------------------------------------------------------------------
                'TotalPrint
                '-----------------------------------------------------------------------
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '-----------------------------------------------------------------------
                'BwPrint
                '-----------------------------------------------------------------------
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '-----------------------------------------------------------------------
                'ColorPrint
                '-----------------------------------------------------------------------
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '-----------------------------------------------------------------------
                'ColorSend
                '-----------------------------------------------------------------------
                .ColorSend.IsSend = source.ColorSend.IsSend

                '-----------------------------------------------------------------------
                'FunctionLimit
                '-----------------------------------------------------------------------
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
                    ' Only these three print-related limits go through
                    ' CCommon.ConvertFunctionLimitV74toV50forPrint with the app option; the scan,
                    ' fax and file limits below are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV50forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV50forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV50forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                    .EnableFileUpload = source.FunctionLimit.EnableFileUpload
                    .EnableFileDownload = source.FunctionLimit.EnableFileDownload
                End With

                '-----------------------------------------------------------------------
                'BoxNumberLimit
                '-----------------------------------------------------------------------
                With .BoxNumberLimit
                    ' Both pairs of limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' copied as they are, with no check that they agree.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating it when Nothing; ConvertItem
        ''' always passes Nothing, so each call there yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            If Object.ReferenceEquals(dest, Nothing) Then dest = New DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count the same way as ConvertTypeCounter, creating dest when
        ''' Nothing so that ConvertItem gets a new entry for every source entry.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            If Object.ReferenceEquals(dest, Nothing) Then dest = New DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
