' Converts V42 user account data into V54 user account objects, either as a new collection or by
' writing into entries of an existing V54 collection. CreateCollection and MoveCollection both
' hand each source user to ConvertItem. ConvertItem builds the account settings through
' ConvertAuthUserSetting, and rebuilds the per-user counters through ConvertTypeCounter and
' ConvertSizeCounter. ConvertItem must call ConvertAuthUserSetting first, because that call
' replaces the destination's AuthUserSetting, and the card data and refer licence values are then
' written into the new object. The AppOption is read only in ConvertAuthUserSetting, where it
' decides how enabled functions map to colour modes.
Imports System
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V42toV54.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Namespace V42toV54.UserAuth
    '''	<summary>
    '''	 Convert class of user account.
    '''	</summary>
    '''	<remarks></remarks>
    Public Class CUser

        '''	<summary>
        '''	 Convert collection object of userinfo.
        '''	</summary>
        '''	<param name="sourceList">collection object of userinfo before changed</param>
        '''	<returns>collection object of userinfo after changed</returns>
        '''	<remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' Builds a new V54 collection in source order, so the output has one entry per source
            ' entry. ConvertItem always gets Nothing as dest, so every entry is a new object, and
            ' a Nothing source entry is added as Nothing.
            Dim destList As New CUserInfoCollection()
            For Each item As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' Writes changed source users into existing destination entries instead of appending.
        ''' Destination entries from intStartIndex onward flagged Modified or Appended are paired in
        ''' order with source entries flagged Appended, Deleted or Modified. Example: if entries 2
        ''' and 4 qualify, index becomes {2, 4}. The first changed source user overwrites
        ''' destList(2), the second overwrites destList(4), a third ends the loop, and 2 is
        ''' returned. The return value is the number of entries overwritten.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByRef destList As CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim index() As Integer = Nothing
            Dim indexCount As Integer = 0
            Dim destIndex As Integer = 0
            ' Nothing is converted when intStartIndex is at or past destList.Count. For
            ' example, with 5 entries any start of 5 or more returns 0.
            If intStartIndex >= destList.Count Then Return destIndex
            ' Collects the positions of qualifying destination entries, growing the array by one
            ' per match, so index holds indexCount ascending positions.
            For i = intStartIndex To destList.Count - 1
                Select Case destList(i).EditFlag
                    Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                        ReDim Preserve index(indexCount)
                        index(indexCount) = i
                        indexCount = indexCount + 1
                    Case Else
                        ' do nothing
                End Select
            Next
            If indexCount <= 0 Then Return destIndex
            ' Source entries with any other EditFlag are skipped and use up no destination slot.
            ' The pairing therefore follows the order of changed entries only, not their positions
            ' in either list.
            For Each item As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                Select Case item.EditFlag
                    Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                        ' The move stops once all indexCount collected entries are used.
                        ' ConvertItem also replaces the entry's EditFlag with the mapped source
                        ' flag.
                        If destIndex >= indexCount Then Exit For
                        ' Converts in place into the existing destination object. The returned
                        ' reference is ignored because it is the same entry.
                        ConvertItem(item, destList(index(destIndex)), oAppOption)
                        destIndex = destIndex + 1
                End Select
            Next
            Return destIndex
        End Function

        '''	<summary>
        '''	 Convert object of userinfo.
        '''	</summary>
        '''	<param name="source">object of userinfo before changed</param>
        '''	<returns>object of userinfo after changed</returns>
        '''	<remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, ByVal dest As CUserInfo, ByVal oAppOption As CAppOption) As CUserInfo
            ' A Nothing source yields Nothing even when a dest was given, and that dest is left
            ' untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If
            Dim i, j As Integer
            With dest
                '--NEW ITEM START--
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Card data is copied only when the source method equals "CardAuth"; for
                        ' any other method the destination's UserAuthData keeps its values. The
                        ' card data must be assigned after the call above, because that call would
                        ' otherwise replace it.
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
                '--NEW ITEM END--
                If source.AuthCounter IsNot Nothing Then
                    ' The counters are rebuilt from scratch, and each of the five lists is
                    ' converted element by element in source order. When the source has no counter
                    ' object, the destination keeps whatever counter object it already held.
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If
                '--NEW ITEM START--
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer level values are copied into the AuthUserSetting just created by
                    ' ConvertAuthUserSetting.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Appends twenty refer groups numbered "1" to "20" as strings. None of the
                    ' groups is taken from the source data.
                    For j = 1 To 20
                        Dim referGroupNumber As New CUserReferLicenceGroup()
                        referGroupNumber.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(referGroupNumber)
                    Next

                End With

                '--NEW ITEM END--

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        '''	<summary>
        '''	 Convert object of authusersetting.
        '''	</summary>
        '''	<param name="source">object of authusersetting before changed</param>
        '''	<returns>object of authusersetting after changed</returns>
        '''	<remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' dest is ByRef, so when the caller passes a variable that holds Nothing, that
            ' variable receives the new object as well as the return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting()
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
                ' Derived from the TrackName already copied into dest: any non-empty name gives
                ' "On", while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                '--NEW ITEM START--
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

                    ' Each of the five boolean function flags becomes a three-state string. False
                    ' gives "Off". True gives "All" when BulkFunctionConvertTrueIsColor is set and
                    ' "BlackOnly" otherwise. Example: IsEnableCopy True with the option False
                    ' gives EnableCopy2 "BlackOnly". The original booleans are still copied above.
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
                '--NEW ITEM END--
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

        '''	<summary>
        '''	 Convert object of counter by count type.
        '''	</summary>
        '''	<param name="source">object of counter by count type before changed</param>
        '''	<returns>object of counter by count type after changed</returns>
        '''	<remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            ' Creates dest when Nothing and copies the counter type and count unchanged. Callers
            ' in this file pass Nothing, so each counter is a new object.
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        '''	<summary>
        '''	 Convert object of counter by size.
        '''	</summary>
        '''	<param name="source">object of counter by size before changed</param>
        '''	<returns>object of counter by size after changed</returns>
        '''	<remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            ' Works like ConvertTypeCounter but copies the size code and count.
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
