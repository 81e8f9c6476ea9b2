' Holds the common device-administrator settings: a nested device name and address object, a key
' mode held as text, and an integration management authentication flag. The constructor fills all
' three fields, so Copy and Equals can dereference them. Copy duplicates the nested object through
' its own Copy. Equals compares member by member. IsIntegrationManagementAuth gives a Boolean view
' of the "On"/"Off" text, is hidden from XML serialization, and writes "Off" back into an empty
' field when read.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>DataObject
'''  機器管理者 共通情報</summary>
'''<remarks></remarks>
  Public Class CSystemPermanentSetting
#Region "Constants"

    ''' <summary>
    ''' Text values for KeyMode; the constructor starts KeyMode at "", which is not KEYMODE_NONE or
    ''' any other value here.
    ''' </summary>
    Public Const KEYMODE_NONE As String = "None"

    Public Const KEYMODE_KEY_COUNTER As String = "KeyCounter"

    Public Const KEYMODE_ADMIN_MACHINE As String = "AdminMachine"

    Public Const KEYMODE_VENDOR As String = "Vendor"

    Public Const KEYMODE_ADMIN_MACHINE_KM As String = "AdminMachineKM"

    Public Const KEYMODE_VENDOR_KM As String = "VendorKM"

    Public Const KEYMODE_PAGEACCESS As String = "PageAccess"

    Public Const KEYMODE_KEY_COUNTER_IFVENDOR As String = "KeyCounterIFVendor"

    ''' <summary>ON</summary>
    Public Const COMMON_ON As String = "On"
    ''' <summary>OFF</summary>
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "Field"
    ''' <summary>装置名称和住所及び国情報</summary>
    Private myDeviceNameAddrSetting As CDeviceNameAddrSetting
    ''' <summary>操作方法</summary>
    Private myKeyMode As String

    ''' <summary>統合管理者認証設定</summary>
    Private myIntegrationManagementAuth As String


#End Region

#Region "Property"

    ''' <summary>装置名称和住所及び国情報</summary>
    Public Property DeviceNameAddrSetting() As CDeviceNameAddrSetting
        Get
            Return myDeviceNameAddrSetting
        End Get
        Set(ByVal value As CDeviceNameAddrSetting)
            myDeviceNameAddrSetting = value
        End Set
    End Property
    ''' <summary>共通情報</summary>
    Public Property KeyMode() As String
        Get
            Return myKeyMode
        End Get
        Set(ByVal value As String)
            myKeyMode = value
        End Set
    End Property

    ''' <summary>
    ''' Holds "On" or "Off" text; the Boolean view below reads only the exact text "On" as True.
    ''' </summary>
    Public Property IntegrationManagementAuth() As String
        Get
            Return myIntegrationManagementAuth
        End Get
        Set(ByVal value As String)
            myIntegrationManagementAuth = value
        End Set
    End Property


    ''' <summary>V50 メンテナンスリリース 統合管理者認証設定 有無（Bool）</summary>
    <XmlIgnore()> _
    Public Property IsIntegrationManagementAuth() As Boolean
        Get
            ' Reading has a side effect: empty or Nothing text is replaced by "Off", so Equals
            ' afterwards compares "Off" rather than the original empty value.
            If String.IsNullOrEmpty(Me.myIntegrationManagementAuth) Then
                Me.myIntegrationManagementAuth = COMMON_OFF
            End If
            Return myIntegrationManagementAuth.Equals(COMMON_ON)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Me.myIntegrationManagementAuth = COMMON_ON
            Else
                Me.myIntegrationManagementAuth = COMMON_OFF
            End If
        End Set
    End Property
#End Region

#Region "Constructor"

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' All fields get non-Nothing values, which Copy and Equals need because they call members
        ' on each one.
        myDeviceNameAddrSetting = New CDeviceNameAddrSetting
        myKeyMode = ""
        myIntegrationManagementAuth = COMMON_OFF
    End Sub

#End Region

#Region "Methods"


    ''' <summary>
    ''' Strings are shared as they are, while DeviceNameAddrSetting goes through its own Copy and so
    ''' must not be Nothing.
    ''' </summary>
    Public Function Copy() As CSystemPermanentSetting

        Dim obj As New CSystemPermanentSetting
        With obj
            .DeviceNameAddrSetting = Me.DeviceNameAddrSetting.Copy
            .KeyMode = Me.KeyMode
            .IntegrationManagementAuth = Me.IntegrationManagementAuth
        End With

        Return obj

    End Function

    ''' <summary>
    ''' 同値判定を実施します。
    ''' </summary>
    ''' <param name="objInfo">比較対象のインスタンス</param>
    ''' <returns> 同じ内容を保持している場合にTrueを返します。</returns>
    '''<remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CSystemPermanentSetting) As Boolean

        ' A Nothing argument throws NullReferenceException; string members compare ordinally and
        ' case-sensitively, and the first difference returns False.
        With objInfo
            'Default
            If Not Me.DeviceNameAddrSetting.Equals(.DeviceNameAddrSetting) Then Return False
            If Not Me.KeyMode.Equals(.KeyMode) Then Return False
            If Not Me.IntegrationManagementAuth.Equals(.IntegrationManagementAuth) Then Return False
        End With
        Return True
    End Function

#End Region


End Class
End Namespace
