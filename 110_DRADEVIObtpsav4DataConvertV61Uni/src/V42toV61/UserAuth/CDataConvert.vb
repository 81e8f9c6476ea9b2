' Converts user-authentication records from the V42 data model to V61, and bridges V50 admin
' settings and device data down to the unversioned DataObject model by chaining existing V50→V30,
' V30→V23 and V23→V20 converters. In CUser, CreateCollection and MoveCollection both go through
' ConvertItem, which builds each user's setting with ConvertAuthUserSetting and rebuilds counters
' with ConvertTypeCounter and ConvertSizeCounter. The CAppOption passed down from the collection
' methods decides how boolean function permissions become colour modes. The V50toV20 classes hold
' no state; each method only passes intermediate objects from one stage to the next.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#Region "V42toV61"

Namespace V42toV61.UserAuth

    ''' <summary>
    ''' ユーザー情報を変換するクラスです
    ''' </summary>
    Public Class CUser

        ''' <summary>
        ''' ユーザー情報用のコレクションを作成します
        ''' </summary>
        ''' <param name="sourceList">変換元のリスト</param>
        ''' <returns>変換済みコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As DataObjectV61.Device.UserAuth.CUserInfoCollection
            ' Builds a fresh V61 collection in source order; each item is converted with a Nothing
            ' destination, so ConvertItem allocates a new CUserInfo for every entry, and an empty
            ' source list yields an empty collection.
            Dim destTemp As New DataObjectV61.Device.UserAuth.CUserInfoCollection
            For Each source As DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                destTemp.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return destTemp
        End Function

        ''' <summary>
        ''' コレクションの内容を移動します
        ''' </summary>
        ''' <returns>移動数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CUserInfoCollection, _
                                        ByRef destList As DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                                        ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            ' iErrCount counts the destination rows flagged Appended or Modified, intIndexList
            ' records their indices in ascending order, and intParseIndex counts how many of those
            ' rows have been refilled and is the return value.
            Dim intIndex, iErrCount As Integer
            Dim intIndexList() As Integer = Nothing
            iErrCount = 0
            Dim intParseIndex As Integer = 0
            Dim sourceWork As DataObjectV42.Device.UserAuth.CUserInfo
            With destList

                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    ' Collects the matching destination indices. Example: Count 5, intStartIndex
                    ' 2, rows 2 and 4 flagged Appended or Modified gives intIndexList {2, 4} and
                    ' iErrCount 2.
                    For intIndex = intStartIndex To .Count - 1
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot for each match; Preserve keeps the
                                ' indices already stored.
                                ReDim Preserve intIndexList(iErrCount)
                                intIndexList(iErrCount) = intIndex
                                iErrCount = iErrCount + 1
                            Case Else

                        End Select
                    Next

                    ' Source items are read only when at least one destination row was collected,
                    ' so nothing is converted when no row from intStartIndex on is flagged.
                    If iErrCount > 0 Then
                        '実際のデータをセット
                        For Each sourceWork In sourceList
                            ' Source items flagged Appended, Modified or Deleted are paired in
                            ' order with the collected destination indices; items with any other
                            ' flag are skipped and use up no index. Continuing the example, the
                            ' first two qualifying source items fill rows 2 and 4, and the loop
                            ' exits at the third.
                            Select Case sourceWork.EditFlag
                                Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended,
                                    DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified,
                                    DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'エラーインデックス指定の場合のみ変換実行
                                    If intParseIndex >= iErrCount Then Exit For
                                    ' The return value is discarded because ConvertItem writes
                                    ' into the existing destination object, so the row already
                                    ' held in destList is updated where it sits.
                                    ConvertItem(sourceWork, .Item(intIndexList(intParseIndex)), oAppOption)
                                    intParseIndex = intParseIndex + 1
                            End Select
                        Next
                    End If

                End If


            End With
            ' Number of destination rows refilled; 0 when intStartIndex is past the end or no row
            ' from it on is flagged.
            Return intParseIndex
        End Function

        ''' <summary>
        ''' 内容を変換します
        ''' </summary>
        ''' <param name="source">変換元機器データ</param>
        ''' <param name="dest">変換先機器データ</param>
        ''' <returns>変換済み機器データ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CUserInfo, _
                                    ByVal dest As DataObjectV61.Device.UserAuth.CUserInfo, _
                                    ByVal oAppOption As CAppOption) As DataObjectV61.Device.UserAuth.CUserInfo
            ' i indexes the counter lists and j numbers the refer groups.
            Dim i As Integer
            Dim j As Integer

            If source Is Nothing Then Return Nothing
            ' With a given dest, fields are overwritten on that object, which MoveCollection
            ' relies on; with Nothing, a new object is created and returned.
            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.CUserInfo

            Dim refergroup As DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With dest
                ' A new AuthUserSetting is always built (Nothing is passed), so any
                ' AuthUserSetting already on dest is replaced, not merged; the card and
                ' refer-level steps below write into this new object and must come after this
                ' line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If (Not source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Card data is copied only when the method string equals "CardAuth"; for
                        ' any other method UserAuthData keeps whatever dest already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is stored on the AuthUserSetting created above, which
                            ' ConvertAuthUserSetting does not fill itself.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                ' Counters are carried over only when the source has an AuthCounter.
                If Not source.AuthCounter Is Nothing Then
                    ' A new AuthCounter replaces any existing one, and all five counter lists are
                    ' rebuilt from empty, so the destination ends with exactly the source's
                    ' entries.
                    .AuthCounter = New DataObjectV61.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        .TotalCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Count is read directly on each source list, so every list must be
                        ' non-Nothing; an empty list leaves the matching destination list empty.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' ConvertAuthUserSetting does not touch ReferLicence, so the refer level and its
                ' enable flag are copied here.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' Appends 20 groups numbered "1" to "20"; the loop tests after each pass, so j
                ' takes the values 1 through 20. No group data is read from the source, and the
                ' groups are added to the list on the AuthUserSetting newly created above.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    j = 1
                    Do
                        refergroup = New DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        refergroup.ReferGroupNo = j.ToString
                        .ReferGroupList.Add(refergroup)
                        j = j + 1
                    Loop Until j > 20

                End With

                ' The V42 and V61 edit flags are different enum types, so the flag is passed
                ' through Common.CCommon.GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies identity fields, function permissions and limit blocks. dest is ByRef, so an
        ''' object allocated here also reaches the caller's variable, and source and
        ''' source.FunctionLimit must be non-Nothing because they are read without checks.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting, _
                                       ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
                                       ByVal oAppOption As CAppOption) As DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting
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

                ' SynchronizedTrack is derived, not copied: a non-empty TrackName gives "On", and
                ' Nothing or "" gives "Off".
                If String.IsNullOrEmpty(.TrackName) = False Then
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

                    ' Each V42 boolean becomes a three-way string: False gives "Off", and True
                    ' gives "All" when BulkFunctionConvertTrueIsColor is set, else "BlackOnly".
                    ' For example, IsEnableCopy True with the option False gives EnableCopy2
                    ' "BlackOnly". oAppOption is read only on the True branches.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If (oAppOption.BulkFunctionConvertTrueIsColor = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If



                End With

                ' The nested limit objects on dest are assigned into without being created here,
                ' so they must already exist on the V61 setting object.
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

                ' ColorSend carries only IsSend across.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn and Limit pair and the LimitOn and LimitValue pair are copied
                ' as they stand, with no conversion between them.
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
        ''' カウンター情報を変換します
        ''' </summary>
        ''' <param name="source">変換元機器データ</param>
        ''' <param name="dest">変換先機器データ</param>
        ''' <returns>変換済み機器データ</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            ' Copies the counter type and count; dest is ByRef, so a newly allocated counter also
            ' reaches the caller.
            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count

            End With
            Return dest
        End Function
        ''' <summary>
        ''' カウンター情報を変換します
        ''' </summary>
        ''' <param name="source">変換元機器データ</param>
        ''' <param name="dest">変換先機器データ</param>
        ''' <returns>変換済み機器データ</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            ' Copies the size code and count; ConvertItem always passes Nothing, so a new counter
            ' is made for each entry.
            If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class

End Namespace

#Region "V50toV20"

Namespace V50toV20.Admin
    ''' <summary>
    ''' V50 IP-filtering settings reach the unversioned model by passing through the V30 and V23
    ''' shapes.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                        ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim destV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim destV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' The V30 and V23 intermediates are built fresh, and only the final V23→V20 step
            ' receives the caller's dest.
            destV30 = V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            destV23 = V30toV23.Admin.CIPFiltering.ConvertItem(destV30, Nothing)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(destV23, dest)

        End Function

        ''' <summary>
        ''' Same chain applied to an address range, innermost call first: V50→V30, then V30→V23,
        ''' then V23→V20.
        ''' </summary>
        Public Shared Function ConvertList( _
                ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                    As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim V23destList As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            V23destList = _
                V30toV23.Admin.CIPFiltering.ConvertList( _
                    V50toV30.Admin.CIPFiltering.ConvertList(sourceList))

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V23destList)

        End Function
    End Class
End Namespace

Namespace V50toV20.Admin
    ''' <summary>
    ''' Weekly-timer settings and their lunch-time and overtime parts are converted from V50 through
    ''' the same three stages.
    ''' </summary>
    Public Class CWeeklyTimer


        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, _
                    ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            destV30 = V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            destV23 = V30toV23.Admin.CWeeklyTimer.ConvertItem(destV30, Nothing)

            ' Unlike CIPFiltering.ConvertItem, the destination is allocated here before the last
            ' stage, and because dest is ByRef the caller's variable receives that object.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(destV23, dest)

        End Function


        ''' <summary>
        ''' List conversion has no destination argument; each stage returns the next collection.
        ''' </summary>
        Public Overloads Shared Function ConvertList( _
                ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim V23destList As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            V23destList = _
                V30toV23.Admin.CWeeklyTimer.ConvertList( _
                    V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList))

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V23destList)

        End Function
        ''' <summary>
        ''' Lunch time follows the same chain, with dest allocated before the final stage when the
        ''' caller passes Nothing.
        ''' </summary>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            destV30 = V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            destV23 = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(destV30, Nothing)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(destV23, dest)
        End Function
        ''' <summary>
        ''' Overtime is handled like lunch time: two fresh intermediates, then the final stage fills
        ''' the caller's or a newly created object.
        ''' </summary>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim destV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim destV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            destV30 = V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            destV23 = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(destV30, Nothing)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(destV23, dest)
        End Function


    End Class
End Namespace

#End Region

#End Region

#Region "V50toV20"

Namespace V50toV20
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies only firmware version, host and MAC address, model name, system name and system
        ''' object id into a new device; every other field keeps the default of the V20 object.
        ''' </summary>
        Public Overloads Shared Function DeviceToV20( _
                            ByVal _Device As DataObjectV50.CDevice) As DataObject.CDevice

            Dim CDeviceTmp As New DataObject.CDevice
            CDeviceTmp.FWVersion = _Device.FWVersion
            CDeviceTmp.HostAddress = _Device.HostAddress
            CDeviceTmp.MacAddress = _Device.MacAddress
            CDeviceTmp.ModelName = _Device.ModelName
            CDeviceTmp.SysName = _Device.SysName
            CDeviceTmp.SysObjectId = _Device.SysObjectId
            Return CDeviceTmp

        End Function


        Public Shared Function DataDataToV20( _
                    ByVal source As DataObjectV50.Device.CDeviceData, _
                    ByVal oAppOption As CAppOption) As DataObject.Device.CDeviceData

            ' oAppOption is used only at the V50→V30 stage; the later stages take the intermediate
            ' device data alone.
            Dim v23 As DataObjectV23.Device.CDeviceData = _
                        V30toV23.CConvertDevice.DataDataToV23( _
                            V50toV30.CConvertDevice.DataDataToV30(source, oAppOption))

            ' The final stage is the V23 unity converter, whose result is returned as the V20
            ' device data.
            Return DataConvertV23.UnityToUnity.V23toV20.CConvertDevice.DataDataToV23(v23)
        End Function

    End Class
End Namespace

#End Region
