''' <summary>
''' Holds one set of IPv4 settings (address, subnet, gateway and a boot protocol integer), each with
''' a public flag that marks it as changed. Every property setter stores the value and raises its
''' flag, even when the new value equals the old one. The constructor clears all four flags, and the
''' flags are public, so callers may also reset them directly. GetUpdateCount counts the raised
''' flags, from 0 to 4. For example, setting IP and then Gateway gives 2, and setting IP twice still
''' counts as 1.
''' </summary>
Public Class CIPSettingInfo
    Private m_IP As String
    Private m_Subnet As String
    Private m_Gateway As String
    Private m_BootProtocolEnable As Integer

    ' Flag indicate wether inforamtion update or not
    Public UpdateIP As Boolean
    Public UpdateSubnet As Boolean
    Public UpdateGateway As Boolean
    Public UpdateBootProtocolEnable As Boolean


    Sub New()
        UpdateIP = False
        UpdateSubnet = False
        UpdateGateway = False
        UpdateBootProtocolEnable = False
    End Sub

    Public Property IP() As String
        Get
            Return m_IP
        End Get
        Set(ByVal Value As String)
            m_IP = Value
            UpdateIP = True
        End Set
    End Property

    Public Property Subnet() As String
        Get
            Return m_Subnet
        End Get
        Set(ByVal value As String)
            m_Subnet = value
            UpdateSubnet = True
        End Set
    End Property

    Public Property Gateway() As String
        Get
            Return m_Gateway
        End Get
        Set(ByVal value As String)
            m_Gateway = value
            UpdateGateway = True
        End Set
    End Property

    Public Property BootProtocolEnable() As Integer
        Get
            Return m_BootProtocolEnable
        End Get
        Set(ByVal value As Integer)
            m_BootProtocolEnable = value
            UpdateBootProtocolEnable = True
        End Set
    End Property

    ''' <summary>
    ''' 現在の値が更新されているかどうか
    ''' </summary>
    Public Function GetUpdateCount() As Integer
        Dim ret As Integer = 0
        If UpdateBootProtocolEnable Then
            ret = ret + 1
        End If
        If UpdateGateway Then
            ret = ret + 1
        End If
        If UpdateIP Then
            ret = ret + 1
        End If
        If UpdateSubnet Then
            ret = ret + 1
        End If
        Return ret
    End Function
End Class
