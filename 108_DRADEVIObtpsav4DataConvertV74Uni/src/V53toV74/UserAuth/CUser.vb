' Converts user-authentication records from the V53 data object model into the V74 model.
' CreateCollection builds a new destination collection from every source item. MoveCollection
' instead writes converted source items over existing destination items that are flagged Modified
' or Appended. Both routes go through ConvertItem, which rebuilds the user setting with
' ConvertAuthUserSetting, copies card data, and rebuilds counters with ConvertTypeCounter and
' ConvertSizeCounter. The IsMonochrome flag is passed down to ConvertAuthUserSetting, where it
' changes how three function-limit values are mapped.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DestUserAuth = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V53toV74.UserAuth
Public Class CUser

#Region "Export Data"
    ''' <summary>
    ''' Keeps source order, converting each item into a new destination object because Nothing is
    ''' passed as the target. A Nothing source item becomes a Nothing entry, since ConvertItem
    ''' returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CUserInfoCollection
        Dim collectionSource As New DestUserAuth.CUserInfoCollection
        For Each objItem As SrcUserAuth.CUserInfo In sourceList
            collectionSource.Add(CUser.ConvertItem(objItem, Nothing, oAppOption, IsMonochrome))
        Next
        Return collectionSource
    End Function
#End Region

#Region "Import Data"
    ''' <summary>
    ''' Returns how many destination items were overwritten. Example: destList has 5 items,
    ''' intStartIndex is 2, and items 2 and 4 are Modified or Appended, so the slots are {2, 4}.
    ''' Three Registered source items then fill items 2 and 4, the third is dropped, and the result
    ''' is 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByRef destList As DestUserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim count As Integer = 0
        Dim arrCreateItems As Integer() = Nothing
        Dim createIndex As Integer = 0
        Dim resultIndex As Integer = 0

        With destList
            ' When the start index is past the last item, nothing is scanned and the result stays
            ' 0.
            If intStartIndex <= .Count - 1 Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one per match, and Preserve keeps earlier
                            ' entries, so slot indexes stay in ascending order.
                            ReDim Preserve arrCreateItems(count)
                            arrCreateItems(count) = i
                            count = count + 1
                        Case DestCommon.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve arrCreateItems(count)
                            arrCreateItems(count) = i
                            count = count + 1
                    End Select
                Next
                ' arrCreateItems is still Nothing when no slot was found, so this check prevents
                ' indexing it.
                If (count > 0) Then
                    For Each objSource As SrcUserAuth.CUserInfo In sourceList
                        Select Case objSource.EditFlag
                            Case SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Appended
                                ' Each matching source item takes the next collected slot in
                                ' order. Qualifying items beyond the last slot are not
                                ' converted.
                                If createIndex >= count Then Exit For
                                ' The existing destination object is updated in place, so the
                                ' return value is not needed. Source items with any other edit
                                ' flag fall to Case Else and do not use up a slot.
                                ConvertItem(objSource, .Item(arrCreateItems(createIndex)), oAppOption, IsMonochrome)
                                createIndex = createIndex + 1
                            Case Else
                        End Select
                    Next
                End If
            End If
            ' Equals the smaller of the slot count and the number of qualifying source items.
            resultIndex = createIndex
        End With
        Return resultIndex
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills the given dest, or a new one when
    ''' dest is Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, ByVal dest As DestUserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestUserAuth.CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DestUserAuth.CUserInfo
        End If
        With dest
            'with start
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Only the "CardAuth" method is copied. For any other method, UserAuthData
                    ' keeps what dest already held, and the card data on the setting is not
                    ' copied.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        'add with 2012/5/16
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        'add with end 2012/5/16
                    End If
                End With
            End If
            ' A new counter object replaces the old one only when the source has counters;
            ' otherwise dest keeps its previous AuthCounter. Each source list is copied item by
            ' item in order and must not be Nothing.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DestParameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType
                    Dim i As Integer = 0
                    .TotalCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                    Next
                    .CopyCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                    Next
                    .PrintCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                    Next
                    .ScanFaxCounterList = New DestParameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                    Next
                    .TotalSizeCounterList = New DestParameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                    Next
                End With
            End If

            'ReferLevel
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            'ReferGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim objGroup As DestParameter.CUserReferLicenceGroup
                ' The group list receives 20 entries numbered "1" to "20" whatever the source
                ' holds; no source group data is copied. They are appended to the list of the
                ' setting created above.
                For intGroupNo As Integer = 1 To 20
                    objGroup = New DestParameter.CUserReferLicenceGroup
                    objGroup.ReferGroupNo = intGroupNo.ToString
                    .ReferGroupList.Add(objGroup)
                Next
            End With
            ' The V53 edit flag is translated through the shared common converter rather than
            ' copied directly.
            .EditFlag = v4.DataConvertV74.UnityToUnity.V53toV74.Common.CCommon.GetEditFlag(source.EditFlag)
            ' Copied after the edit flag so both reflect the source's current state.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
            'with end
        End With

        Return dest
    End Function

    ''' <summary>
    ''' source and its nested parts must not be Nothing. dest is ByRef, so a setting created here is
    ''' also written back to the caller's variable. Nested destination parts such as TotalPrint are
    ''' used as they already exist on dest.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, _
                                                  ByRef dest As DestParameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DestParameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DestParameter.CAuthUserSetting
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
            ' Each nested limit group is copied field by field, not replaced as an object.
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
                'add with start
                If Not IsMonochrome Then
                    ' On a colour device, the three colour-sensitive limits are copied as they
                    ' are.
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device, "BlackOnly" is widened to "All" for copy, print and
                    ' print-send. Any other value passes through unchanged.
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

                'add with end
                .EnableScan2 = source.FunctionLimit.EnableScan2
                ' Scan and fax-send limits, like EnableScan2 just above, are copied unchanged
                ' whatever the colour mode.
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With
        Return dest
    End Function


    ''' <summary>
    ''' Overwrites CounterType and Count on dest, creating it when Nothing. ConvertItem always
    ''' passes Nothing, so each call there yields a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                              ByRef dest As DestParameter.CTypeCounter) As DestParameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DestParameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, keyed by size code instead of counter type. From
    ''' ConvertItem it always receives Nothing and so returns a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                              ByRef dest As DestParameter.CSizeCounter) As DestParameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DestParameter.CSizeCounter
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
