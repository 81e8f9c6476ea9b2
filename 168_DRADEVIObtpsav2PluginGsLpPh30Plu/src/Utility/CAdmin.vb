Namespace Utility
    Public Class CAdmin

        ''' <summary>The workgroup and host of the Windows network setting are written in upper case.</summary>
        Public Shared Sub UpdateSmbData(ByVal oWindowsNetwork As DataObjectV23.Device.AdminSetting.Network.CWindowsNetwork)
            oWindowsNetwork.WorkGroup = UCase(oWindowsNetwork.WorkGroup)
            oWindowsNetwork.Host = UCase(oWindowsNetwork.Host)
        End Sub

    End Class
End Namespace
