' Converts user authentication records from the V34 data objects to the V72 data objects.
' CreateCollection builds a new V72 list, and MoveCollection writes converted users into existing
' destination entries. Both pass each user through ConvertItem, which delegates to
' ConvertAuthUserSetting for the settings and to ConvertTypeCounter and ConvertSizeCounter for the
' counter lists. Every converter takes an optional destination: it fills the one given or creates
' a new one when it receives Nothing. The CAppOption passed along decides how each true/false
' function permission becomes a three-state string.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports V4Param = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports V4Common = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports V34Param = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter
Imports V34Common = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace V34toV72.UserAuth
''' <summary>
''' Holds only shared functions and keeps no state between calls, so the converters can be called in
''' any order.
''' </summary>
Public Class CUser

#Region "CreateCollection"
    ''' <summary>
    ''' Converts each source user with no destination, so ConvertItem creates a fresh object each
    ''' time. The result has one entry per source item, in source order, and an empty source gives
    ''' an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, oAppOption As AppOption.CAppOption) As DataObjectV72.Device.UserAuth.CUserInfoCollection
        Dim destList As New DataObjectV72.Device.UserAuth.CUserInfoCollection

        For Each oSourceData As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(oSourceData, Nothing, oAppOption))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' Overwrites existing destination entries in place instead of adding new ones. The first pass
    ''' collects the positions, from intStartIndex onward, of entries flagged Appended. The second
    ''' pass converts each Appended or Modified source user into the next collected position.
    ''' Example: with intStartIndex 2, five entries, and positions 2 and 4 Appended, the slots are
    ''' [2, 4]. If three source users qualify, the first two fill 2 and 4, the third is dropped, and
    ''' the function returns 2.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV34.Device.UserAuth.CUserInfoCollection, _
                                 ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                 ByVal intStartIndex As Integer, oAppOption As AppOption.CAppOption) As Integer
        ' The array grows one element per match through ReDim Preserve and stays Nothing when
        ' nothing matches, so the intUpdateCount check must come before it is indexed.
        Dim arryChangeIndexList() As Integer = Nothing
        Dim intUpdateCount As Integer = 0
        Dim idx As Integer = 0
        Dim destIdx As Integer
        With destList
            If intStartIndex < .Count Then
                For destIdx = intStartIndex To .Count - 1
                    Select Case .Item(destIdx).EditFlag
                        Case V4Common.CEnumDefine.EEditFlag.Appended, V4Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve arryChangeIndexList(intUpdateCount)
                            arryChangeIndexList(intUpdateCount) = destIdx
                            intUpdateCount += 1
                    End Select
                Next
                If intUpdateCount > 0 Then
                    For Each oSourceData As DataObjectV34.Device.UserAuth.CUserInfo In sourceList
                        Select Case oSourceData.EditFlag
                            Case V34Common.CEnumDefine.EEditFlag.Appended, _
                                 V34Common.CEnumDefine.EEditFlag.Appended, _
                                 V34Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every collected slot is used, so extra qualifying
                                ' source users are ignored.
                                If idx >= intUpdateCount Then Exit For
                                ' The existing entry is passed as the destination, so ConvertItem
                                ' fills it where it sits, and the return value is not needed.
                                ConvertItem(oSourceData, .Item(arryChangeIndexList(idx)), oAppOption)
                                idx += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' Returns the number of entries written. This is 0 when intStartIndex is at or past Count
        ' or when no Appended entry was found.
        Return idx
    End Function
#End Region

    ''' <summary>
    ''' Returns Nothing for a Nothing source. Otherwise it fills the given destination, or a new one
    ''' when dest is Nothing, and returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, oAppOption As AppOption.CAppOption) As DataObjectV72.Device.UserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DataObjectV72.Device.UserAuth.CUserInfo
        End If

        With dest
            If Not source.AuthUserSetting Is Nothing Then
                ' Passing Nothing makes ConvertAuthUserSetting build a new settings object, which
                ' replaces whatever settings the destination held.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Biometric authentication data is not carried over. The destination's
                    ' UserAuthData then keeps its existing values, and CardAuthData is not copied
                    ' either.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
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
                ' A new counter object replaces any existing one. Each of the five lists below is
                ' then rebuilt by converting the source entries one by one, in order.
                .AuthCounter = New V4Param.CAuthCounter()

                ' User カウント保持情報(Auth #)
                .AuthCounter.AuthNo = source.AuthCounter.AuthNo

                ' User カウント保持情報(保持カウンタ)
                .AuthCounter.UserType = source.AuthCounter.UserType

                Dim idx As Integer = 0
                ' TotalCounterList
                .AuthCounter.TotalCounterList = New V4Param.CTypeCounterCollection()
                For idx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    .AuthCounter.TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idx), Nothing))
                Next

                ' CopyCounterList
                .AuthCounter.CopyCounterList = New V4Param.CTypeCounterCollection()
                For idx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    .AuthCounter.CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idx), Nothing))
                Next

                ' PrintCounterList
                .AuthCounter.PrintCounterList = New V4Param.CTypeCounterCollection()
                For idx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    .AuthCounter.PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idx), Nothing))
                Next

                ' ScanFaxCounterList
                .AuthCounter.ScanFaxCounterList = New V4Param.CTypeCounterCollection()
                For idx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    .AuthCounter.ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idx), Nothing))
                Next

                'TotalSizeCounterList
                .AuthCounter.TotalSizeCounterList = New V4Param.CSizeCounterCollection()
                For idx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    .AuthCounter.TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idx), Nothing))
                Next
            End If
            ' User レベル Refer
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            ' User グループ Refer
            Dim oReferLicenceGroupCollection As V4Param.CUserReferGroupSetting = .AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Adds twenty group entries to ReferGroupList, numbered "1" through "20" as strings.
            ' Only ReferGroupNo is set on each entry.
            For i As Integer = 1 To 20
                ' ユーザグループ名
                Dim oDestReferLicenceGroup As New V4Param.CUserReferLicenceGroup
                oDestReferLicenceGroup.ReferGroupNo = i.ToString()
                oReferLicenceGroupCollection.ReferGroupList.Add(oDestReferLicenceGroup)
            Next

            ' The edit state is translated by the shared CCommon.GetEditFlag helper rather than
            ' copied directly, because the V34 and V72 flag types differ.
            .EditFlag = UnityToUnity.V34toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' dest is ByRef, so when a caller passes a variable holding Nothing, that variable receives
    ''' the new object. Scalar fields are copied first. The nested setting groups are then written
    ''' into the sub-objects the destination already holds.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V34Param.CAuthUserSetting, ByRef dest As V4Param.CAuthUserSetting, oAppOption As AppOption.CAppOption) As V4Param.CAuthUserSetting
        If dest Is Nothing Then
            dest = New V4Param.CAuthUserSetting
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
            '同期状况をOn/Off設定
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
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                ' Each true/false permission becomes a three-state value. False gives "Off". True
                ' gives "All" when BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly".
                ' For example, IsEnablePrint True with the option off yields "BlackOnly". The same
                ' rule follows for print-send, scan, copy and fax send. Box, manual address input
                ' and scan-to-USB have only their boolean copied.
                If source.FunctionLimit.IsEnablePrint Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend Then
                    If oAppOption.BulkFunctionConvertTrueIsColor Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' TotalPrint
            With .TotalPrint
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
                ' Both pairs of box-limit fields are copied unchanged, so the destination keeps
                ' whatever pairing the source had.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function
#Region "ConvertTypeCounter"
    ''' <summary>
    ''' Copies the counter type and count into the given destination, or into a new one when dest is
    ''' Nothing. ConvertItem always passes Nothing, so each list entry is a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V34Param.CTypeCounter, ByRef dest As V4Param.CTypeCounter) As V4Param.CTypeCounter
        If dest Is Nothing Then
            dest = New V4Param.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
#End Region

#Region "ConvertSizeCounter"
    ''' <summary>
    ''' Works like ConvertTypeCounter, but copies the paper size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V34Param.CSizeCounter, ByRef dest As V4Param.CSizeCounter) As V4Param.CSizeCounter
        If dest Is Nothing Then
            dest = New V4Param.CSizeCounter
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
