' Converts user-authentication data from the V74 data objects into the V53 data objects.
' CreateCollection builds a new destination list by converting every source user. MoveCollection
' instead overwrites existing destination entries flagged Modified or Deleted, pairing them in
' order with source entries flagged Registered, Appended or Modified. Both go through ConvertItem,
' which hands the user settings to ConvertAuthUserSetting and the counters to ConvertTypeCounter
' and ConvertSizeCounter. The application options are consumed only when converting the copy,
' print and print-send function limits.
Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV53.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V74toV53.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and keeps no state, so calls can be made in any order.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Create CUserInfoCollection and convert into destination object
        ''' </summary>
        ''' <param name="sourceList">
        ''' The source CUserInfoCollection object that contains data
        ''' </param>
        ''' <param name="oAppOption">
        ''' The CAppOption which has application options
        ''' </param>
        ''' <returns>
        ''' The destination CUserInfoCollection object
        ''' </returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfoCollection
            ' The result keeps the same count and order as the source, with one converted entry
            ' per source entry.
            Dim destList As New DataObjectV53.Device.UserAuth.CUserInfoCollection
            For Each source As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V53 object,
                ' and a Nothing source entry is passed to Add as Nothing.
                destList.Add(CUser.ConvertItem(source, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Convert data only in case the EditFlag of source is NoEdit, New or Change
        ''' </summary>
        ''' <param name="sourceList">
        ''' The source CUserInfoCollection object that contains data
        ''' </param>
        ''' <param name="destList">
        ''' The destination CUserInfoCollection object
        ''' </param>
        ''' <param name="intStartIndex">
        ''' The first index have been checked on destination list
        ''' </param>
        ''' <param name="oAppOption">
        ''' The CAppOption which has application options
        ''' </param>
        ''' <returns>
        ''' The count of data be distributed
        ''' </returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV74.Device.UserAuth.CUserInfoCollection, _
                ByRef destList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                ByVal intStartIndex As Integer, _
                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            ' arrayCheck collects the destination indexes that may be overwritten, j counts them,
            ' and k counts the slots actually filled.
            Dim arrayCheck() As Integer = Nothing
            Dim i As Integer = 0
            Dim j As Integer = 0
            Dim k As Integer = 0
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If (intStartIndex <= .Count - 1) Then
                    ' For example, with intStartIndex 1 and five entries whose flags at indexes 1
                    ' to 4 are Modified, other, Deleted, Modified, arrayCheck becomes {1, 3, 4}
                    ' and j is 3.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case Global.DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, EEditFlag.Deleted
                                ' The array grows by one element per match, and Preserve keeps the
                                ' indexes already stored.
                                ReDim Preserve arrayCheck(j)
                                arrayCheck(j) = i
                                j = j + 1
                        End Select
                    Next
                    ' When no destination entry is flagged, the source list is not traversed and 0
                    ' is returned.
                    If (j > 0) Then
                        For Each source As DataObjectV74.Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                ' Source entries with any other flag are skipped without using up
                                ' a destination slot.
                                Case DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Conversion stops once every slot is used, so with 3 slots
                                    ' and 5 qualifying sources the first three sources fill
                                    ' indexes 1, 3 and 4 in that order and the last two are not
                                    ' written.
                                    If k >= j Then Exit For
                                    ' The existing destination object is filled in place, so the
                                    ' return value of ConvertItem is not needed here.
                                    CUser.ConvertItem(source, .Item(arrayCheck(k)), oAppOption)
                                    k = k + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' k is the number of destination slots that were filled, which is at most the number of
            ' qualifying source items.
            Return k
        End Function

        ''' <summary>
        ''' Convert from source object to distination object
        ''' </summary>
        ''' <param name="source">
        ''' The source CUserInfo object that contains data
        ''' </param>
        ''' <param name="dest">
        ''' The destination CUserInfo object
        ''' </param>
        ''' <param name="oAppOption">
        ''' The CAppOption which has application options
        ''' </param>
        ''' <returns>
        ''' The destination CUserInfo object
        ''' </returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.UserAuth.CUserInfo, _
                ByVal dest As DataObjectV53.Device.UserAuth.CUserInfo, _
                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing, and no destination object is created.
            If (source Is Nothing) Then
                Return Nothing
            End If
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.CUserInfo
            End If
            With dest
                ' Nothing is passed as the destination, so AuthUserSetting is always replaced by a
                ' newly built object, and settings on a reused destination are not merged.
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied; for any other value the
                        ' destination's UserAuthData is left as it was.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                ' This must run after AuthUserSetting is rebuilt above, otherwise
                                ' the replacement would discard the card data written here.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one. When the source has no
                    ' AuthCounter, the destination's current AuthCounter is kept unchanged.
                    .AuthCounter = New DataObjectV53.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim iIndex As Integer = 0

                        ' Each counter list is rebuilt in source order with one converted element
                        ' per source element, and an empty source list gives an empty destination
                        ' list.
                        .TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(iIndex), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(iIndex), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(iIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection
                        For iIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(iIndex), Nothing))
                        Next

                        ' The size counters go through ConvertSizeCounter, while the four lists
                        ' above use ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection
                        For iIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(iIndex), Nothing))
                        Next
                    End With


                End If

                ' ConvertAuthUserSetting does not carry over ReferLicence, so the refer-level
                ' values are copied here, onto the setting built above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Since Version4.0
                    Dim ReferLicenceGroup As DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty groups numbered "1" through "20" are appended. Only their numbers are
                    ' set, and no group data is read from the source.
                    For i As Integer = 1 To 20
                        ReferLicenceGroup = New DataObjectV53.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(ReferLicenceGroup)
                    Next
                End With

                ' The V74 edit flag is translated into the V53 enumeration by CCommon.GetEditFlag.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert from source CAuthUserSetting object to destination object
        ''' </summary>
        ''' <param name="source">
        ''' The source CAuthUserSetting object that contains data
        ''' </param>
        ''' <param name="dest">
        ''' The destination CAuthUserSetting object
        ''' </param>
        ''' <param name="oAppOption">
        ''' The CAppOption which has application options
        ''' </param>
        ''' <returns>
        ''' The destination CAuthUserSetting object
        ''' </returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so an object created here is also written back to the caller's
            ' variable. ConvertItem passes a literal Nothing and uses only the return value.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            With dest
                ' The scalar user fields, including the password and its overwrite flag, are
                ' copied unchanged.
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

                ' The limit values are written into sub-objects that dest already holds. None of
                ' them is created here, so each must be non-Nothing.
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
                ' Only the IsSend value of ColorSend is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    ' Since Version2.0
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    ' Since Version3.0
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' Since Version4.0
                    .EnableCopy2 = Common.CCommon.ConvertFunctionLimitV74toV53forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = Common.CCommon.ConvertFunctionLimitV74toV53forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = Common.CCommon.ConvertFunctionLimitV74toV53forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                ' Both the older IsLimitOn/Limit pair and the newer LimitOn/LimitValue pair are
                ' copied, so the destination carries both.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit

                    ' Since Version4.0
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert from source CTypeCounter object to destination object
        ''' </summary>
        ''' <param name="source">
        ''' The source CTypeCounter object that contains data
        ''' </param>
        ''' <param name="dest">
        ''' The destination CTypeCounter object
        ''' </param>
        ''' <returns>
        ''' The destination CTypeCounter object
        ''' </returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CTypeCounter, _
                 ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' ConvertItem always passes Nothing here, so each source counter produces a new
            ' destination object.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' The counter type and count are copied without any mapping.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Convert from source CSizeCounter object to destination object
        ''' </summary>
        ''' <param name="source">
        ''' The source CSizeCounter object that contains data
        ''' </param>
        ''' <param name="dest">
        ''' The destination CSizeCounter object
        ''' </param>
        ''' <returns>
        ''' The destination CSizeCounter object
        ''' </returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV74.Device.UserAuth.Parameter.CSizeCounter, _
                 ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            ' As with the type counters, ConvertItem passes Nothing, so a new object is made for
            ' each source element.
            If (dest Is Nothing) Then
                dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                ' The size code and count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
