' Holds device-wide permanent settings: a nested device name/address object, a KeyMode text and an
' On/Off integration management authorization text. The constructor gives each field a non-Nothing
' value. Copy duplicates the nested object through its own Copy, and Equals compares the three
' fields in order, stopping at the first difference. IsIntegrationManagementAuth is an XmlIgnore
' Boolean view over the On/Off text, so XmlSerializer sees only the text form.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

    '************************************************************
    '* Project Name   : System/DataObject
    '*
    '* Class Name     : CSystemPermanentSetting
    '* 
    '* Create Date    : 2011/08/12
    '* 
    '* Desctiption    : CSystemPermanentSettingƒNƒ‰ƒX
    '************************************************************
    Public Class CSystemPermanentSetting

#Region "Constant"
        ''' <summary>
        ''' KeyMode ‚Å‚ÌƒLLˆ—ŒˆÏ‚M’l
        ''' </summary>
        Public Const KEYMODE_NONE As String = "None"
        ''' <summary>
        ''' Nothing in this class checks KeyMode against these KEYMODE_ texts; the KeyMode setter
        ''' stores any string.
        ''' </summary>
        Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"
        Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"
        Public Const KEYMODE_VENDOR As String = "Vendor"
        Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"
        Public Const KEYMODE_VENDOR_KM As String = "VendorKM"
        ''Page access
        Public Const KEYMODE_PAGEACCESS As String = "PageAccess"
        Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

        ''' <summary>
        ''' C“I‚ÌİŒvİ’èƒIƒ“
        ''' </summary>
        Public Const COMMON_ON As String = "On"

        ''' <summary>
        ''' C“I‚ÌİŒvİ’èƒIƒt
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Variable"

        ''' <summary>
        ''' ‹@íî•ñ
        ''' </summary>
        Private myDeviceNameAddrSetting As CDeviceNameAddrSetting

        ''' <summary>
        ''' KeyMode
        ''' </summary>
        Private myKeyMode As String

        ''' <summary>
        ''' Integration Management Auth
        ''' </summary>
        Private myIntegrationManagementAuth As String

#End Region

#Region "Property"

        ''' <summary>
        ''' ‹@íî•ñ
        ''' </summary>
        Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
            Get
                Return myDeviceNameAddrSetting
            End Get
            Set(ByVal value As CDeviceNameAddrSetting)
                myDeviceNameAddrSetting = value
            End Set
        End Property
        ''' <summary>
        ''' KeyMode 
        ''' </summary>
        Public Property KeyMode() As String
            Get
                Return myKeyMode
            End Get
            Set(ByVal value As String)
                myKeyMode = value
            End Set
        End Property

        ''' <summary>
        ''' Integration Management Auth
        ''' </summary>
        Public Property IntegrationManagementAuth() As String
            Get
                Return myIntegrationManagementAuth
            End Get
            Set(ByVal value As String)
                myIntegrationManagementAuth = value
            End Set
        End Property
#End Region

#Region "Constructor"

        Public Sub New()
            ' Created here so that Copy and Equals can call into it without a null check.
            Me.myDeviceNameAddrSetting = New CDeviceNameAddrSetting
            ' KeyMode starts as "", which matches none of the KEYMODE_ constants, including
            ' KEYMODE_NONE ("None").
            Me.myKeyMode = ""
            Me.myIntegrationManagementAuth = COMMON_OFF
        End Sub

#End Region

#Region "Function"
        ''' <summary>
        ''' ƒCƒ“ƒ^[ƒtƒFƒCƒXŒà’èƒAƒNƒZƒXİ’è‚ÌƒNƒ‰ƒX‚ğƒRƒs[‚µA•Ô‚·
        ''' </summary>
        ''' <returns>ƒCƒ“ƒ^[ƒtƒFƒCƒXŒà’èƒAƒNƒZƒXİ’èƒNƒ‰ƒX</returns>
        Public Function Copy() As CSystemPermanentSetting
            Dim objDefaultSetting As New CSystemPermanentSetting
            With objDefaultSetting
                ' The nested object is copied through its own Copy, so the copy does not share it
                ' with this instance; the two texts are immutable and can be shared.
                .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
                .KeyMode = Me.KeyMode
                .IntegrationManagementAuth = Me.IntegrationManagementAuth
            End With
            Return objDefaultSetting
        End Function

        ''' <summary>
        ''' İ’èî•ñ‚Æˆø”‚Ìİ’èî•ñ‚ğ”äŠr‚·‚éB
        ''' </summary>
        ''' <param name="objInfo">”äŠr‘ÎÛ‚ÌİŒvî•ñ</param>
        ''' <returns>True=‘S€–Ú“™ˆê/False=‚P€–Ú‚Å‚à•s“™ˆê</returns>
        Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean
            ' This is an overload for CSystemPermanentSetting, not an override of Object.Equals.
            ' objInfo must not be Nothing, or the first comparison throws NullReferenceException.
            Dim sys As CSystemPermanentSetting = objInfo
            If Not DeviceNameAddrSetting.Equals(sys.DeviceNameAddrSetting) Then
                Return False
            End If
            ' Ordinal, case-sensitive text comparison, so "keycounter" and "KeyCounter" differ.
            If Not KeyMode.Equals(sys.KeyMode) Then
                Return False
            End If
            If Not IntegrationManagementAuth.Equals(sys.IntegrationManagementAuth) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Integration Management Auth
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsIntegrationManagementAuth() As Boolean
            Get
                ' Reading rewrites a Nothing or empty field to "Off", so the serialized text and
                ' Equals can change after this getter runs. Only exactly "On" reads True.
                If String.IsNullOrEmpty(myIntegrationManagementAuth) Then
                    myIntegrationManagementAuth = COMMON_OFF
                End If
                If myIntegrationManagementAuth.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so a value set here reads back unchanged.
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
