' Converts version 61 user-authentication records into version 66 records. CreateCollection builds
' a new list by converting every source user, while MoveCollection overwrites existing destination
' users marked Appended or Modified with source users, taken in order. ConvertItem handles one
' user: it rebuilds the authentication settings through ConvertAuthUserSetting and copies card
' data only for card authentication. It also rebuilds the counters through ConvertTypeCounter and
' ConvertSizeCounter and appends twenty numbered refer groups. On a monochrome device,
' ConvertAuthUserSetting rewrites any "BlackOnly" copy, print or print-send limit as "All".
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V61toV66.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Each source user is converted with a Nothing destination, so ConvertItem allocates a
        ''' fresh V66 user for it. A Nothing entry in the source list converts to Nothing, and that
        ''' Nothing is passed to Add. An empty source list yields an empty destination list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV66.Device.UserAuth.CUserInfoCollection
            For Each sourceUser As DataObjectV61.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(sourceUser, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function
        ''' <summary>
        ''' Returns how many destination users were overwritten. Example: destination has 5 users,
        ''' intStartIndex is 2, and slots 2, 3 and 4 are flagged Appended, Registered and Modified,
        ''' so the usable slots are {2, 4}. Three eligible source users then fill slot 2 and slot 4,
        ''' the third is dropped, and the result is 2.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) As Integer
            Dim i, j As Integer
            Dim idxArr() As Integer = Nothing
            j = 0
            Dim k As Integer = 0

            ' The destination list reference is never reassigned here. Only the users already in
            ' it are changed, and none are added or removed.
            With destList
                ' A start index past the last item, including any start on an empty list, returns
                ' 0 before the source list is read.
                If intStartIndex > .Count - 1 Then
                    Return k
                End If

                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The array grows by one entry per match, so idxArr holds the usable
                            ' destination indices in ascending order and j is their count.
                            ReDim Preserve idxArr(j)
                            idxArr(j) = i
                            j = j + 1
                    End Select
                Next

                ' With no Appended or Modified slot at or after the start index, nothing is moved
                ' and 0 is returned.
                If j <= 0 Then
                    Return k
                End If
                ' Source users with any flag other than Registered, Appended or Modified are
                ' skipped and use up no destination slot.
                For Each targetObj As DataObjectV61.Device.UserAuth.CUserInfo In sourceList
                    Select Case targetObj.EditFlag
                        Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' The return value is ignored because dest is filled in place. Once
                            ' every slot is filled, the remaining items are not moved.
                            If k >= j Then Exit For
                            ' The k-th eligible source user goes into the k-th usable slot, so
                            ' source order decides which destination user is overwritten.
                            ConvertItem(targetObj, .Item(idxArr(k)), oAppOption, IsMonochrome)
                            k = k + 1
                    End Select
                Next
            End With
            Return k
        End Function
        ''' <summary>
        ''' A Nothing source returns Nothing before anything is created. A Nothing destination gets
        ''' a new V66 user. Otherwise the given object is filled in place and returned, which is how
        ''' MoveCollection updates its list.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) _
                                           As DataObjectV66.Device.UserAuth.CUserInfo
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New DataObjectV66.Device.UserAuth.CUserInfo()
            End If
            Dim i, intCount As Integer
            Dim userReferGroup As CUserReferLicenceGroup
            With dest
                'set data
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                'bug 16393 remove deviceauth
                If source.UserAuthData IsNot Nothing Then
                    ' This writes into the UserAuthData object the destination already holds
                    ' rather than assigning a new one.
                    With .UserAuthData
                        ' Only the "CardAuth" method is carried over. For any other method, the
                        ' destination's existing UserAuthData fields are left as they were.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' CardAuthData goes onto the AuthUserSetting that was just rebuilt,
                            ' because ConvertAuthUserSetting does not copy it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces whatever the destination held. When the source
                    ' has no counter, the destination's existing AuthCounter stays untouched.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo               '認証No
                        .UserType = source.AuthCounter.UserType           'タイプ

                        '認証共通
                        i = 0
                        ' Each counter list is created anew and filled with freshly allocated
                        ' copies in source order, so the destination never shares counter objects
                        ' with the source.
                        .TotalCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        'Copy
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        'Print
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        'Scan/Fax
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        'Size
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' The size counters follow the same pattern as the type counters, but go
                        ' through ConvertSizeCounter.
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' The refer level is copied here because ConvertAuthUserSetting does not read
                ' ReferLicence.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" as strings are appended. None of them
                    ' reads the source's refer groups, so each one carries only its number.
                    For intCount = 1 To 20            'MAX = 20
                        userReferGroup = New CUserReferLicenceGroup
                        userReferGroup.ReferGroupNo = intCount.ToString
                        .ReferGroupList.Add(userReferGroup)
                    Next
                End With
                ' GetEditFlag maps the V61 flag into the V66 enum. The two versions use distinct
                ' enum types, so the value cannot be assigned directly.
                .EditFlag = DataConvertV66.UnityToUnity.V61toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
        ''' <summary>
        ''' ユーザ認証設定
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, _
                                                  ByVal oAppOption As AppOption.CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As CAuthUserSetting
            ' Because dest is ByRef, a caller that passes a Nothing variable receives the created
            ' object in that variable as well as in the return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If
            With dest
                ' Scalar fields are assigned directly. The grouped limits below are written into
                ' the sub-objects dest already holds, not replaced.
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
                'Total Print
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                'Bw Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                'Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                'COLOR SEND
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'FunctionLimit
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

                    'monochrome: convert BlackOnly to All
                    If Not IsMonochrome Then 'Is Color MFP
                        ' On a color device, all three values are copied unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        'Copy2
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        'Print2
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        'PrintSend2
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' Scan and fax-send limits have no black-only handling and are copied whatever
                    ' the device type.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'BoxNumberLimit
                With .BoxNumberLimit
                    ' Both pairs of limit fields, IsLimitOn/Limit and LimitOn/LimitValue, are
                    ' carried over side by side.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Copies the counter type and page count. With a Nothing dest, a new counter is created
        ''' and also handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then
                dest = New CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count             'ページ数
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Copies the paper size code and page count. With a Nothing dest, a new counter is created
        ''' and also handed back through the ByRef parameter.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then
                dest = New CSizeCounter()
            End If
            With dest
                .SizeCode = source.SizeCode   'サイズ
                .Count = source.Count         'ページ数
            End With
            Return dest
        End Function
    End Class
End Namespace
