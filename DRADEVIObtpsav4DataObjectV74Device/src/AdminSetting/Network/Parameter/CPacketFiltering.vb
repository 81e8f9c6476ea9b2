Option Strict On

Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' Packet filter setting of IP Filtering (CIPFiltering.PacketFiltering): the default policy
    ''' and the address ranges, as the device's Filtering/PacketFiltering message carries them.
    ''' </summary>
    <XmlType("PacketFiltering", Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CPacketFiltering

        ''' <summary>"On" and "Off", as in CIPFiltering.</summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>デフォルトポリシー</summary>
        ''' <remarks>On | Off</remarks>
        Private myDefaultPolicy As String = COMMON_OFF
        ''' <summary>アドレス範囲</summary>
        Private myAddressRangeList As New CAddressRangeCollection

        Public Property DefaultPolicy() As String
            Get
                Return myDefaultPolicy
            End Get
            Set(ByVal value As String)
                myDefaultPolicy = value
            End Set
        End Property

        ''' <remarks>
        ''' Written as AddressRangeList/AddressRange, as the device message names them; the item
        ''' types carry XML type names of their own (PacketFilterAddressRange...), apart from
        ''' CFilteringAddressRange's AddressRange of the admission lists.
        ''' </remarks>
        <XmlArrayItem("AddressRange")> _
        Public Property AddressRangeList() As CAddressRangeCollection
            Get
                Return myAddressRangeList
            End Get
            Set(ByVal value As CAddressRangeCollection)
                myAddressRangeList = value
            End Set
        End Property

        ''' <summary>デフォルトポリシー</summary>
        ''' <remarks>bool型; Nothing or empty reads as "Off", as CIPFiltering's flags do</remarks>
        <XmlIgnore()> _
        Public Property IsDefaultPolicyEnable() As Boolean
            Set(ByVal value As Boolean)
                If value Then
                    myDefaultPolicy = COMMON_ON
                Else
                    myDefaultPolicy = COMMON_OFF
                End If
            End Set
            Get
                If myDefaultPolicy Is Nothing OrElse myDefaultPolicy = String.Empty Then
                    myDefaultPolicy = COMMON_OFF
                End If
                Return myDefaultPolicy.Equals(COMMON_ON)
            End Get
        End Property

        Public Function Copy() As CPacketFiltering
            Dim objInfo As New CPacketFiltering()
            objInfo.DefaultPolicy = Me.DefaultPolicy
            objInfo.AddressRangeList = Me.AddressRangeList.Copy()
            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPacketFiltering) As Boolean
            If objInfo Is Nothing Then Return False
            If Not Me.IsDefaultPolicyEnable.Equals(objInfo.IsDefaultPolicyEnable) Then Return False
            Return Me.AddressRangeList.Equals(objInfo.AddressRangeList)
        End Function

    End Class

End Namespace
