Namespace Utility
    ''' <summary>
    ''' Helpers of the device's admin settings.
    ''' </summary>
    Public Class CAdmin

        ''' <summary>
        ''' The workgroup and host names of the SMB (Windows network) setting are written in
        ''' upper case, as the address book's SMB host and the NTLM domain are.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oWindowsNetwork As DataObjectV62.Device.AdminSetting.Network.CWindowsNetwork)
            oWindowsNetwork.WorkGroup = CStringUtil.ConvertToUpper(oWindowsNetwork.WorkGroup)
            oWindowsNetwork.Host = CStringUtil.ConvertToUpper(oWindowsNetwork.Host)
        End Sub

        ''' <summary>
        ''' Called with the track and user defaults after a load. The admin settings come from the
        ''' device complete, and no admin page of this plugin edits them, so none is filled here.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)
        End Sub

    End Class
End Namespace
