' Converts user-authentication data from the V55 object model into the V521 one, including user
' info, per-user settings, usage counters and reference-licence groups. CreateCollection builds a
' new destination list, while MoveCollection writes into destination items that already exist.
' Both hand each item to ConvertItem, which uses ConvertAuthUserSetting, ConvertTypeCounter and
' ConvertSizeCounter for the nested parts. Edit flags and three function-limit values are
' translated through CCommon, using the application option for the limits. Every member is Shared
' and the class holds no fields, so calls need no set-up or ordering.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV521.UserAuth

    Public Class CUser

#Region "Create"

        ''' <summary>
        ''' Passes Nothing as the target, so ConvertItem creates a fresh V521 item for every source
        ''' entry, and the output keeps the source enumeration order. An empty source gives an empty
        ''' list. A source entry that is Nothing is added as Nothing, because ConvertItem returns
        ''' Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As CUserInfoCollection

            Dim destList As New CUserInfoCollection

            For Each sourceItem As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' Writes converted source items over destination items that already exist instead of
        ''' adding new ones. Destination slots at or after intStartIndex flagged Appended or
        ''' Modified are paired, in order, with source items flagged Appended or Modified. The
        ''' return value is the number of slots actually overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption _
                                              ) As Integer

            Dim intCount As Integer

            Dim i As Integer
            Dim intArrEditIndex As Integer
            Dim arrEditIndex As Integer() = Nothing

            intCount = 0
            intArrEditIndex = 0

            With destList
                ' If the start index is at or past the end of the destination list, nothing is
                ' changed and 0 is returned.
                If intStartIndex < .Count Then

                    ' Collects the indexes of edited destination slots. Example: flags [Unchanged,
                    ' Appended, Unchanged, Modified] with start 0 give arrEditIndex = {1, 3} and
                    ' intCount = 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one element for each match, so it stays Nothing when
                        ' no slot qualifies. The intCount > 0 test below then skips the source
                        ' walk.
                        ReDim Preserve arrEditIndex(intCount)
                        arrEditIndex(intCount) = i
                        intCount += 1
                    Next

                    If intCount > 0 Then
                        ' Walks the whole source list, independent of intStartIndex. Each edited
                        ' source item consumes the next collected destination slot, and unedited
                        ' source items are skipped without using a slot.
                        For Each item As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled. With 2 slots and
                                    ' 3 edited source items, the third source item is ignored and
                                    ' 2 is returned.
                                    If intArrEditIndex >= intCount Then Exit For
                                    ' Passing the existing destination item makes ConvertItem
                                    ' update that object in place rather than replace it in the
                                    ' list.
                                    ConvertItem(item, .Item(arrEditIndex(intArrEditIndex)), oAppOption)
                                    intArrEditIndex += 1
                            End Select
                        Next
                    End If

                End If
            End With

            ' This equals the smaller of the edited-slot count and the edited-source count.
            Return intArrEditIndex

        End Function

        ''' <summary>
        ''' Returns Nothing for a Nothing source. Otherwise it fills dest, creating it when Nothing,
        ''' and returns it, so callers can use either the argument or the result.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As CAppOption _
                                           ) As CUserInfo

            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New CUserInfo

            Dim i As Integer

            Dim j As Integer
            Dim oReferLicenceGroup As CUserReferLicenceGroup

            With dest
                ' Always builds a new settings object because Nothing is passed as the target, so
                ' any settings already on dest are discarded. The card-auth copy and the
                ' ReferLicence steps below write into this new object, so they must run after it.
                .AuthUserSetting = _
                     ConvertAuthUserSetting _
                     ( _
                         source.AuthUserSetting, _
                         Nothing, _
                         oAppOption _
                     )

                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only the exact string "CardAuth" copies auth data. Any other method
                        ' leaves dest.UserAuthData and the card data in the settings as they were.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"

                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                ' The counter block is rebuilt from scratch only when the source has one. When the
                ' source counter is Nothing, whatever counter dest already held is left in place.
                If Not source.AuthCounter Is Nothing Then
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        ' Each of the five lists below gets a new collection with one converted
                        ' entry per source entry, in the same order. An empty source list yields
                        ' an empty collection rather than Nothing.
                        i = 0
                        'TypeCounter TotalCounterListの設定
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'TypeCounter CopyCounterListの設定
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'TypeCounter PrintCounterListの設定
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'TypeCounter ScanFaxCounterListの設定
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'SizeCounter TotalSizeCounterListの設定
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' ConvertAuthUserSetting does not touch ReferLicence, so the reference level is
                ' copied here instead.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'UI設定値は 1～20
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds twenty groups numbered "1" to "20" as strings, matching the 1–20 UI
                    ' range. The source's own group list is never read.
                    For j = 1 To 20
                        oReferLicenceGroup = New CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With

                ' The V55 and V521 edit-flag enums are separate types, so the value is mapped
                ' through CCommon rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the per-user settings field by field. Because dest is ByRef, a target created
        ''' here is also seen by the caller's variable. Reference-licence data is not handled here;
        ''' ConvertItem fills it after this call.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption _
                                                      ) As CAuthUserSetting

            If dest Is Nothing Then dest = New CAuthUserSetting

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

                    ' The copy, print and print-send second-level limits are translated with the
                    ' application option. Scan and fax-send are copied unchanged.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV55toV521forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV55toV521forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV55toV521forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied, so the
                ' two forms of the box-number limit stay together.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each call yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter _
                                                  ) As CTypeCounter

            If dest Is Nothing Then dest = New CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, but keyed by size code. Used only for the total size
        ''' counter list.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter _
                                                  ) As CSizeCounter

            If dest Is Nothing Then dest = New CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

    End Class

End Namespace
