' Converts user authentication records from the V401 data objects into V50 ones, either by
' building a fresh V50 collection or by writing into V50 entries that already exist.
' CreateCollection and MoveCollection hand each user to ConvertItem. ConvertItem uses
' ConvertAuthUserSetting for the user's settings and ConvertTypeCounter and ConvertSizeCounter for
' each counter entry. MoveCollection overwrites only V50 entries at or after a start index whose
' edit flag is Appended or Modified. The CAppOption passed down decides whether an enabled
' function becomes colour or black-only in the V50 settings.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V401toV50.UserAuth
''' <summary>
''' All members are shared and the class keeps no fields, so its methods share no state and can be
''' called in any order.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' Builds a new V50 collection with one converted entry per source user, in source order and
    ''' whatever each user's edit flag is; an empty source gives an empty collection. Passing
    ''' Nothing as the target makes ConvertItem allocate every entry.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection
        Dim source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo

        For Each source In sourceList
            destList.Add(ConvertItem(source, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Returns how many existing V50 entries were overwritten. The first pass gathers the indexes
    ''' of writable slots from intStartIndex on, and the second pass converts eligible source users
    ''' into them. Example: target flags [other, Appended, Modified, Appended] with intStartIndex 1
    ''' give slots 1, 2 and 3; with four eligible source users, only three are written and 3 is
    ''' returned. A start index past the end returns 0 and leaves destList untouched.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
        Dim intIndex As Integer
        Dim intListCount As Integer
        ' Holds the destList indexes of slots that may be overwritten. It stays Nothing when no
        ' slot qualifies, which is why it is read only when intListCount is above zero.
        Dim objList() As Integer = Nothing
        ' Number of slots filled so far. It starts at the VB default of 0 and serves as both the
        ' next position in objList and the return value.
        Dim intCount As Integer

        intListCount = 0

        'çXêVï™ÇÃåüçı
        If intStartIndex <= (destList.Count - 1) Then
            'ïœçXÇ÷ÇÃÉZÉbÉgêîÇÃåvéZ
            For intIndex = intStartIndex To destList.Count - 1
                Select Case destList.Item(intIndex).EditFlag
                    Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' Growing the array by one element each time keeps its length equal to
                        ' intListCount.
                        ReDim Preserve objList(intListCount)
                        objList(intListCount) = intIndex
                        intListCount = intListCount + 1
                    Case Else
                End Select
            Next

            ' With no writable slot there is nothing to fill, so the source list is not scanned at
            ' all.
            If intListCount > 0 Then
                Dim source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo

                ' Source users flagged Add, Update or None fill the slots pairwise in order. Those
                ' past the last slot are left out.
                For Each source In sourceList
                    Select Case source.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' Testing before the conversion keeps objList(intCount) inside the
                            ' array bounds.
                            If intCount >= intListCount Then Exit For
                            ' A non-Nothing target is filled in place and returned as is, so the
                            ' slot already holds the result and the return value can be dropped.
                            ConvertItem(source, destList.Item(objList(intCount)), oAppOption)
                            intCount = intCount + 1
                        Case Else
                    End Select
                Next
            End If
        End If

        Return intCount
    End Function

    ''' <summary>
    ''' Copies one user onto dest, creating a new V50 user when dest is Nothing, and returns it; a
    ''' Nothing source returns Nothing and leaves dest unchanged. Order matters here:
    ''' AuthUserSetting is replaced first, because the card data, refer level and refer group steps
    ''' below all write into that new settings object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo
        End If

        Dim intIndex As Integer

        With dest
            ' Passing Nothing builds a new settings object, so any settings dest already held are
            ' replaced, not updated.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' User auth data is copied only for card authentication; for any other method
                    ' the V50 auth data keeps the values it already had.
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

            ' Without a source counter, dest keeps its AuthCounter as it was; otherwise a new
            ' counter object replaces it entirely.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    intIndex = 0

                    '##################### çáåvólêßå¿
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the four type-counter lists and the size-counter list is rebuilt
                    ' from scratch and filled entry by entry in source order; a source list with
                    ' Count 0 runs no iterations and leaves an empty target list.
                    For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intIndex), Nothing))
                    Next

                    '##################### ÉRÉsÅ[ÉJÉEÉìÉ^
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intIndex), Nothing))
                    Next

                    '##################### ÉvÉäÉìÉgÉJÉEÉìÉ^
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intIndex), Nothing))
                    Next

                    '##################### ÉXÉLÉÉÉìÅEFAXÉJÉEÉìÉ^
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounterCollection
                    For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intIndex), Nothing))
                    Next
                    ' 2401 âoòòç›
                    '##################### çáåvólêßå¿Éyï[ÉWî
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies size code and
                    ' count, not counter type.
                    For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intIndex), Nothing))
                    Next
                End With
            End If

            '#### â{ç›å¿ê›íË
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' The refer level settings are copied onto the settings object that was created at
                ' the top of this method.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim intGroupIndex As Integer
                Dim cReferLicenceGroup As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup

                ' Appends 20 groups numbered "1" to "20" as strings, each otherwise left at its
                ' defaults; no group data is taken from the source.
                For intGroupIndex = 1 To 20
                    cReferLicenceGroup = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    cReferLicenceGroup.ReferGroupNo = intGroupIndex.ToString
                    .ReferGroupList.Add(cReferLicenceGroup)
                Next
            End With
            '################################################################

            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies V401 user settings onto dest, allocating it when it is Nothing; because dest is
    ''' ByRef, a caller's Nothing variable receives the new object as well. The source and each
    ''' sub-object it reads are used without null checks.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting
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
            ' SynchronizedTrack is derived, not copied: "On" when the copied track name has text,
            ' and "Off" when it is Nothing or empty, so TrackName "" gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '###### âeç‚ê›íËÅ@----
            With .FunctionLimit
                ' The plain boolean flags are copied unchanged, and the V50 string forms are
                ' derived from them below.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint

                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                'çá
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' Each enabled function maps to "All" when BulkFunctionConvertTrueIsColor is
                    ' set and to "BlackOnly" otherwise, and each disabled one maps to "Off"; for
                    ' example, print enabled with the option False gives EnablePrint2 =
                    ' "BlackOnly". oAppOption is read only for enabled functions.
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                'ÉXÉLÉÉÉìÅEFax
                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                'ÉRÉsÅ[
                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                'FAX
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With

            '################################################################
            With .TotalPrint
                ' The print limit groups are copied field by field with no range checks or
                ' conversion.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            '################################################################
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            '################################################################
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            '################################################################
            With .ColorSend
                ' Only the IsSend flag is carried over for colour send.
                .IsSend = source.ColorSend.IsSend
            End With

            '################################################################
            With .BoxNumberLimit
                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' unchanged.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies counter type and count onto dest, creating it when it is Nothing; every call in
    ''' ConvertItem passes Nothing, so each one produces a new counter.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Copies size code and count onto dest, creating it when it is Nothing; ConvertItem passes
    ''' Nothing, so each size counter is a new object.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
