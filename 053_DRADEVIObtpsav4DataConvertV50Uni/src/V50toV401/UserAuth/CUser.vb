' Converts user-authentication records from the V50 device data model into the V401 model.
' CreateCollection builds a new V401 list from every source record, while MoveCollection writes
' eligible source records into reusable slots of an existing V401 list; both pass each record to
' ConvertItem. ConvertItem builds one V401 record and hands the settings to ConvertAuthUserSetting
' and each counter entry to ConvertTypeCounter or ConvertSizeCounter. The application option
' object is passed down this chain and is read only where function-limit strings are mapped to
' booleans. No state is kept between calls.
Option Explicit On 
Option Strict On

Imports BizDevice = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports BizDeviceV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports BizDeviceV401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports CommDefine = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV401.Common.CCommon
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin

Namespace V50toV401.UserAuth
    Public Class CUser

#Region " Method (send) "


        ''' <summary>
        ''' convert from UnityV50Collection to UnityV401Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As BizDeviceV50.UserAuth.CUserInfoCollection, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As BizDeviceV401.UserAuth.CUserInfoCollection
            ' The result holds one entry per source record, in source order. ConvertItem receives
            ' Nothing as dest, so every entry is a newly created V401 record.
            Dim destList As New BizDeviceV401.UserAuth.CUserInfoCollection

            For Each orgItem As BizDeviceV50.UserAuth.CUserInfo In sourceList
                ' A Nothing element in sourceList becomes a Nothing entry here, because
                ' ConvertItem returns Nothing for a missing source.
                destList.Add(ConvertItem(orgItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' copy from UnityV50Collection to UnityV401Collection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As BizDeviceV50.UserAuth.CUserInfoCollection, ByRef destList As BizDeviceV401.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim index As Integer
            Dim dataCount As Integer
            ' Holds the destination indices of reusable slots. It starts as Nothing and grows by
            ' one for each slot found, so its length always equals dataCount.
            Dim delIndex() As Integer = Nothing

            dataCount = 0

            ' Counts the source records actually written. It is also the delIndex position of the
            ' next slot to fill, and it becomes the return value.
            Dim counter As Integer = 0
            ' Slots are only searched when intStartIndex is at or before the last destination
            ' index. Otherwise nothing is written and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                With destList
                    For index = intStartIndex To .Count - 1
                        ' Only slots flagged Deleted or NotRegistered can be overwritten. Any
                        ' other flag skips the index through Continue For, so the ReDim below runs
                        ' only for reusable slots.
                        Select Case .Item(index).EditFlag
                            Case BizDeviceV401.Common.CEnumDefine.EEditFlag.Deleted, _
                                 BizDeviceV401.Common.CEnumDefine.EEditFlag.NotRegistered

                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve with upper bound dataCount adds one element and keeps the
                        ' earlier ones. Example: with intStartIndex 1 and flags at indices 1 to 4
                        ' of Deleted, another flag, NotRegistered and Deleted, delIndex ends as
                        ' {1, 3, 4} and dataCount ends as 3.
                        ReDim Preserve delIndex(dataCount)
                        delIndex(dataCount) = index
                        dataCount += 1
                    Next
                    If dataCount > 0 Then
                        ' Only source items flagged Add, None or Update take a slot, in source
                        ' order. Each one is written into the next free slot until none are left.
                        For Each orgItem As BizDeviceV50.UserAuth.CUserInfo In sourceList
                            Select Case orgItem.EditFlag
                                Case BizDeviceV50.Common.CEnumDefine.EEditFlag.Appended, _
                                    BizDeviceV50.Common.CEnumDefine.EEditFlag.Registered, _
                                BizDeviceV50.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every reusable slot is filled. In the example
                                    ' above, a fourth eligible source record is dropped and 3 is
                                    ' returned.
                                    If counter >= dataCount Then Exit For
                                    ' The existing destination object is passed as dest, so
                                    ' ConvertItem overwrites it in place. The return value is not
                                    ' needed, and destList keeps its item references.
                                    ConvertItem(orgItem, destList.Item(delIndex(counter)), oAppOption)
                                    counter += 1
                            End Select
                        Next
                    End If
                End With
            End If
            ' The count returned is at most the number of reusable slots, and source records with
            ' other flags are never counted.
            Return counter
        End Function

        ''' <summary>
        ''' conv CUserInfo
        ''' </summary>
        ''' <param name="source">convert </param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As BizDeviceV50.UserAuth.CUserInfo, ByVal dest As BizDeviceV401.UserAuth.CUserInfo, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As BizDeviceV401.UserAuth.CUserInfo
            ' A missing source yields Nothing rather than an empty record.
            If source Is Nothing Then
                Return Nothing
            End If
            ' A dest that is passed in is updated in place, which is how MoveCollection reuses
            ' slots; otherwise a fresh record is created.
            If dest Is Nothing Then
                dest = New BizDeviceV401.UserAuth.CUserInfo()
            End If

            With dest

                ' A new settings object is always built and assigned, so any settings a reused
                ' dest held are replaced rather than merged. source.AuthUserSetting must not be
                ' Nothing, because ConvertAuthUserSetting reads its members without a check.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' The comparison is ordinal and case-sensitive. For any method other than
                        ' exactly "CardAuth", the empty branch leaves dest's UserAuthData
                        ' untouched, so a reused slot keeps its earlier values.
                        If Not String.Equals(source.UserAuthData.DeviceAuthMethod, "CardAuth") Then
                        Else
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is copied onto the settings object built above, and only
                            ' on the card-auth path. Otherwise that field keeps whatever the newly
                            ' built settings object starts with.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has counters, dest gets a new counter object, and its five lists
                ' are rebuilt from scratch with one converted entry per source entry, in the same
                ' order. When the source has none, dest's existing AuthCounter is left as it was.
                If source.AuthCounter Is Nothing = False Then
                    .AuthCounter = New BizDeviceV401.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim counter As Integer = 0
                        .TotalCounterList = New BizDeviceV401.UserAuth.Parameter.CTypeCounterCollection()
                        ' Each loop runs zero times for an empty source list, which leaves an
                        ' empty V401 list. Each source list must be non-Nothing, because its Count
                        ' is read directly.
                        For counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(counter), Nothing))
                        Next
                        .CopyCounterList = New BizDeviceV401.UserAuth.Parameter.CTypeCounterCollection()
                        For counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(counter), Nothing))
                        Next
                        .PrintCounterList = New BizDeviceV401.UserAuth.Parameter.CTypeCounterCollection()
                        For counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(counter), Nothing))
                        Next
                        .ScanFaxCounterList = New BizDeviceV401.UserAuth.Parameter.CTypeCounterCollection()
                        For counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(counter), Nothing))
                        Next
                        .TotalSizeCounterList = New BizDeviceV401.UserAuth.Parameter.CSizeCounterCollection()
                        For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(counter), Nothing))
                        Next
                    End With
                End If

                ' The level is read from the source settings, because ConvertAuthUserSetting does
                ' not copy ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' The refer groups are not copied from the source. Twenty groups numbered "1"
                    ' to "20" are appended to the freshly built settings object on every
                    ' conversion, and no other group field is set here.
                    For i As Integer = 1 To 20

                        Dim itemGroup As New BizDeviceV401.UserAuth.Parameter.CUserReferLicenceGroup()
                        itemGroup.ReferGroupNo = i.ToString()

                        .ReferGroupList.Add(itemGroup)
                    Next
                End With

                ' The V50 edit flag is translated to the V401 enumeration by the shared helper
                ' rather than copied as a raw value.
                .EditFlag = CommDefine.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' conv CAuthUserSetting
        ''' </summary>
        ''' <param name="source">convert </param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As BizDeviceV50.UserAuth.Parameter.CAuthUserSetting, ByRef dest As BizDeviceV401.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As BizDeviceV401.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller's variable that holds Nothing is also set to the new
            ' object. ConvertItem passes a literal Nothing, so it gets the result only through the
            ' return value. source must not be Nothing, since its members are read without a
            ' check.
            If dest Is Nothing Then
                dest = New BizDeviceV401.UserAuth.Parameter.CAuthUserSetting()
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
                    ' The copies for print, scan, print-send, copy and fax-send are overwritten
                    ' below from the string fields. Only IsEnableBox, IsEnableAddressManualInput
                    ' and IsEnableScanToUsb keep the source's boolean value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    With source.FunctionLimit

                        ' Each string field maps the same way: "All" gives True, "BlackOnly" gives
                        ' the application option's value, and anything else, including Nothing or
                        ' an empty string, gives False. Example: EnableCopy2 "BlackOnly" with the
                        ' option False sets IsEnableCopy to False, even if source.IsEnableCopy was
                        ' True.
                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If

                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If

                        If .EnablePrintSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                            End If

                        ElseIf .EnablePrintSend2 = "All" Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If

                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If

                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If

                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If

                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If

                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If

                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If

                        ' These forced values overwrite the IsSend and IsPrint copies made above.
                        ' The V401 record therefore always allows color sending and both color and
                        ' black-and-white printing, while the copied limit fields are kept.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With

                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are both copied as they
                ' stand, with no conversion between them.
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
        ''' TypeCounter
        ''' </summary>
        ''' <param name="source">TypeCounter </param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As BizDeviceV50.UserAuth.Parameter.CTypeCounter, ByRef dest As BizDeviceV401.UserAuth.Parameter.CTypeCounter) As BizDeviceV401.UserAuth.Parameter.CTypeCounter
            ' Uses the same ByRef create-if-Nothing pattern as ConvertAuthUserSetting. ConvertItem
            ' passes Nothing, so each call yields a new entry holding the source's counter type
            ' and count.
            If dest Is Nothing Then
                dest = New BizDeviceV401.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' SizeCounter
        ''' </summary>
        ''' <param name="source">SizeCounter </param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As BizDeviceV50.UserAuth.Parameter.CSizeCounter, ByRef dest As BizDeviceV401.UserAuth.Parameter.CSizeCounter) As BizDeviceV401.UserAuth.Parameter.CSizeCounter
            ' Works like ConvertTypeCounter but copies size code and count. It fills a new entry
            ' when dest is Nothing and the given entry otherwise.
            If dest Is Nothing Then
                dest = New BizDeviceV401.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
