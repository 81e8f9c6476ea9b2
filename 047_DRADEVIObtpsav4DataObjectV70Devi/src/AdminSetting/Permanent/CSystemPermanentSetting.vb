' Holds permanent system settings: a nested CDeviceNameAddrSetting object, a key mode kept as
' text, and an On/Off integration management flag whose Boolean view is excluded from XML
' serialization. Copy and the Equals overload cover these three members. Equals reads the Boolean
' view on both objects, which turns an empty flag into "Off" before the texts are compared.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
    Public Class CSystemPermanentSetting
        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting
        Private myKeyMode As String

        Private myIntegrationManagementAuth As String

        ''' <summary>
        ''' KeyMode accepts any text. The constructor starts it as an empty string, which matches
        ''' none of these constants.
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        Public Property DeviceNameAddrSetting As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal Value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = Value
            End Set
        End Property

        Public Property KeyMode As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

        Public Property IntegrationManagementAuth As String
            Get
                Return myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                myIntegrationManagementAuth = value
            End Set
        End Property

        ''' <summary>
        ''' DeviceNameAddrSetting must stay non-null, because Copy and Equals call members on it
        ''' directly.
        ''' </summary>
        Public Sub New()
            myDeviceNameAddrSetting = New CDeviceNameAddrSetting
            myKeyMode = String.Empty
            myIntegrationManagementAuth = COMMON_OFF
        End Sub

        Public Function Copy() As CSystemPermanentSetting
            Dim objResult As New CSystemPermanentSetting With {
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy(),
                .KeyMode = Me.KeyMode,
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            }
            Return objResult
        End Function

        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            With objInfo
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then : Return False : End If
                ' KeyMode is compared ordinally and case-sensitively, and the call throws if this
                ' instance's KeyMode is Nothing.
                If Not Me.KeyMode.Equals(.KeyMode) Then : Return False : End If
                ' Reading IsIntegrationManagementAuth on both sides first turns a null or empty
                ' value into "Off" in each object, so Me.IntegrationManagementAuth is never
                ' Nothing when Equals is called on it. For example, "" against "Off" gives False =
                ' False, then "Off".Equals("Off"), so the two count as equal.
                If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then : Return False : End If
            End With
            Return True
        End Function

        <XmlIgnore()>
        Public Property IsIntegrationManagementAuth As Boolean
            Get
                ' Only the exact text "On" reads True. Any other non-empty text reads False and is
                ' kept unchanged.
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
