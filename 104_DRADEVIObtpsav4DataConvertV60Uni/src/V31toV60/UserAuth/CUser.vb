' Converts user-authentication data from the V31 object model into the V60 model. CreateCollection
' builds a new V60 collection from a whole V31 list, while MoveCollection writes converted V31
' users into existing V60 entries in place. Both go through ConvertItem for each user. ConvertItem
' hands the user settings to ConvertAuthUserSetting and the per-type and per-size counters to
' ConvertTypeCounter and ConvertSizeCounter, each of which creates its target when given Nothing.
' The application option object is passed down only to decide whether enabled functions become
' colour or black-only permissions.
#Region " Option Definitions "

Option Explicit On
Option Strict On
Option Compare Binary

#End Region

#Region " Imports "

Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth

#End Region

Namespace V31toV60.UserAuth
''' <summary>
''' Holds only Shared functions and no fields, so callers need no instance and no call order.
''' </summary>
Public Class CUser

#Region " Public Methods "

    ''' <summary>
    ''' CUserInfoCollección̐ݒ(V31->V60)
    ''' <param name="sourceList">當CUserInfoCollection</param>
    ''' <param name="oAppOption">A vIVI[vVJ[</param>
    ''' <returns>Ϗ݂̊ւ݂݂ݒłCUserInfoCollection</returns>
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection

        ' Each V31 user is converted into a new V60 object (dest is Nothing) and appended in
        ' source order, giving one result entry per source entry.
        Dim oRet As New V60.CUserInfoCollection
        Dim oItem As V31.CUserInfo

        For Each oItem In sourceList
            oRet.Add(ConvertItem(oItem, Nothing, oAppOption))
        Next

        '߂l
        Return oRet

    End Function

    ''' <summary>
    ''' CUserInfoCollectionړ(V31->V60)
    ''' <param name="destList">CUserInfoCollection/param>
    ''' <param name="sourceList">ꌳCUserInfoCollection/param>
    ''' <param name="intStartIndex">ΏۊJnғCy/param>
    ''' <param name="oAppOption">A vIVI[vVJ[</param>
    ''' <returns>ړ</returns>
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim oSource As V31.CUserInfo
        ' indexArray starts as Nothing; the first ReDim Preserve below allocates its first slot.
        Dim indexArray As Integer() = Nothing
        Dim indexListCount As Integer = 0
        Dim movedCnt As Integer = 0

        ' A start index past the last entry means there is nothing to overwrite, so 0 is returned;
        ' an empty list with start 0 also ends here, since 0 > -1.
        If intStartIndex > destList.Count - 1 Then
            Return movedCnt
        End If

        ' Collects, in ascending order, the positions at or after intStartIndex whose entry is
        ' Registered or Modified; only these slots may receive converted data.
        For i As Integer = intStartIndex To destList.Count - 1

            Select Case destList(i).EditFlag
                Case v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Registered _
                   , v4.DataObjectV60.Device.Common.CEnumDefine.EEditFlag.Modified

                    ' The array grows by one slot per hit and keeps earlier values, so after the
                    ' loop indexArray(0 .. indexListCount-1) holds the positions.
                    ReDim Preserve indexArray(indexListCount)
                    indexArray(indexListCount) = i
                    indexListCount += 1

                Case Else
                    'Ȃ
            End Select

        Next

        'ύXvf݂ȂΈړ^ĉ
        If indexListCount <= 0 Then
            Return movedCnt
        End If

        ' Pairs the n-th source user flagged Appended, Deleted or Modified with the n-th collected
        ' slot. Example: slots {2, 4} and three flagged source users: the first two overwrite
        ' destList(2) and destList(4), the third reaches the limit and ends the loop, and 2 is
        ' returned.
        For Each oSource In sourceList

            Select Case oSource.EditFlag
                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended _
                   , v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Deleted _
                   , v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                    '̊֌WvfϊړJEg^
                    If movedCnt >= indexListCount Then Exit For
                    ' Passing the existing entry as dest makes ConvertItem update that object in
                    ' place, so the return value is not needed; the list already holds the object.
                    ConvertItem(oSource, destList(indexArray(movedCnt)), oAppOption)

                    movedCnt += 1

            End Select

        Next

        ' The result is the smaller of the number of flagged source users and the number of
        ' collected slots.
        Return movedCnt

    End Function

    ''' <summary>
    ''' CUserInfo̐ݒ(V31->V60)
    ''' <param name="source">Cuserinfo</param>
    ''' <param name="dest">CUserInfodest/param>
    ''' <param name="oAppOption">A vIVI[vVJ[</param>
    ''' <returns>Ϗݏ݂iւǉj</returns>
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo

        ' Reused as the loop counter for all five counter-list copies below.
        Dim i As Integer

        '\[X
        If source Is Nothing Then
            ' A missing source gives Nothing, not an empty V60 user.
            Return Nothing
        End If
        If dest Is Nothing Then
            ' With no target a new V60 user is created; with one, its fields are overwritten,
            ' which is how MoveCollection reuses list entries.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUserInfo()
        End If

        With dest
            'CAuthUserSetting̐ݒ
            If source.AuthUserSetting IsNot Nothing Then
                ' Nothing is passed as the target, so the user always receives a newly built
                ' settings object instead of having its old one updated.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            End If

            'CUserAuthData̐ݒ
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' For users whose V31 method is BiometricAuth, the V60 UserAuthData is left as
                    ' it is. For all others the fields are copied into the V60 UserAuthData
                    ' object, which must already exist.
                    If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data is placed on the settings object built above. This line
                        ' reads source.AuthUserSetting, so it relies on that object being set.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            '@CAuthCounter̐
            If source.AuthCounter IsNot Nothing Then

                ' A new counter object replaces any earlier one, so counters from a previous
                ' conversion into the same target are dropped, not merged.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    i = 0

                    '@CTypeCounterCollection
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection

                    ' Each counter list is rebuilt item by item in source order; an empty source
                    ' list gives an empty V60 list.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounterCollection

                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    ' Size counters go through ConvertSizeCounter; the other four lists go through
                    ' ConvertTypeCounter.
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounterCollection

                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With

            End If

            ' These reads of source.AuthUserSetting are not covered by the check above, so each
            ' source user is expected to carry a settings object.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting

                Dim oGroup As V60.Parameter.CUserReferLicenceGroup
                ' Twenty refer-licence groups, numbered "1" to "20", are appended to the group
                ' list of the settings object no matter what the source holds.
                For index As Integer = 1 To 20
                    oGroup = New V60.Parameter.CUserReferLicenceGroup
                    oGroup.ReferGroupNo = index.ToString
                    .ReferGroupList.Add(oGroup)
                Next

            End With

            ' The V31 edit flag is translated into the V60 enumeration by CCommon.GetEditFlag
            ' instead of being copied directly.
            .EditFlag = V31toV60.Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

        End With

        Return dest

    End Function

    ''' <summary>
    ''' CAuthUserSetting̐ݒ(V31->V60)
    ''' <param name="source">CAuthUserSetting</param>
    ''' <param name="dest">CAuthUserSettingdest/param>
    ''' <param name="oAppOption">A vIVI[vVJ[</param>
    ''' <returns>Ϗݏ݂iւǉj</returns>
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a settings object created here also reaches the caller's variable;
        ' ConvertItem passes Nothing and uses the return value.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting()
        End If
        With dest

            .AuthNo = source.AuthNo
            .UserType = source.UserType         'VLꍇ̓f[^That
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName

            ' TrackNameNULLłȂꍇ͓p{^IĂ
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' The V31 booleans are copied unchanged and also expanded into the V60 string settings
            ' below.
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox

                ' An enabled function becomes "All" when BulkFunctionConvertTrueIsColor is True
                ' and "BlackOnly" when it is not; a disabled one becomes "Off". Example:
                ' IsEnableCopy True with the option False gives EnableCopy2 = "BlackOnly".
                ' IsEnableBox has no string counterpart.
                If (source.FunctionLimit.IsEnablePrint = True) Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If (source.FunctionLimit.IsEnablePrintSend = True) Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If (source.FunctionLimit.IsEnableScan = True) Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If (source.FunctionLimit.IsEnableCopy = True) Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If (source.FunctionLimit.IsEnableFaxSend = True) Then
                    If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With
            ' The limit groups are written into sub-objects that the V60 settings already hold, so
            ' those must exist on the target.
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
    ''' Copies the counter type and count into a given or newly created V60 counter; because dest is
    ''' ByRef, a created counter also replaces the caller's Nothing.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest

            .CounterType = source.CounterType
            .Count = source.Count

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertTypeCounter, copying the size code and its count.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CSizeCounter()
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
