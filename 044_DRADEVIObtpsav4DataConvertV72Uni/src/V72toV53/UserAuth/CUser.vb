' Converts user-authentication records from the V72 data model into the V53 model.
' CreateCollection builds a fresh V53 collection, while MoveCollection writes converted items into
' existing destination slots flagged Deleted or Modified; both hand each record to ConvertItem.
' ConvertItem assembles a V53 user from ConvertAuthUserSetting, copies card authentication data,
' rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter, and fills the
' refer-licence settings. The helpers take an optional destination and create one when it is
' Nothing, so the same code serves in-place updates and new objects.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V53Data = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V72Data = DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV53.Common


Namespace V72toV53.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Converts each source item, in enumeration order, into a new V53 object, because
        ''' ConvertItem receives Nothing as its destination; the result has one entry per source
        ''' item, a Nothing source item yields a Nothing entry, and an empty source list gives an
        ''' empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As V72Data.Device.UserAuth.CUserInfoCollection, _
                                                    oAppOption As AppOption.CAppOption) As V53Data.Device.UserAuth.CUserInfoCollection
            ' 該当個数分の返却値作成
            Dim destCollection As New V53Data.Device.UserAuth.CUserInfoCollection
            ' 値コピー

            For Each sourceItem As V72Data.Device.UserAuth.CUserInfo In sourceList
                destCollection.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next
            Return destCollection
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place rather than appending: slots from
        ''' intStartIndex onward whose EditFlag is Deleted or Modified are paired in order with
        ''' source items carrying those flags. Returns how many items were converted, which is the
        ''' smaller of the two counts, or 0 when no slot qualifies.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As V72Data.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As V53Data.Device.UserAuth.CUserInfoCollection, _
                                                intStartIndex As Integer, _
                                                oAppOption As AppOption.CAppOption) As Integer
            ' Indexes of qualifying destination slots, grown one element at a time by ReDim
            ' Preserve; it stays Nothing when no slot is found, and the iCountTarget check keeps
            ' it from being read in that case.
            Dim aryintTarget() As Integer = Nothing
            Dim iCountTarget As Integer = 0
            Dim iCountResult As Integer = 0

            ' 該当being検索
            With destList
                ' Slots are searched only when intStartIndex is below Count. For example, with
                ' Count = 5 the search runs for a start of 0 to 4, and a start of 5 returns 0.
                If intStartIndex < .Count Then
                    ' destListのCount-1までFor回す
                    Dim cond As Integer = .Count - 1
                    For idx As Integer = intStartIndex To cond

                        Select Case .Item(idx).EditFlag
                            Case V53Data.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 V53Data.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve aryintTarget(iCountTarget)
                                aryintTarget(iCountTarget) = idx
                                iCountTarget += 1
                        End Select


                    Next

                    ' 当該being有
                    If iCountTarget > 0 Then
                        ' Pairing example: with Count = 5, a start of 1 and flagged slots at 2 and
                        ' 4, aryintTarget is {2, 4}; if three source items are flagged, the first
                        ' two are written into slots 2 and 4, the third is dropped, and 2 is
                        ' returned. Source items with other flags are skipped without using a
                        ' slot.
                        For Each sourceItem As V72Data.Device.UserAuth.CUserInfo In sourceList
                            Select Case sourceItem.EditFlag
                                Case V72Data.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                     V72Data.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     V72Data.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every recorded slot has been filled, so
                                    ' aryintTarget is never indexed past its last element.
                                    If iCountResult >= iCountTarget Then Exit For
                                    ' The return value is not needed here because ConvertItem
                                    ' fills the existing slot object directly.
                                    ConvertItem(sourceItem, .Item(aryintTarget(iCountResult)), oAppOption)
                                    iCountResult += 1
                            End Select
                        Next
                    End If
                End If
            End With
            Return iCountResult


        End Function

        ''' <summary>
        ''' Fills dest, or a new V53 object when dest is Nothing, and returns it; a Nothing source
        ''' returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(source As V72Data.Device.UserAuth.CUserInfo, _
                                               dest As V53Data.Device.UserAuth.CUserInfo, _
                                               oAppOption As AppOption.CAppOption) As V53Data.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V53Data.Device.UserAuth.CUserInfo

            End If

            With dest
                ' Replaces the destination's AuthUserSetting with a newly built object on every
                ' call, since Nothing is passed as the target, so earlier settings on dest are
                ' discarded; the later steps that write into dest.AuthUserSetting depend on this
                ' having run first.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the source method equals "CardAuth"; for
                        ' any other method dest.UserAuthData keeps its prior values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This runs after AuthUserSetting was rebuilt above, so the card data
                            ' is not lost to that replacement.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                    
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, and each of the five lists
                    ' below is rebuilt item by item with fresh V53 counters, so no counter object
                    ' is shared with the source lists.
                    .AuthCounter = New V53Data.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim cur As Integer = 0
                        .TotalCounterList = New V53Data.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cur = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(cur), Nothing))
                        Next

                        .CopyCounterList = New V53Data.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cur = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(cur), Nothing))
                        Next

                        .PrintCounterList = New V53Data.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cur = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(cur), Nothing))
                        Next

                        .ScanFaxCounterList = New V53Data.Device.UserAuth.Parameter.CTypeCounterCollection
                        For cur = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(cur), Nothing))
                        Next

                        .TotalSizeCounterList = New V53Data.Device.UserAuth.Parameter.CSizeCounterCollection
                        For cur = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(cur), Nothing))
                        Next
                    End With
                End If

                ' The refer level is copied from source, but the refer groups below are not.
                With dest.AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" through "20" no matter what groups the
                    ' source holds; they go into the list of the AuthUserSetting created earlier
                    ' in this call.
                    For i As Integer = 1 To 20
                        Dim group As New V53Data.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        group.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(group)
                    Next
                End With

                ' The edit flag goes through CCommon.GetEditFlag because V72 and V53 use separate
                ' enumerations.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the user setting field by field. dest is ByRef, so a caller that passes a Nothing
        ''' variable gets the new object in that variable as well as in the return value. Nested
        ''' settings such as TotalPrint and FunctionLimit are written into the sub-objects dest
        ''' already holds rather than replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As V72Data.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                          ByRef dest As V53Data.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                          oAppOption As AppOption.CAppOption) As V53Data.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then
                dest = New V53Data.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' Only IsSend is carried over for colour sending.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    ' These three print-related limits are converted by CCommon using the
                    ' application options, whereas EnableScan2 and EnableFaxSend2 below are copied
                    ' unchanged.
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV72toV53forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV72toV53forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV72toV53forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they
                ' are.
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
        ''' Copies counter type and count into dest, creating it when Nothing; ConvertItem passes
        ''' Nothing, so each call there produces a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As V72Data.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As V53Data.Device.UserAuth.Parameter.CTypeCounter) As V53Data.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New V53Data.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Same pattern for size counters: size code and count are copied into dest, which is
        ''' created when Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As V72Data.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As V53Data.Device.UserAuth.Parameter.CSizeCounter) As V53Data.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New V53Data.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
