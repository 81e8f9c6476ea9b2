' Plug-in 176 compiles this file too, with IT5PH42PLUGIN defined: its device data is V6.1.3's (MfpData).
#If IT5PH42PLUGIN Then
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV613
#Else
Imports MfpData = DRADEVIO.bt.psa.v4.DataObjectV345
#End If

Namespace Utility
    ''' <summary>
    ''' Helpers of the device's admin settings.
    ''' </summary>
    Public Class CAdmin

        ''' <summary>
        ''' The workgroup and host names of the SMB (Windows network) setting are written in
        ''' upper case, as the address book's SMB host and the NTLM domain are.
        ''' </summary>
        Public Shared Sub UpdateSmbData(ByVal oWindowsNetwork As MfpData.Device.AdminSetting.Network.CWindowsNetwork)
            oWindowsNetwork.WorkGroup = CStringUtil.ConvertToUpper(oWindowsNetwork.WorkGroup)
            oWindowsNetwork.Host = CStringUtil.ConvertToUpper(oWindowsNetwork.Host)
        End Sub

        ''' <summary>
        ''' Called with the track and user defaults after a load. The admin settings come from the
        ''' device complete, and no admin page of this plugin edits them, so none is filled here.
        ''' </summary>
        Public Shared Sub SettingDefaultCollection(ByVal objAdminSetting As MfpData.Device.CDeviceAdminSetting)
        End Sub

    End Class
End Namespace
