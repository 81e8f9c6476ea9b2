' Fills in default values for three device permanent settings (network fax, power and refer
' licence) and converts each into the matching auth-app data object. For network fax and power,
' GetDateForPh2PrePh3 first overwrites chosen fields of the passed definition object with the
' result of the inherited GetDefaultData. It then hands that same, now changed, object to the
' private ToPreObject, which copies it field by field into a newly built object. The order
' matters, because ToPreObject reads the values that were just replaced. ReferLicence applies no
' defaults and only converts its group list.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.PluginInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV40

Namespace Define.DefaultSetValue.DevicePermanentSetting
    ''' <summary>
    ''' Network Fax Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class NetworkFax

        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.DefaultSetValue.CommonDefault

        ''' <summary>
        ''' The caller's defObject is changed in place, and only Type and Report.NetworkFaxError are
        ''' replaced, so the SIP adapter address, port and CompressMono reach ToPreObject unchanged.
        ''' </summary>
        Public Shared Function GetDateForPh2PrePh3(ByVal defObject As Objects.DevicePermanentSetting.CNetworkFax) As DataObjectV42.Device.AdminSetting.AuthApp.CNetworkFaxAuthApp

            defObject.NetworkFaxSetting.Type = GetDefaultData(defObject.NetworkFaxSetting.Type)
            defObject.Report.NetworkFaxError = GetDefaultData(defObject.Report.NetworkFaxError)

            'Unregister after DefaltSet again
            Return ToPreObject(defObject)
        End Function

        ''' <summary>
        ''' Values are assigned straight into nested members (Report, NetworkFaxSetting, SipFax) of
        ''' the new object, so those sub-objects must already exist once it is constructed, or the
        ''' first assignment throws.
        ''' </summary>
        Private Shared Function ToPreObject(ByVal defObject As Objects.DevicePermanentSetting.CNetworkFax) As DataObjectV42.Device.AdminSetting.AuthApp.CNetworkFaxAuthApp
            Dim preObject As New DataObjectV42.Device.AdminSetting.AuthApp.CNetworkFaxAuthApp()

            'Report
            preObject.Report.NetworkFaxError = defObject.Report.NetworkFaxError
            'NetworkFaxSetting
            preObject.NetworkFaxSetting.Type = defObject.NetworkFaxSetting.Type
            ' The names differ between the two models: IpAddress goes to AdapterIPAddress and
            ' PortNo goes to AdapterPortNo.
            preObject.NetworkFaxSetting.SipFax.AdapterIPAddress = defObject.NetworkFaxSetting.SipFax.IpAddress
            preObject.NetworkFaxSetting.SipFax.AdapterPortNo = defObject.NetworkFaxSetting.SipFax.PortNo
            preObject.NetworkFaxSetting.CompressMono = defObject.NetworkFaxSetting.CompressMono

            Return preObject

        End Function

    End Class
    ''' <summary>
    ''' Power Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class Power

        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.DefaultSetValue.CommonDefault

        ''' <summary>
        ''' Only LowPower.Value and the two SleepMode fields pass through GetDefaultData, and each
        ''' is replaced on its own; SavePowerKey is copied across as it came in.
        ''' </summary>
        Public Shared Function GetDateForPh2PrePh3(ByVal defObject As Objects.DevicePermanentSetting.CPower) As DataObjectV42.Device.AdminSetting.AuthApp.CPowerAuthApp

            defObject.LowPower.Value = GetDefaultData(defObject.LowPower.Value)

            defObject.SleepMode.Enable = GetDefaultData(defObject.SleepMode.Enable)
            defObject.SleepMode.Value = GetDefaultData(defObject.SleepMode.Value)

            'Unregister after DefaltSet again
            Return ToPreObject(defObject)
        End Function

        Private Shared Function ToPreObject(ByVal defObject As Objects.DevicePermanentSetting.CPower) As DataObjectV42.Device.AdminSetting.AuthApp.CPowerAuthApp
            Dim preObject As New DataObjectV42.Device.AdminSetting.AuthApp.CPowerAuthApp()

            'LowPower
            preObject.LowPower.Value = defObject.LowPower.Value
            'SleepMode
            preObject.SleepMode.Enable = defObject.SleepMode.Enable
            ' SleepMode.Enable and SleepMode.Value are copied separately, so any mix of the two
            ' reaches the result.
            preObject.SleepMode.Value = defObject.SleepMode.Value
            'SavePowerKey
            preObject.SavePowerKey = defObject.SavePowerKey

            Return preObject

        End Function

    End Class

    ''' <summary>
    ''' Refer Licence Setting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class ReferLicence

        Inherits DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define.DefaultSetValue.CommonDefault

        ''' <summary>
        ''' No defaults are applied here; the group list is converted exactly as it arrived.
        ''' </summary>
        Public Shared Function GetDateForPh2PrePh3(ByVal defObject As Objects.DevicePermanentSetting.CReferLicence) As DataObjectV42.Device.AdminSetting.AuthApp.CReferLicenceSetting

            'Unregister after DefaltSet again
            Return ToPreObject(defObject)
        End Function

        Private Shared Function ToPreObject(ByVal defObject As Objects.DevicePermanentSetting.CReferLicence) As DataObjectV42.Device.AdminSetting.AuthApp.CReferLicenceSetting
            Dim preObject As New DataObjectV42.Device.AdminSetting.AuthApp.CReferLicenceSetting()

            'If empty,set ArraySize as "0" to authapp
            If defObject.ReferLicenceGroupList.ReferLicenceGroup Is Nothing Then
                ' A list of Nothing gives an ArraySize of 0 and no groups added.
                preObject.ReferLicenceGroupList.ArraySize = 0
            Else
                ' Adds one new auth-app group per source entry, in the same order; for example,
                ' three source groups become entries 0 to 2. A list that exists but is empty adds
                ' nothing.
                For i As Integer = 0 To defObject.ReferLicenceGroupList.ReferLicenceGroup.Count - 1
                    Dim group As New DataObjectV42.Device.AddressbookAuthApp.CReferLicenceGroupAddressBookAuthApp()

                    'ReferGroupNo
                    group.ReferGroupNo = defObject.ReferLicenceGroupList.ReferLicenceGroup(i).ReferGroupNo

                    'ReferGroupName
                    group.ReferGroupName = defObject.ReferLicenceGroupList.ReferLicenceGroup(i).ReferGroupName

                    'ReferPossibleLevel
                    group.ReferPossibleLevel = defObject.ReferLicenceGroupList.ReferLicenceGroup(i).ReferPossibleLevel

                    ' Appends to the ReferLicenceGroups collection that the new preObject already
                    ' holds.
                    preObject.ReferLicenceGroupList.ReferLicenceGroups.Add(group)
                Next
            End If

            Return preObject

        End Function

    End Class

    Partial Public Class CommonDefault

    End Class


End Namespace
