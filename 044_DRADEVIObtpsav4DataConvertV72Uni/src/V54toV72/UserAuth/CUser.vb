' Converts user-authentication records from the V54 device data objects into the V72 ones, either
' building a fresh V72 collection or refilling existing V72 entries in place. ConvertItem is the
' core: it rebuilds the authentication settings through ConvertAuthUserSetting, copies card data
' and usage counters, and fills in the level and group settings. CreateCollection and
' MoveCollection only decide which V54 item lands in which V72 slot. The counter helpers copy one
' counter each. The monochrome flag travels down to ConvertAuthUserSetting, where it rewrites
' colour-only permissions.
Imports DF = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports ConvF = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V47toV54.UserAuth
Imports comConv = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V54toV72.Common
Imports DT = DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

Namespace V54toV72.UserAuth
''' <summary>
''' Stateless converter: every member is Shared, so calls share nothing but their arguments.
''' </summary>
Public Class CUser


    ''' <summary>
    ''' Builds a new collection with one converted entry per source item, in source order; an empty
    ''' source yields an empty collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DF.UserAuth.CUserInfoCollection, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DT.UserAuth.CUserInfoCollection
        Dim retData As New DT.UserAuth.CUserInfoCollection
        For Each item As DF.UserAuth.CUserInfo In sourceList
            retData.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next

        Return retData
    End Function

    ''' <summary>
    ''' Pairs flagged source items with flagged destination slots at or after intStartIndex,
    ''' converting in place, and returns how many pairs were filled; it returns 0 when intStartIndex
    ''' is not below the destination count.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DF.UserAuth.CUserInfoCollection, ByRef destList As DT.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer
        ' Holds the indices of destination entries marked Appended or Modified, grown one slot at
        ' a time by ReDim Preserve.
        Dim intIndex() As Integer = Nothing
        Dim ArrayCount As Integer = 0
        Dim SourceCount As Integer = 0
        With destList
            If intStartIndex < .Count Then
                For i As Integer = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intIndex(ArrayCount)
                            intIndex(ArrayCount) = i
                            ArrayCount += 1
                    End Select
                Next

                ' Example: destination flags at indices 2,3,4 are Appended, other, Modified with
                ' intStartIndex 2, so the slots are {2,4}; source items Registered, Modified,
                ' Appended fill slot 2 and slot 4, then the third meets SourceCount 2 >= 2 and the
                ' loop exits, returning 2.
                If ArrayCount > 0 Then
                    For Each Item As DF.UserAuth.CUserInfo In sourceList
                        Select Case Item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every collected slot is used, so extra flagged source
                                ' items are ignored.
                                If SourceCount >= ArrayCount Then Exit For
                                ' The return value is discarded because ConvertItem writes into
                                ' the passed destination object itself.
                                ConvertItem(Item, .Item(intIndex(SourceCount)), oAppOption, IsMonochrome)
                                SourceCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return SourceCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a missing source; otherwise fills dest, creating it when Nothing, and
    ''' returns it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DF.UserAuth.CUserInfo, ByVal dest As DT.UserAuth.CUserInfo, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DT.UserAuth.CUserInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DT.UserAuth.CUserInfo
        End If

        ' AuthUserSetting is always replaced by a newly built object, so any settings already on a
        ' reused dest are dropped, and every later write to AuthUserSetting must come after this
        ' step.
        With dest
            '----------------------------------
            ' 認証ユーザー設定
            '----------------------------------
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            '----------------------------------
            ' 認証ユーザーデータ
            '----------------------------------
            If Not source.UserAuthData Is Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method string equals "CardAuth" exactly;
                    ' for any other method the destination's UserAuthData is left as it was.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' Writes into the AuthUserSetting created above; doing it before that
                        ' replacement would lose the value.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '----------------------------------
            ' 認証ユーザーカウンター
            '----------------------------------
            If Not source.AuthCounter Is Nothing Then
                ' Counters are rebuilt from scratch: a new counter object and new lists, with each
                ' source counter copied into a new element in the same order.
                .AuthCounter = New DT.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim intCounter As Integer = 0
                    .TotalCounterList = New DT.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCounter), Nothing))
                    Next

                    .CopyCounterList = New DT.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCounter), Nothing))
                    Next

                    .PrintCounterList = New DT.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCounter), Nothing))
                    Next

                    .ScanFaxCounterList = New DT.UserAuth.Parameter.CTypeCounterCollection
                    For intCounter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCounter), Nothing))
                    Next

                    .TotalSizeCounterList = New DT.UserAuth.Parameter.CSizeCounterCollection
                    For intCounter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCounter), Nothing))
                    Next
                End With
            End If

            '----------------------------------
            '   利用レベル
            '----------------------------------
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The level settings are written onto the freshly converted AuthUserSetting, which
                ' ConvertAuthUserSetting does not fill.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            '----------------------------------
            '   グループ利用レベル
            '----------------------------------
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Appends twenty group entries numbered "1" through "20" with only the number set;
                ' nothing is read from the source's group settings.
                For Index As Integer = 1 To 20
                    Dim referGroupLicense As New DT.UserAuth.Parameter.CUserReferLicenceGroup
                    referGroupLicense.ReferGroupNo = Index.ToString

                    .ReferGroupList.Add(referGroupLicense)
                Next
            End With

            ' The V54 edit flag is mapped to its V72 equivalent by the shared helper, so
            ' MoveCollection's flag checks on later passes see V72 values.
            .EditFlag = comConv.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With


        Return dest

    End Function

    ''' <summary>
    ''' Copies the per-user settings field by field; unlike ConvertItem there is no Nothing check on
    ''' source, so callers pass a populated setting. dest is ByRef, so a caller's Nothing variable
    ''' receives the new object.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DF.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As DT.UserAuth.Parameter.CAuthUserSetting, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DT.UserAuth.Parameter.CAuthUserSetting

        ' When dest is supplied, its existing nested objects such as TotalPrint and FunctionLimit
        ' are written into, not replaced.
        If dest Is Nothing Then
            dest = New DT.UserAuth.Parameter.CAuthUserSetting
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

            ' These groups are copied one property at a time into dest's own sub-objects, so
            ' source and dest never share these nested instances.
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

                ' A colour device keeps the three permission strings exactly as given, including
                ' "BlackOnly".
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' On a monochrome device a "BlackOnly" permission becomes "All", since black
                    ' output is all the device can produce; any other value passes through
                    ' unchanged.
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

                ' Scan and fax permissions are copied without the monochrome rewrite.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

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
    ''' Copies one typed counter into dest, creating it when Nothing; ConvertItem always passes
    ''' Nothing, so each counter becomes a new object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DF.UserAuth.Parameter.CTypeCounter, ByRef dest As DT.UserAuth.Parameter.CTypeCounter) As DT.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DT.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, but the count is keyed by paper size code instead of
    ''' counter type.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DF.UserAuth.Parameter.CSizeCounter, ByRef dest As DT.UserAuth.Parameter.CSizeCounter) As DT.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DT.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function

End Class
End Namespace
