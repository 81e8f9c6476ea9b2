' Runs whole-device steps over a device data object: filling defaults into its program key, track,
' user and admin data; validating tracks and users against the device's B02 data; and checking
' stored address entries against freshly built and reset objects. Each step hands off to the
' per-area helpers or to the address data objects. Each step reaches the data through the object's
' Address, Authentication and DeviceAdminSetting parts.
#Region " Option・Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.DeviceAdmin
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant

Imports DRADEVIO.bt.psa.v4.DataObjectV65
 
#End Region

Namespace Utility

    Public Class CCommon

        ''' <summary>
        ''' Fills defaults into four areas in turn. objDeviceData is ByRef, but this method only
        ''' passes its members on and never assigns the reference itself.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As CDeviceData)

            With objDeviceData

                CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
                CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
                CUser.SettingDefaultCollection(.Authentication.UserCollection)
                CAdmin.SettingDefaultCollection(.DeviceAdminSetting)

            End With

        End Sub

        Public Shared Sub AllValidator(ByRef objDeviceData As CDeviceData, ByVal objDeviceInfo As CDevice)

            '全体のバリデーション
            With objDeviceData

                ' Tracks are validated before users. Both calls get the same AuthSetting and
                ' Security settings, the current collection with its counterpart from
                ' DeviceDataB02, and the IsMonoMachine flag.
                CTrack.AllValidator(.Authentication.AuthSetting _
                                            , .DeviceAdminSetting.PermanentSetting.Security _
                                            , .Authentication.TrackCollection _
                                            , objDeviceInfo.DeviceDataB02.Authentication.TrackCollection _
                                            , objDeviceInfo.IsMonoMachine _
                                        )

                ' User validation also receives the track collection, whether track settings are
                ' visible on this device, and the auth device setting.
                CUser.AllValidator(.Authentication.AuthSetting _
                                            , .DeviceAdminSetting.PermanentSetting.Security _
                                            , .Authentication.TrackCollection _
                                            , CUser.IsVisibleTrackSetting(objDeviceInfo) _
                                            , .Authentication.UserCollection _
                                            , objDeviceInfo.DeviceDataB02.Authentication.UserCollection _
                                            , .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting _
                                            , objDeviceInfo.IsMonoMachine _
                                        )

            End With

        End Sub

        ''' <summary>
        ''' Shows a message box whenever a stored entry differs from a default-built object. Each
        ''' probe builds its own separate object, and the device data is only read.
        ''' </summary>
        Public Shared Sub CheckDefaultData(ByVal objDeviceData As CDeviceData)
            Dim objAbbr As New DataObjectV65.Device.Address.CAbbr
            Dim objAbbrColl As DataObjectV65.Device.Address.CAbbrCollection = objDeviceData.Address.AbbrCollection
            ' One entry is probed per collection: abbreviation 1999, group abbreviation 99 and
            ' program key 99.
            Dim abbrNo As Integer = 1999
            ' The number and EditFlag are copied from the stored entry first, so these two fields
            ' already match when Equals compares the objects.
            objAbbr.AbbrNo = objAbbrColl(abbrNo).AbbrNo
            objAbbr.EditFlag = objAbbrColl(abbrNo).EditFlag
            'デフォルト値は全て一緒
            If Not objAbbr.Equals(objAbbrColl(abbrNo)) Then
                MsgBox("CAbbrのNewメソッドで違います")
            End If
            ' The same object is then reset with SetDefault(False) and compared again, so the
            ' second message reports on SetDefault's values rather than the constructor's.
            objAbbr.SetDefault(False)
            If Not objAbbr.Equals(objAbbrColl(abbrNo)) Then
                MsgBox("CAbbrのSetDefaultメソッドで違います")
            End If

            Dim objGroupAbbr As New DataObjectV65.Device.Address.CGroupAbbr
            Dim objGroupAbbrColl As DataObjectV65.Device.Address.CGroupAbbrCollection = objDeviceData.Address.GroupAbbrCollection
            Dim groupAbbrNo As Integer = 99
            ' Same two-step check as for the abbreviation above, run on group abbreviation 99.
            objGroupAbbr.GroupAbbrNo = objGroupAbbrColl(groupAbbrNo).GroupAbbrNo
            objGroupAbbr.EditFlag = objGroupAbbrColl(groupAbbrNo).EditFlag
            'デフォルト値は全て一緒
            If Not objGroupAbbr.Equals(objGroupAbbrColl(groupAbbrNo)) Then
                MsgBox("CGroupAbbrのNewメソッドで違います")
            End If
            objGroupAbbr.SetDefault(False)
            If Not objGroupAbbr.Equals(objGroupAbbrColl(groupAbbrNo)) Then
                MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
            End If

            Dim objProgramKey As New DataObjectV65.Device.Address.CProgramKey
            Dim objProgramKeyColl As DataObjectV65.Device.Address.CProgramKeyCollection = objDeviceData.Address.ProgramKeyCollection
            Dim programKeyNo As Integer = 99
            ' Same check again, this time on program key 99, with KeyNo copied as the number
            ' field.
            objProgramKey.KeyNo = objProgramKeyColl(programKeyNo).KeyNo
            objProgramKey.EditFlag = objProgramKeyColl(programKeyNo).EditFlag
            'デフォルト値は全て一緒
            If Not objProgramKey.Equals(objProgramKeyColl(programKeyNo)) Then
                MsgBox("CProgramKeyのNewメソッドで違います")
            End If
            objProgramKey.SetDefault(False)
            If Not objProgramKey.Equals(objProgramKeyColl(programKeyNo)) Then
                MsgBox("CProgramKeyのSetDefaultメソッドで違います")
            End If

        End Sub

    End Class
End Namespace
