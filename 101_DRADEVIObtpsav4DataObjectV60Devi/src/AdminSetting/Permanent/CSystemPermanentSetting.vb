' Holds the system-wide permanent settings: a nested CDeviceNameAddrSetting, a KeyMode string and
' an On/Off IntegrationManagementAuth string. The constructor sets defaults, Copy rebuilds all
' three values, and Equals compares them, checking the IsIntegrationManagementAuth view first so
' that its normalizing getter runs on both instances before the raw strings are compared.
#Region " Option Definitions "

Option Explicit On
Option Strict On

#End Region

#Region " Imports Definitions "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminSetting.Permanent.Parameter
#End Region

Namespace AdminSetting.Permanent
    Public Class CSystemPermanentSetting
#Region "Member Variables"
        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting
        Private myKeyMode As String
        Private myIntegrationManagementAuth As String
#End Region

#Region "Constant"
        ''' <summary>
        ''' Expected KeyMode values; the constructor default is an empty string rather than
        ''' KEYMODE_NONE, and nothing here checks KeyMode against this list.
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

#End Region

#Region "Properties"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' RG-0392
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' RG-0501
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(value As String)
                myKeyMode = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' RG-4616
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Property IntegrationManagementAuth() As String
            Get
                Return myIntegrationManagementAuth
            End Get
            Set(value As String)
                myIntegrationManagementAuth = value
            End Set
        End Property

#End Region

#Region "Constructor"
        Public Sub New()
            ' Every field gets a non-Nothing value, so Equals on a fresh instance meets no Nothing
            ' string; IntegrationManagementAuth starts at "Off".
            myDeviceNameAddrSetting = New CDeviceNameAddrSetting()
            myKeyMode = ""
            myIntegrationManagementAuth = COMMON_OFF
        End Sub
#End Region

#Region "Public Method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy this instance of <see cref="CSystemPermanentSetting"></see> 
        ''' to a new instance of <see cref="CSystemPermanentSetting"></see> .
        ''' </summary>
        ''' <returns>The cloned <see cref="CSystemPermanentSetting">
        ''' </see> object</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CSystemPermanentSetting
            Dim objCSystemPermanentSetting As New CSystemPermanentSetting()
            With objCSystemPermanentSetting
                ' The nested object goes through its own Copy, which throws NullReferenceException
                ' if DeviceNameAddrSetting has been set to Nothing.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy()
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With

            Return objCSystemPermanentSetting
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals a instance of <see cref="CSystemPermanentSetting"></see>
        ''' to another the instance of <see cref="CSystemPermanentSetting"></see> 
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns>True if equals, otherwise false</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' objInfo must not be Nothing; comparisons stop at the first mismatch.
            With objInfo
                If Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) = False Then
                    Return False
                End If

                ' Ordinal string comparison, so "" and "None" count as different key modes here.
                If Me.KeyMode.Equals(.KeyMode) = False Then
                    Return False
                End If

                ' OrElse evaluates the Boolean views first, and each getter rewrites an empty or
                ' Nothing field to "Off", so the string test that follows sees normalized text on
                ' both sides. Example: this instance holds "" and the other "Off"; both views
                ' return False, this field becomes "Off", the string test matches, and the pair
                ' counts as equal. With the operands swapped, "" would be compared with "Off"
                ' first and the method would return False.
                If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region

#Region "Public Properties"

        <XmlIgnore()>
        Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' Normalization that changes the instance on read; Equals relies on it, and it
                ' also changes what Copy and serialization see afterwards.
                If (String.IsNullOrEmpty(Me.myIntegrationManagementAuth)) Then
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If

                ' Only exact "On" reads as True; other non-empty text reads as False and is left
                ' unchanged.
                If Me.myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value Then
                    Me.myIntegrationManagementAuth = COMMON_ON
                Else
                    Me.myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
