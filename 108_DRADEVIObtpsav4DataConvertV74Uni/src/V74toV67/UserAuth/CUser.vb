' Converts user-authentication records from the V74 data model into the V67 model.
' CreateCollection builds a new V67 collection, while MoveCollection writes converted records into
' existing V67 entries flagged Appended or Modified; both pass each record through ConvertItem.
' ConvertItem rebuilds the user's AuthUserSetting with ConvertAuthUserSetting, then copies card
' data, counters (through ConvertTypeCounter and ConvertSizeCounter), refer-licence settings and
' the edit flag onto the target. The application option only reaches the print-related
' function-limit conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV67.Common
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V74toV67.UserAuth
''' <summary>
''' Holds only Shared functions, so no state is kept between calls.
''' </summary>
Public Class CUser
    
#Region "Method"
    ''' <summary>
    ''' CUserInfoCollection作成メソッド　※生成時のみ利用
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="oAppOption">アプリケーション種別</param>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As V74.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption) As V67.Device.UserAuth.CUserInfoCollection
        Dim ret As New V67.Device.UserAuth.CUserInfoCollection
        ' Source order is kept. A Nothing element in sourceList becomes a Nothing element in the
        ' result, because ConvertItem returns Nothing for it.
        For Each oSource As V74.Device.UserAuth.CUserInfo In sourceList
            ret.Add(CUser.ConvertItem(oSource, Nothing, oAppOption))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Overwrites existing destination entries in place instead of adding new ones, and returns how
    ''' many entries were written. Example: destList has 5 items, intStartIndex is 2, and items 2
    ''' and 4 are Appended. The slots become {2,4}. If three source items match, the first two are
    ''' written into dest(2) and dest(4), the third ends the loop, and 2 is returned.
    ''' </summary>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As V74.Device.UserAuth.CUserInfoCollection, ByRef destList As V67.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption) As Integer
        Dim intIndexList() As Integer = Nothing
        Dim intIndex As Integer = 0
        Dim intMoveIndex As Integer = 0
        With destList
            ' Nothing is written and 0 is returned when intStartIndex is past the last index.
            If intStartIndex <= .Count - 1 Then
                ' First pass collects the indexes of the writable slots, in ascending order.
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case V67.Device.Common.CEnumDefine.EEditFlag.Appended, V67.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one for each match, so it stays Nothing when no
                            ' slot qualifies.
                            ReDim Preserve intIndexList(intIndex)
                            intIndexList(intIndex) = i
                            intIndex += 1
                    End Select
                Next i

                ' With no writable slot, sourceList is not read at all.
                If intIndex > 0 Then
                    For Each oSource As V74.Device.UserAuth.CUserInfo In sourceList
                        Select Case oSource.EditFlag
                            Case V74.Device.Common.CEnumDefine.EEditFlag.Registered, V74.Device.Common.CEnumDefine.EEditFlag.Deleted, V74.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops as soon as every collected slot has been filled. Extra
                                ' matching source items are ignored.
                                If intMoveIndex >= intIndex Then Exit For
                                ' The dest item is passed in, so ConvertItem updates that existing
                                ' object. destList itself is never replaced, even though it is
                                ' passed ByRef.
                                CUser.ConvertItem(oSource, .Item(intIndexList(intMoveIndex)), oAppOption)
                                intMoveIndex += 1
                        End Select
                    Next
                End If
            End If
        End With
        ' intMoveIndex counts only successful writes, so it never exceeds the number of slots
        ' collected.
        Return intMoveIndex
    End Function

    Public Overloads Shared Function ConvertItem(ByVal source As V74.Device.UserAuth.CUserInfo, ByVal dest As V67.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption) As V67.Device.UserAuth.CUserInfo
        If source Is Nothing Then
            Return Nothing
        End If

        ' With no target supplied, a new V67 record is created. Otherwise the given record is
        ' updated, and fields not assigned below keep their old values.
        If dest Is Nothing Then
            dest = New V67.Device.UserAuth.CUserInfo
        End If

        With dest
            ' Always replaces AuthUserSetting with a newly built object, because Nothing is passed
            ' as its target. Every later write to AuthUserSetting must follow this line, or it
            ' would be lost.
            .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only for the "CardAuth" method. For any other method the
                    ' target's UserAuthData is left untouched.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo

                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is set here because ConvertAuthUserSetting does not copy
                        ' it. Only card-authenticated users receive it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            ' When the source has no counters, an existing target keeps its previous AuthCounter.
            ' When it has counters, they are rebuilt into new collections.
            If Not source.AuthCounter Is Nothing Then
                .AuthCounter = New V67.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    .TotalCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' An empty source list leaves the new collection empty. The same pattern
                    ' repeats for the copy, print, scan/fax and size lists below.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next i

                    .CopyCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next i

                    .PrintCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next i

                    .ScanFaxCounterList = New V67.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next i

                    .TotalSizeCounterList = New V67.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next i
                End With
            End If

            ' The refer-level values are copied here, not in ConvertAuthUserSetting, so they land
            ' on the AuthUserSetting created by the step above.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            '20件固定のCollectionに空オブジェクト
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oReferLicence As V67.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Adds 20 empty groups numbered "1" to "20". No group setting is carried over from
                ' the source.
                For i As Integer = 1 To 20
                    oReferLicence = New V67.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oReferLicence.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(oReferLicence)
                Next
            End With

            ' The edit flag is mapped through CCommon rather than copied, since the two models use
            ' separate EEditFlag enums.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies scalar fields and nested limit settings one by one into the target. Because dest is
    ''' ByRef, a caller passing a Nothing variable receives the created object in that variable as
    ''' well as in the return value.
    ''' </summary>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As V74.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As V67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption) As V67.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New V67.Device.UserAuth.Parameter.CAuthUserSetting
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

            ' The nested objects (TotalPrint, BwPrint, ColorPrint and the rest) are written into,
            ' not created, so they must already exist on the target.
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
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                ' Only the copy, print and print-send limits depend on the application option. The
                ' scan and fax-send limits below are copied unchanged.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV74toV67forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV74toV67forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV74toV67forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            ' Both property pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied as they
            ' stand.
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
    ''' Fills the given counter, or a new one when dest is Nothing, with the type and count. The
    ''' ByRef parameter also hands the new object back to the caller's variable.
    ''' </summary>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As V74.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As V67.Device.UserAuth.Parameter.CTypeCounter) As V67.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New V67.Device.UserAuth.Parameter.CTypeCounter
        End If
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With
        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for paper-size counters: fills the given counter or a
    ''' new one with the size code and count.
    ''' </summary>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As V74.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As V67.Device.UserAuth.Parameter.CSizeCounter) As V67.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New V67.Device.UserAuth.Parameter.CSizeCounter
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
