' Fills a device's setting collections with default contents, validates its track and user
' settings, and checks default address entries for consistency. The first two methods touch both
' the main DeviceData and the DeviceDataVLAN copy, but not evenly: the VLAN side gets only program
' key and user defaults and only user validation. Validation compares each collection with its
' DeviceDataB02 or DeviceDataB02VLAN counterpart taken from the same CDevice. CheckDefaultData
' works on one CDeviceData only and reports through message boxes instead of a return value.
Imports System.DirectoryServices

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Authentication.Auth.User
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Authentication.Auth.Track
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Box.UserBox

Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl

Imports ADO = System.DirectoryServices
Imports DRADEVIO.bt.psa.v2.Library.Combo


Namespace Utility
    Public Class CCommon


        ''' <summary>
        ''' IsA4Device reaches only the program key defaults; the track, user and admin calls are
        ''' not given the flag.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByRef objDevice As DataObjectV71.CDevice, ByVal IsA4Device As Boolean)
            With objDevice
                CProgramKey.SettingDefaultCollection(.DeviceData.Address.ProgramKeyCollection, IsA4Device)
                CTrack.SettingDefaultCollection(.DeviceData.Authentication.TrackCollection)
                CUser.SettingDefaultCollection(.DeviceData.Authentication.UserCollection)
                CAdmin.SettingDefaultCollection(.DeviceData.DeviceAdminSetting)

                ' The VLAN data receives program key and user defaults only; its tracks and admin
                ' setting are left untouched here.
                CProgramKey.SettingDefaultCollection(.DeviceDataVLAN.Address.ProgramKeyCollection, IsA4Device)
                CUser.SettingDefaultCollection(.DeviceDataVLAN.Authentication.UserCollection)
            End With
        End Sub

        ''' <summary>
        ''' Tracks are validated before users, and the user pass receives the same track collection
        ''' along with a flag from CUser.IsVisibleTrackSetting for this device.
        ''' </summary>
        Public Shared Sub AllValidator(ByRef objDeviceData As Device.CDeviceData, ByVal objDeviceInfo As DataObjectV71.CDevice)
            With objDeviceData
                CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, objDeviceInfo.DeviceDataB02.Authentication.TrackCollection, objDeviceInfo.IsMonoMachine)
                CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(objDeviceInfo), .Authentication.UserCollection, objDeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, objDeviceInfo.IsMonoMachine)

                ' The VLAN user pass mixes sources: authentication, tracks and the device auth
                ' setting come from DeviceDataVLAN, Security comes from objDeviceData, and track
                ' visibility is fixed at False.
                CUser.AllValidator(objDeviceInfo.DeviceDataVLAN.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, objDeviceInfo.DeviceDataVLAN.Authentication.TrackCollection, False, objDeviceInfo.DeviceDataVLAN.Authentication.UserCollection, objDeviceInfo.DeviceDataB02VLAN.Authentication.UserCollection, objDeviceInfo.DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, objDeviceInfo.IsMonoMachine)
            End With
        End Sub

        ''' <summary>
        ''' Checks that a newly constructed entry, and the same entry after SetDefault(False), both
        ''' equal the stored entry at a fixed index: abbreviation 1999, group abbreviation 99,
        ''' program key 99. The number and EditFlag are copied from the stored entry first, so they
        ''' match before each comparison. A mismatch only shows a message box naming the class and
        ''' the step, New or SetDefault; objDeviceData is not changed.
        ''' </summary>
        Public Shared Sub CheckDefaultData(ByVal objDeviceData As DataObjectV71.Device.CDeviceData)
            Dim objNewAbbr As Device.Address.CAbbr = New Device.Address.CAbbr
            Dim objAbbrRef As Device.Address.CAbbrCollection = objDeviceData.Address.AbbrCollection
            Dim intIndex As Integer
            intIndex = 1999
            objNewAbbr.AbbrNo = objAbbrRef(intIndex).AbbrNo
            objNewAbbr.EditFlag = objAbbrRef(intIndex).EditFlag
            If objNewAbbr.Equals(objAbbrRef(intIndex)) = False Then
                MsgBox("CAbbrのNewメソッドで違います")
            End If
            ' SetDefault runs on the same object after the first comparison, so the second message
            ' reports a difference that remains after resetting.
            objNewAbbr.SetDefault(False)
            If objNewAbbr.Equals(objAbbrRef(intIndex)) = False Then
                MsgBox("CAbbrのSetDefaultメソッドで違います")
            End If
            objAbbrRef = Nothing

            Dim objNewGroupAbbr As Device.Address.CGroupAbbr = New Device.Address.CGroupAbbr
            Dim objGroupAbbrRef As Device.Address.CGroupAbbrCollection = objDeviceData.Address.GroupAbbrCollection
            intIndex = 99
            objNewGroupAbbr.GroupAbbrNo = objGroupAbbrRef(intIndex).GroupAbbrNo
            objNewGroupAbbr.EditFlag = objGroupAbbrRef(intIndex).EditFlag
            If objNewGroupAbbr.Equals(objGroupAbbrRef(intIndex)) = False Then
                MsgBox("CGroupAbbrのNewメソッドで違います")
            End If
            objNewGroupAbbr.SetDefault(False)
            If objNewGroupAbbr.Equals(objGroupAbbrRef(intIndex)) = False Then
                MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
            End If
            objGroupAbbrRef = Nothing

            Dim objNewProgramKey As Device.Address.CProgramKey = New Device.Address.CProgramKey
            Dim objProgramKeyRef As Device.Address.CProgramKeyCollection = objDeviceData.Address.ProgramKeyCollection
            intIndex = 99
            objNewProgramKey.KeyNo = objProgramKeyRef(intIndex).KeyNo
            objNewProgramKey.EditFlag = objProgramKeyRef(intIndex).EditFlag
            If objNewProgramKey.Equals(objProgramKeyRef(intIndex)) = False Then
                MsgBox("CProgramKeyのNewメソッドで違います")
            End If
            objNewProgramKey.SetDefault(False)
            If objNewProgramKey.Equals(objProgramKeyRef(intIndex)) = False Then
                MsgBox("CProgramKeyのSetDefaultメソッドで違います")
            End If
            objProgramKeyRef = Nothing

        End Sub

    End Class
End Namespace
