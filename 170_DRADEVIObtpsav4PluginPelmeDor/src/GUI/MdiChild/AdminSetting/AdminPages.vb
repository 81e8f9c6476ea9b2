' Stand-in: the admin and auth-server pages that CParameterInfo refreshes when they
' are open (UpdateTree, the IP-filter and network refreshes, the list updates). No part of the
' build holds them and FDeviceView opens none of them, so their slots in the view array stay
' Nothing; only the members CParameterInfo calls are here, and they change nothing.
Namespace GUI.MdiChild.AdminSetting
    Public Class MfpPawerManageInfo
        Inherits AbstractMfpView
        Public Sub ReviewSubItem()
        End Sub
    End Class
End Namespace

Namespace GUI.MdiChild.AdminSetting.Network
    Public Class MfpIPFilteringInfo
        Inherits AbstractMfpView
        Public Sub ReviewSubItem()
        End Sub
    End Class

    Public Class MfpIPv6FilteringInfo
        Inherits MfpIPFilteringInfo
    End Class

    Public Class MfpDistributedScanSetting
        Inherits AbstractMfpView
        Public Sub SetControlEnable()
        End Sub
    End Class

    Public Class MfpDpwsExtensionSetting
        Inherits MfpDistributedScanSetting
    End Class
End Namespace

Namespace GUI.MdiChild.AdminSetting.Network.IPFiltering
    Public Class MfpAdmissionSetting
        Inherits AbstractMfpView
        Public Sub ResetObjectToGUI(ByVal objDeviceAdminSetting As DataObjectV62.Device.CDeviceAdminSetting)
        End Sub
        Public Sub ReviewSubItem()
        End Sub
    End Class

    Public Class MfpRejectionSetting
        Inherits MfpAdmissionSetting
    End Class

    Public Class MfpIPv6AdmissionSetting
        Inherits MfpAdmissionSetting
    End Class

    Public Class MfpIPv6RejectionSetting
        Inherits MfpAdmissionSetting
    End Class
End Namespace

Namespace GUI.MdiChild.AuthSetting
    Public Class MfpAuthLdapServerSetting
        Inherits AbstractMfpView
        Public Sub Refresh2Temp()
        End Sub
        Public Sub SetEnabled()
        End Sub
    End Class

    Public Class MfpPrintEasyAuthentication
        Inherits MfpAuthLdapServerSetting
    End Class
End Namespace

