' Converts user-authentication records from the V74 data model into the V41 model.
' CreateCollection builds a new V41 collection, while MoveCollection writes converted records into
' entries that already exist in a V41 collection. Both hand each record to ConvertItem.
' ConvertItem copies the account settings through ConvertAuthUserSetting, the card data, and the
' counters through ConvertTypeCounter and ConvertSizeCounter, then adds twenty reference groups
' and maps the edit flag. The application option object is passed down so that
' ConvertAuthUserSetting can decide how black-only function permissions become V41 on/off flags.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV41.Common

Namespace V74toV41.UserAuth
    ''' <summary>
    ''' Every method is Shared and the class declares no fields, so each conversion works only on
    ''' the objects passed in.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Converts every source record into a new V41 record, keeping source order. An empty
        ''' source list gives an empty collection. A Nothing entry in the source list gives a
        ''' Nothing entry in the result, because ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection( _
         ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.CUserInfoCollection

            Dim oDestList As New DataObjectV41.Device.UserAuth.CUserInfoCollection
            For Each oSource As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh record for each
                ' entry.
                oDestList.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next
            Return oDestList
        End Function

        ''' <summary>
        ''' Overwrites existing destination entries in place instead of appending. It first collects
        ''' the indexes, from intStartIndex onward, of destination entries flagged Modified. It then
        ''' walks the source in order and converts each Deleted, Appended or Registered record into
        ''' the next collected slot. Example: five destination entries, indexes 2 and 4 Modified,
        ''' intStartIndex 1 gives slots {2, 4}; the first two qualifying source records fill 2 then
        ''' 4, a third is ignored, and 2 is returned. Source records with other flags use no slot.
        ''' </summary>
        Public Shared Function MoveCollection( _
         ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
         ByRef destList As DataObjectV41.Device.UserAuth.CUserInfoCollection, _
         ByVal intStartIndex As Integer, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer
            ' Grows by one element per match through ReDim Preserve and stays Nothing when no slot
            ' matches, which is why the source loop only runs when imax is above zero.
            Dim intIndexCol As Integer() = Nothing
            ' imax counts the collected slots; jmax counts the slots already filled and becomes
            ' the return value.
            Dim imax As Integer = 0
            Dim jmax As Integer = 0

            With destList
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve intIndexCol(imax)
                                intIndexCol(imax) = i
                                imax += 1
                        End Select
                    Next i
                    If imax > 0 Then
                        For Each oSource As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                            Select Case oSource.EditFlag
                                Case _
                                DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Stops once every collected slot is filled, so extra source
                                    ' records never overwrite anything.
                                    If jmax >= imax Then Exit For
                                    ' The return value is not needed here because ConvertItem
                                    ' writes into the destination object it is given.
                                    ConvertItem(oSource, .Item(intIndexCol(jmax)), oAppOption)
                                    jmax += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' Number of slots filled. It is zero when the start index is past the last index or
            ' when no destination entry has a matching flag.
            Return jmax

        End Function

        ''' <summary>
        ''' Fills dest when one is given, otherwise a new record, and returns it. The
        ''' AuthUserSetting and AuthCounter of dest are replaced by newly built objects, so
        ''' references held to the old ones no longer describe the record. Card data is written into
        ''' the UserAuthData object that dest already holds, so that object must be set whenever the
        ''' source carries card data.
        ''' </summary>
        Public Shared Function ConvertItem( _
         ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
         ByVal dest As DataObjectV41.Device.UserAuth.CUserInfo, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.CUserInfo

            ' A missing source gives Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then dest = New DataObjectV41.Device.UserAuth.CUserInfo
            With dest
                ' Passing Nothing makes ConvertAuthUserSetting build a new setting object, which
                ' replaces whatever dest held. The card data, reference level and reference groups
                ' set further down are all written into this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only card authentication data is carried over; for any other method the
                        ' destination UserAuthData keeps its previous values. In the card case,
                        ' the card data from the source account settings is also copied into the
                        ' newly built setting object.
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
                    ' A new counter object is built for each conversion. When the source has no
                    ' counter, dest keeps the counter it had before.
                    .AuthCounter = New DataObjectV41.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        .TotalCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt from empty and filled in
                        ' source order, so each source list must be set whenever AuthCounter is.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add( _
                             ConvertTypeCounter( _
                              source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next i
                        .CopyCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add( _
                             ConvertTypeCounter( _
                              source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next i
                        .PrintCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add( _
                             ConvertTypeCounter( _
                              source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add( _
                             ConvertTypeCounter( _
                              source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next i

                        .TotalSizeCounterList = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add( _
                             ConvertSizeCounter( _
                              source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next i
                    End With
                End If

                '【参照レベル対応】（2006.07.xx）↓↓↓↓↓
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The reference-level switch and level are copied straight from the source
                    ' settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = _
                        source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty groups numbered "1" through "20", stored as strings, whatever
                    ' the source contains. They go into the setting object created at the top of
                    ' this method.
                    For i As Integer = 1 To 20
                        Dim oReferLicenceGroup As New DataObjectV41.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(oReferLicenceGroup)
                    Next
                End With
                '【参照レベル対応】（2006.07.xx）↑↑↑↑↑

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies account, limit and permission settings into dest and creates dest when it is
        ''' Nothing. Because dest is ByRef, a caller that passes a variable also receives the new
        ''' object in it. Neither source nor any of its sub-objects is checked, so all of them must
        ''' be set.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting( _
         ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
         ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting, _
         ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' This copied value is later forced to True near the end of the permission block.
                .ColorSend.IsSend = source.ColorSend.IsSend

                With .FunctionLimit
                    ' These five permission flags are copied here but overwritten further down
                    ' from the string-valued fields, so only those string fields decide their
                    ' final values.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' The value FaxOnly becomes Off; every other value passes through unchanged.
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If

                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    With source.FunctionLimit
                        ' Each string permission maps to a boolean. All gives True. BlackOnly
                        ' gives True only when the application option enables it. Any other value
                        ' gives False. Example: EnableCopy2 = "BlackOnly" with the option off sets
                        ' IsEnableCopy to False, even if the source's IsEnableCopy was True.
                        Select Case .EnablePrint2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnablePrint = True
                                Else
                                    dest.FunctionLimit.IsEnablePrint = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnablePrint = True
                            Case Else
                                dest.FunctionLimit.IsEnablePrint = False
                        End Select
                        Select Case .EnablePrintSend2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnablePrintSend = True
                                Else
                                    dest.FunctionLimit.IsEnablePrintSend = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnablePrintSend = True
                            Case Else
                                dest.FunctionLimit.IsEnablePrintSend = False
                        End Select
                        Select Case .EnableCopy2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnableCopy = True
                                Else
                                    dest.FunctionLimit.IsEnableCopy = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnableCopy = True
                            Case Else
                                dest.FunctionLimit.IsEnableCopy = False
                        End Select
                        Select Case .EnableScan2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnableScan = True
                                Else
                                    dest.FunctionLimit.IsEnableScan = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnableScan = True
                            Case Else
                                dest.FunctionLimit.IsEnableScan = False
                        End Select
                        Select Case .EnableFaxSend2
                            Case "BlackOnly"
                                If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                    dest.FunctionLimit.IsEnableFaxSend = True
                                Else
                                    dest.FunctionLimit.IsEnableFaxSend = False
                                End If
                            Case "All"
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Case Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                        End Select

                        ' Colour send, colour print and black-and-white print are forced on,
                        ' replacing the values copied from the source earlier in this method.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With

                End With

                'ボックス数制限
                With .BoxNumberLimit
                    ' Both the flag and value pairs of the box-number limit are copied, so either
                    ' pair can be read from the result.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest and creates dest when it is Nothing. The
        ''' source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
        ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV41.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies the size code and count into dest and creates dest when it is Nothing. The source
        ''' must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV41.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DataObjectV41.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace
