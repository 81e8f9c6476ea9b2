' Holds system-wide permanent settings: a nested device name/address parameter object, a key mode
' stored as text, and an integration-management switch stored as COMMON_ON/COMMON_OFF with a
' Boolean view excluded from XML. Copy replaces the nested object with its own Copy and shares the
' immutable strings. Equals compares the three members in order and stops at the first mismatch.
Namespace AdminSetting.Permanent
Public Class CSystemPermanentSetting
    ''' <summary>
    ''' Candidate values for KeyMode; the field starts zero-length, and nothing in this class checks
    ''' what is assigned.
    ''' </summary>
    Public Const KEYMODE_NONE As String = "None"
    Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
    Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
    Public Const KEYMODE_VENDOR As String = "Vendor"
    Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
    Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
    Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
    Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

    ' ボタン押下時はON/OFFで表示
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"


    Private myDeviceNameAddrSetting As New Parameter.CDeviceNameAddrSetting
    Public Property DeviceNameAddrSetting() As Parameter.CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal value As Parameter.CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = value
        End Set
    End Property

    Private myKeyMode As String = ""
    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal value As String)
            myKeyMode = value
        End Set
    End Property

    Private myIntegrationManagementAuth As String = COMMON_OFF
    Public Property IntegrationManagementAuth() As String
        Get
            Return myIntegrationManagementAuth
        End Get
        Set(ByVal value As String)
            myIntegrationManagementAuth = value
        End Set
    End Property

    ''' <summary>
    ''' DeviceNameAddrSetting must be non-Nothing here and in Equals, since both call into it.
    ''' </summary>
    Public Function Copy() As CSystemPermanentSetting
        Dim retObj As New CSystemPermanentSetting
        With retObj
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
            .KeyMode = Me.KeyMode
            .IntegrationManagementAuth = Me.IntegrationManagementAuth
        End With
        Return retObj
    End Function


    ''' <summary>
    ''' Overload taking CSystemPermanentSetting, not an override of Object.Equals. objInfo, KeyMode
    ''' and IntegrationManagementAuth must be non-Nothing, and the string checks are ordinal and
    ''' case-sensitive.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
        With objInfo
            If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
            If Not Me.KeyMode.Equals(.KeyMode) Then Return False
            If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
            Return True
        End With
    End Function

    ''' <summary>
    ''' The getter stores COMMON_OFF into a Nothing or zero-length field before comparing, so
    ''' reading it can change what Equals sees. Only exact COMMON_ON reads as True.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property IsIntegrationManagementAuth() As Boolean
        Get
            If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                myIntegrationManagementAuth = COMMON_OFF
            End If

            If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
        Set(ByVal value As Boolean)
            If value Then
                myIntegrationManagementAuth = COMMON_ON
            Else
                myIntegrationManagementAuth = COMMON_OFF
            End If
        End Set
    End Property

End Class
End Namespace
