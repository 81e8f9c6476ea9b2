' Maps device data from the V53 object model to the V30 model. DataDataToV30 assembles a V30
' CDeviceData by calling sibling converters for the address collections and for the authentication
' setting, users and tracks, taking the options it needs from the caller's CAppOption. The Admin
' namespace copies the weekly timer settings (with lunch-time and over-time parts) and the IP
' filtering admission and rejection ranges field by field. Its ConvertItem, ConvertLunchTime and
' ConvertOverTime fill a destination the caller may supply, creating it when Nothing, and return
' it. The weekly timer replaces the destination's schedule list, while IP filtering appends to the
' existing range lists.
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v2.DataObjectV23


Namespace V53toV30

#Region "Device"

#Region "Device直接"

#Region "CConvertDevice"
    '<summary>
    'V23接続で使用しているので、機能としては無いがデータコンバートとして残します
    '</summary>
    Public Class CConvertDevice
        ''' <summary>
        ''' A new V30 object is built on every call and only these six identity fields are copied;
        ''' _Device is read directly, so Nothing raises a NullReferenceException.
        ''' </summary>
        Public Shared Function DeviceToV30(ByVal _Device As v4.DataObjectV53.CDevice) As v3.DataObjectV30.CDevice
            Return New v3.DataObjectV30.CDevice() With {
                            .FWVersion = _Device.FWVersion, _
                            .HostAddress = _Device.HostAddress, _
                            .MacAddress = _Device.MacAddress, _
                            .ModelName = _Device.ModelName, _
                            .SysName = _Device.SysName, _
                            .SysObjectId = _Device.SysObjectId _
                             }
        End Function

        'V30ではDeviceData形式で変換
        Public Shared Function DataDataToV30(ByVal _DeviceData As v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV30.Device.CDeviceData
            ' oRet is set only after every conversion has succeeded, and any failure is rethrown,
            ' so a partly filled oDeviceData is never returned.
            Dim oRet As v3.DataObjectV30.Device.CDeviceData
            Dim oDeviceData As New v3.DataObjectV30.Device.CDeviceData
            Try

                ' Address is created even when the source has none, so the result always carries a
                ' CAddress; any collection whose source is Nothing stays as the V30 constructor
                ' leaves it.
                oDeviceData.Address = New v3.DataObjectV30.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    ' Each of the three address collections is checked and converted separately,
                    ' so one missing collection does not stop the others.
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

                If Not _DeviceData.Authentication Is Nothing Then
                    oDeviceData.Authentication = New v3.DataObjectV30.Device.CAuthentication
                    ' _AppOption is read only when authentication data exists. If it is Nothing
                    ' here, the exception is passed on to the caller.
                    Dim bUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' AuthSetting is converted without a Nothing check and gets only the boolean
                    ' flag, while the user collection below receives the whole CAppOption.
                    oDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bUserSelect)

                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then oDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then oDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

                oRet = oDeviceData
            Catch ex As System.Exception
                ' A bare Throw rethrows the same exception with its original stack trace,
                ' including the NullReferenceException raised when _DeviceData itself is Nothing.
                Throw
            End Try
            Return oRet
        End Function
    End Class

#End Region '/CConvertDevice


#End Region '/Device直接

#End Region '/Device

End Namespace

Namespace V53toV30.Admin

#Region "Admin"

#Region "Admin"
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' A caller-supplied dest is updated in place and returned; for Nothing a fresh object
            ' is created and also written back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            With dest
                .IsEnable = source.IsEnable
                ' Both branches assign a new collection, so whatever schedule dest already held is
                ' discarded, not merged; an empty source gives an empty list.
                If source.WeeklyTimerSettingList.Count = 0 Then
                    .WeeklyTimerSettingList = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
                Else
                    .WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
                End If
                ' The LunchTime and OverTime that dest already holds are passed as destinations,
                ' so they are reused when present and created by the helper when Nothing.
                .LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)
                .OverTime = ConvertOverTime(source.OverTime, .OverTime)

                ' Permission itself is not replaced; the two print flags are written into the
                ' object dest already holds.
                With .Permission
                    .FaxPrint = source.Permission.FaxPrint
                    .PcPrint = source.Permission.PcPrint
                End With
            End With

            Return (dest)
        End Function
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ii As Integer = 0

            Dim oRetList As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' One new V30 setting is made per source entry, in source order: a three-entry source
            ' gives a three-entry result with the same Week values in the same order.
            For ii = 0 To sourceList.Count - 1
                Dim oRet As New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
                oRet.IsEnable = sourceList(ii).IsEnable
                oRet.Week = sourceList(ii).Week
                With oRet
                    ' OnTime and OffTime are filled in the objects the new setting already holds;
                    ' hour, minute and GMT direction are copied as-is, with no range check or
                    ' time-zone adjustment.
                    With .OnTime
                        .Enable = sourceList(ii).OnTime.Enable
                        .GmtDirection = sourceList(ii).OnTime.GmtDirection
                        .Hour = sourceList(ii).OnTime.Hour
                        .Minute = sourceList(ii).OnTime.Minute
                    End With
                    With .OffTime
                        .Enable = sourceList(ii).OffTime.Enable
                        .GmtDirection = sourceList(ii).OffTime.GmtDirection
                        .Hour = sourceList(ii).OffTime.Hour
                        .Minute = sourceList(ii).OffTime.Minute
                    End With
                End With

                oRetList.Add(oRet)
            Next ii

            Return (oRetList)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            ' Same field copy as one weekly entry's OnTime and OffTime, plus the overall IsEnable
            ' flag, written into dest in place.
            With dest
                .IsEnable = source.IsEnable
                With .OnTime
                    .Enable = source.OnTime.Enable
                    .GmtDirection = source.OnTime.GmtDirection
                    .Hour = source.OnTime.Hour
                    .Minute = source.OnTime.Minute
                End With
                With .OffTime
                    .Enable = source.OffTime.Enable
                    .GmtDirection = source.OffTime.GmtDirection
                    .Hour = source.OffTime.Hour
                    .Minute = source.OffTime.Minute
                End With
            End With

            Return (dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            With dest
                .IsEnable = source.IsEnable
                .Password = source.Password
                .IsPasswordEnable = source.IsPasswordEnable
            End With

            Return (dest)

        End Function
    End Class
#End Region

#Region "IPフィルタリング"

    ''' <summary>
    ''' IPフィルタリング設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                           As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0
            ' Unlike CWeeklyTimer, the range lists below are appended to, not replaced: a dest
            ' that already holds 2 admission ranges, converted from a source with 3, ends up with
            ' 5.
            If dest Is Nothing Then : dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering : End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Each For resets intIndex to 0, and an empty source list (0 To -1) runs no
                    ' iterations, leaving the destination list as it was.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts a single address range; the source Index is kept rather than renumbered, so
            ' appended entries keep their source indices.
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {
                    .Index = sourceList.Index, _
                    .StartAddress = sourceList.StartAddress, _
                    .EndAddress = sourceList.EndAddress _
                }
            Return destList
        End Function

    End Class

#End Region


#End Region '/Admin

End Namespace
