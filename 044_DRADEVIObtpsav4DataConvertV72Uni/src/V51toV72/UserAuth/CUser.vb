' Converts V51 user-authentication records into the V72 model. CreateCollection builds a new list
' with one converted entry per source user, while MoveCollection overwrites existing destination
' entries flagged Appended or Modified with flagged source users. Both rely on ConvertItem for
' each user, which builds the settings through ConvertAuthUserSetting and rebuilds counters
' through ConvertTypeCounter and ConvertSizeCounter. IsMonochrome is passed down to
' ConvertAuthUserSetting, where it changes how the colour-mode limits are carried over.
#Region "Imports"

Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Networking.NetworkAuth
Imports V51UserAuth = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports V51Parameter = DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Networking.NetworkAuth
Imports V51EnumDefine = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter

#End Region

Namespace V51toV72.UserAuth
Public Class CUser

#Region "Function User Auth"

    ''' <summary>
    ''' Every source item is converted into a fresh destination object whatever its edit flag, so
    ''' the result has exactly as many entries as the source, and an empty source gives an empty
    ''' list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V51UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfoCollection
        Dim destList As New CUserInfoCollection

        For Each objSourceItem As V51UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(objSourceItem, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Returns how many destination items were overwritten. The items are updated in place, and the
    ''' list object itself is never replaced despite being passed ByRef.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V51UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
        Dim i As Integer = 0
        Dim intCheckCount As Integer = 0
        Dim iEditFlag As EEditFlag
        Dim intIDList() As Integer = Nothing
        Dim intMoveCount As Integer = 0

        With destList
            ' Requires the start index to lie at or before the last destination index. A start
            ' past the last index leaves the list untouched and returns 0.
            If intStartIndex < .Count Then
                ' Collects the indices of flagged destination items. For example, with a start of
                ' 2, five items, and items 2 and 4 flagged, the slot list becomes {2, 4} and the
                ' check count becomes 2.
                For i = intStartIndex To (.Count - 1)
                    iEditFlag = .Item(i).EditFlag
                    If iEditFlag = EEditFlag.Appended OrElse iEditFlag = EEditFlag.Modified Then
                        ' The array grows by one element per hit, so its length always equals
                        ' intCheckCount.
                        ReDim Preserve intIDList(intCheckCount)
                        intIDList(intCheckCount) = i
                        intCheckCount += 1
                    End If
                Next

                If intCheckCount > 0 Then
                    ' Pairing is by order: the n-th flagged source item (Update, Create or Delete)
                    ' overwrites the n-th slot found above. Once every slot is filled, the remaining
                    ' flagged items are not moved.
                    For Each objSourceItem As V51UserAuth.CUserInfo In sourceList
                        ' Source items with any other flag are skipped and use up no slot. With
                        ' source flags Modified, None, Deleted, Appended and slots {2, 4}, the
                        ' Modified item fills slot 2, the Deleted item fills slot 4, the Appended
                        ' item is not moved, and 2 is returned.
                        Select Case objSourceItem.EditFlag
                            Case V51EnumDefine.EEditFlag.Modified,
                                 V51EnumDefine.EEditFlag.Appended,
                                 V51EnumDefine.EEditFlag.Deleted
                                If intMoveCount >= intCheckCount Then Exit For
                                ' The return value is ignored because ConvertItem writes straight
                                ' into the existing destination object.
                                ConvertItem(objSourceItem, .Item(intIDList(intMoveCount)), oAppOption, IsMonochrome)
                                intMoveCount += 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intMoveCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source. When a destination is supplied, its fields are
    ''' overwritten rather than merged; AuthUserSetting in particular is replaced by a newly built
    ''' object, so its earlier settings are dropped.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V51UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CUserInfo
        If source Is Nothing Then Return Nothing

        If dest Is Nothing Then dest = New CUserInfo

        With dest
            ' Passing Nothing makes ConvertAuthUserSetting create a new setting object each time,
            ' which is then assigned here.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method is exactly "CardAuth". For any
                    ' other method, UserAuthData keeps whatever the destination already held.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' ConvertAuthUserSetting does not copy CardAuthData, so it reaches the new
                        ' setting only through this card-auth branch.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then
                ' A new counter object replaces any existing one. When the source has no counter,
                ' the destination's counter is left untouched.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    .TotalCounterList = New CTypeCounterCollection
                    ' Each of the five counter lists is rebuilt in source order, so index n in the
                    ' destination matches index n in the source.
                    For i = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For i = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For i = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' The refer level is copied here rather than in ConvertAuthUserSetting. It writes into
            ' the setting object that was just built for this user.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim CUserReferLicenceGroupItem As CUserReferLicenceGroup
                ' Twenty group entries numbered "1" to "20" (as strings) are appended, with no
                ' data taken from the source. Because the setting was freshly built above,
                ' repeated conversions of the same destination do not pile up extra copies.
                For index As Integer = 1 To 20
                    CUserReferLicenceGroupItem = New CUserReferLicenceGroup()
                    CUserReferLicenceGroupItem.ReferGroupNo = index.ToString()
                    .ReferGroupList.Add(CUserReferLicenceGroupItem)
                Next
            End With
            ' Translates the V51 edit-flag enum into its V72 equivalent so the converted user
            ' keeps its Appended, Modified or Deleted state.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' The source is dereferenced without a check, so it must not be Nothing. The destination is
    ''' created when Nothing, and because it is ByRef, the caller's variable receives the new
    ''' object.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As V51Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As CAuthUserSetting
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
            ' SynchronizedTrack is derived from TrackName rather than copied: "On" when the name
            ' has text (for example "Sales"), and "Off" when it is Nothing or empty.
            If (Not String.IsNullOrEmpty(.TrackName)) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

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

                ' On colour devices, the three colour-mode values are copied unchanged. On
                ' monochrome devices, "BlackOnly" becomes "All"; for example, an EnableCopy2 of
                ' "BlackOnly" is stored as "All", while any other value is copied as is.
                If (Not IsMonochrome) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If
                ' The scan and fax modes are copied unchanged regardless of IsMonochrome.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With
            ' The limit blocks are copied field by field. For ColorSend, only IsSend is carried
            ' over.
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
    ''' Copies the counter type and count. The destination is created when Nothing, and since it is
    ''' ByRef, the caller's variable receives it.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As V51Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
        If dest Is Nothing Then dest = New CTypeCounter

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function


    ''' <summary>
    ''' Works like ConvertTypeCounter, but for size-coded counters: the size code and count are
    ''' copied onto a new or existing destination.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As V51Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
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
