' Converts user-authentication records from the V55 data-object model into the V512s model.
' CreateCollection builds a new destination collection, while MoveCollection writes converted
' source users over chosen entries of an existing destination collection. Both go through
' ConvertItem, which rebuilds the user's auth setting with ConvertAuthUserSetting, copies card
' authentication data and rebuilds every counter list element by element with ConvertTypeCounter
' and ConvertSizeCounter. Each converter that takes a destination creates one when given Nothing,
' otherwise writes into the object it was given, and returns that object either way.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55tov512s.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V55tov512s.UserAuth
Public Class CUser

    ''' <summary>
    ''' Passes Nothing as the destination, so every source user becomes a new V512s object; source
    ''' order and count are kept, and an empty source gives an empty collection. A Nothing element
    ''' in the source is added as Nothing, because ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection( _
                           ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                           ByVal oAppOption As CAppOption) As DataObjectV512s.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV512s.Device.UserAuth.CUserInfoCollection()

        For Each sourceItem As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Overwrites reusable destination slots with converted source users, in order, and returns how
    ''' many were written. Example: destination flags from intStartIndex 2 are [Appended,
    ''' Registered, Deleted] at indexes 2 to 4, so the slots are {2, 4}; source flags [Modified,
    ''' Registered, Deleted] then fill index 2 and index 4, the Deleted source item finds no slot,
    ''' and the method returns 2.
    ''' </summary>
    Public Shared Function MoveCollection( _
                            ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer, _
                            ByVal oAppOption As CAppOption) As Integer

        Dim resultCounter As Integer = 0
        Dim i As Integer
        Dim intTmp As Integer
        Dim intArray() As Integer = Nothing
        intTmp = 0

        ' Nothing is moved when intStartIndex is past the last index, and the method returns 0.
        If (intStartIndex <= destList.Count - 1) Then
            ' First pass: only entries at or after intStartIndex are scanned, and their indexes
            ' are recorded as slots in ascending order.
            For i = intStartIndex To destList.Count - 1
                ' The Appended and Deleted cases have empty bodies, so they drop out of the Select
                ' and their index is recorded; every other flag skips the entry.
                Select Case destList(i).EditFlag
                    Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended
                    Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                    Case Else
                        Continue For
                End Select
                ' The array grows by one element per slot, so intTmp ends up equal to the number
                ' of slots found.
                ReDim Preserve intArray(intTmp)
                intArray(intTmp) = i
                intTmp += 1
            Next
            If (intTmp > 0) Then
                'Update the item in destlist with the item in sourcelist
                For Each item As DataObjectV55.Device.UserAuth.CUserInfo In sourceList
                    ' Second pass: only source items flagged Registered, Modified or Deleted use
                    ' up a slot, and they are taken in source order.
                    Select Case item.EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ' Once every slot is filled, the remaining eligible source items are
                            ' dropped rather than appended.
                            If resultCounter >= intTmp Then Exit For
                            ' ConvertItem writes into the existing destination object in place, so
                            ' its return value is not needed and the collection's entry keeps the
                            ' same reference.
                            ConvertItem(item, destList(intArray(resultCounter)), oAppOption)
                            resultCounter += 1
                        Case Else
                            Continue For
                    End Select
                Next
            End If
        End If
        ' The result is 0 when intStartIndex is beyond the list, when no slot is found, or when no
        ' source item is eligible.
        Return resultCounter
    End Function

    ''' <summary>
    ''' Converts one user. A Nothing source gives Nothing, and a Nothing dest is replaced by a new
    ''' object; otherwise the given dest is overwritten field by field and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV512s.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DataObjectV512s.Device.UserAuth.CUserInfo
        If (source Is Nothing) Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV512s.Device.UserAuth.CUserInfo()
        End If

        With dest

            ' The auth setting is always rebuilt from a new object, which replaces any setting
            ' already on dest. This must come before the card data and refer-licence steps below,
            ' because they write into the new setting.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Only card authentication data is copied. For any other method,
                    ' dest.UserAuthData is left untouched, and the values go into the object dest
                    ' already holds rather than into a new one.
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Card data is stored on the setting built above; if this ran before that
                        ' rebuild, the value would be discarded.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If
            ' When the source has no counter, dest keeps whatever AuthCounter it already had;
            ' otherwise a new counter replaces it.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    Dim c1 As CTypeCounter

                    'Total
                    .TotalCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' c1 is reset because ConvertTypeCounter takes its destination ByRef.
                        ' Without the reset, each call would overwrite the previous element and
                        ' add that same object again, so the list would hold a single repeated
                        ' reference.
                        c1 = Nothing
                        .TotalCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), c1 _
                            ) _
                            )
                    Next

                    'Copy
                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        c1 = Nothing
                        .CopyCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), c1 _
                            ) _
                            )
                    Next

                    'Print
                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        c1 = Nothing
                        .PrintCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), c1 _
                            ) _
                         )
                    Next

                    'scan/Fax
                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        c1 = Nothing
                        .ScanFaxCounterList.Add( _
                            ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), c1 _
                            ) _
                            )
                    Next

                    'cSize
                    Dim c2 As CSizeCounter
                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        ' Reset for the same ByRef reason as the type-counter loops, so each size
                        ' counter is a separate object.
                        c2 = Nothing
                        .TotalSizeCounterList.Add( _
                            ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), c2 _
                            ) _
                            )
                    Next
                End With
            End If

            'auth user
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Copies the refer-level flag and value straight across.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'groupsetting
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim i As Integer
                Dim l_CUserReferLicenceGroup As CUserReferLicenceGroup
                ' Appends twenty groups numbered "1" to "20" with only ReferGroupNo set. No groups
                ' are read from the source, and the list is not cleared before they are added.
                For i = 1 To 20
                    l_CUserReferLicenceGroup = New CUserReferLicenceGroup
                    l_CUserReferLicenceGroup.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(l_CUserReferLicenceGroup)
                Next i
            End With
            ' The edit flag is mapped through CCommon.GetEditFlag, because the source and
            ' destination flags are enums from different models.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Neither source nor its sub-objects are checked for Nothing before they are dereferenced.
    ''' Because dest is ByRef, a new setting created here is also stored in the caller's variable.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting( _
                            ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, _
                            ByVal oAppOption As CAppOption) As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting()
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

            'totalprint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'black
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'color
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'colorsend
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            'function
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                ' "FaxOnly" becomes "Off"; any other value, such as "On", is copied unchanged.
                If (source.FunctionLimit.EnableAddressManualInput = "FaxOnly") Then
                    .EnableAddressManualInput = "Off"
                Else
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                End If
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                With source.FunctionLimit
                    ' The five enable flags copied above are overwritten here from the string
                    ' fields: "Off" gives False and any other value gives True. A Nothing string
                    ' compares equal to "" in Visual Basic, so it also gives True.
                    If (.EnablePrint2 = "Off") Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If
                    If (.EnablePrintSend2 = "Off") Then
                        dest.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = True
                    End If

                    If (.EnableCopy2 = "Off") Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If

                    If (.EnableScan2 = "Off") Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If

                    If (.EnableFaxSend2 = "Off") Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If
                    ' Colour send, colour print and black-and-white print are forced on, replacing
                    ' the values copied from the source earlier in this method.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
            End With
            'boxnumberlimit
            With .BoxNumberLimit
                ' Both limit pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied without any
                ' cross-checking between them.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Copies the counter type and count. Because dest is ByRef, a new counter created here is also
    ''' stored in the caller's variable, which is why callers reset it before each element.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' Works like ConvertTypeCounter but copies the size code instead of the counter type; the same
    ''' ByRef rule applies to dest.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With
        Return dest
    End Function

End Class
End Namespace
