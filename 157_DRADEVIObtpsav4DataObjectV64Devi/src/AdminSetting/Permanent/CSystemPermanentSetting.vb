' Holds a device's permanent system settings: a nested device name/address object, a key mode name
' and an On/Off integration management flag. Copy duplicates the nested object through its own
' Copy and shares the immutable strings. Equals compares the three values in turn. It reads
' IsIntegrationManagementAuth on both objects, which rewrites an empty flag to Off before the
' string comparison, so comparing can change both objects.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    Public Class CSystemPermanentSetting

#Region "Constants declaration"

        ''' <summary> KeyMode:]</summary>
        Public Const KEYMODE_NONE As String = "None"

        ''' <summary> KeyMode:]</summary>
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"

        ''' <summary> KeyMode:]</summary>
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"

        ''' <summary> KeyMode:]</summary>
        Public Const KEYMODE_VENDOR As String = "Vendor"

        ''' <summary> KeyMode:]</summary>
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"

        ''' <summary> KeyMode:]</summary>
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"

        ''' <summary>
        ''' Like the documented names above, these are plain text values for KeyMode; KeyMode itself
        ''' is never checked against any of them.
        ''' </summary>
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

        ''' <summary> On</summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary> Off</summary>
        Public Const COMMON_OFF As String = "Off"


#End Region

#Region "Member Variables"

        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting = New CDeviceNameAddrSetting
        ''' <summary>
        ''' Starts empty, which is not KEYMODE_NONE; Equals compares KeyMode as exact text, so empty
        ''' and None are different values.
        ''' </summary>
        Private myKeyMode As String = ""
        ''' <summary>
        ''' Starts as Off, so IsIntegrationManagementAuth reads False on a fresh instance without
        ''' rewriting anything.
        ''' </summary>
        Private myIntegrationManagementAuth As String = COMMON_OFF

#End Region

#Region "Constructor Method"

        ''' <summary>
        ''' A public parameterless constructor is what XmlSerializer uses when reading; the fields
        ''' take their defaults from the initializers.
        ''' </summary>
        Public Sub New()
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' DeviceNameAddrSetting
        ''' </summary>
        ''' <vesrion>1.2.0</vesrion>
        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return Me.myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                Me.myDeviceNameAddrSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Key Mode
        ''' </summary>
        Public Property KeyMode() As String
            Get
                Return Me.myKeyMode
            End Get
            Set(ByVal value As String)
                Me.myKeyMode = value
            End Set
        End Property

        ''' <summary>
        ''' IntegrationManagementAuth
        ''' </summary>
        ''' <vesrion>3.2.0</vesrion>
        Public Property IntegrationManagementAuth() As String
            Get
                Return Me.myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                Me.myIntegrationManagementAuth = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' clone
        ''' </summary>
        Public Function Copy() As CSystemPermanentSetting
            Dim objInfo As New CSystemPermanentSetting

            With objInfo
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' equals
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean

            ' objInfo and its fields must be non-null. The IsIntegrationManagementAuth check reads
            ' the getter on this object and then on objInfo, each rewriting empty to Off first. So
            ' empty against Off compares equal: both become Off, and the Booleans and the strings
            ' then match. Off against off gives equal Booleans but different strings, so the
            ' result is False.
            With objInfo
                'Device Name/Address
                If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
                'Key Mode
                If Not Me.KeyMode.Equals(.KeyMode) Then Return False
                'IntegrationManagementAuth
                If Me.IsIntegrationManagementAuth <> .IsIntegrationManagementAuth OrElse Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
            End With

            Return True
        End Function
        ''' <summary>
        ''' ICCard use/unuse
        ''' </summary>
        <XmlIgnore>
        Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' Rewrites Nothing or empty to Off on read, so this getter changes the object;
                ' only the exact text On gives True.
                If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                    myIntegrationManagementAuth = COMMON_OFF
                End If
                If myIntegrationManagementAuth.Equals(COMMON_ON) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always stores On or Off, so the field is never empty after a set.
                If Value = True Then
                    myIntegrationManagementAuth = COMMON_ON
                Else
                    myIntegrationManagementAuth = COMMON_OFF
                End If
            End Set
        End Property


#End Region

    End Class

End Namespace
