' Holds the general TCP/IP settings: an enable flag, the IPv4 address, DNS, the IPv6 flag and
' address, and IPsec settings, each nested part created per instance by its initializer. Copy
' takes every nested part through its own Copy, and Equals compares the six properties in order.
' IsIpv6Enable, hidden from XML, is the Boolean view of Ipv6Enable and uses the class's "On"/"Off"
' constants, while Enable keeps "True"/"False" text.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <Xml.Serialization.XmlType(TypeName:="TcpipGeneral")>
    Public Class CTcpipGeneral
#Region " 定数定義 "
        Private Const Ipv6Enable_On As String = "On"
        Private Const Ipv6Enable_Off As String = "Off"
#End Region

#Region " プロパティ "
        ''' <summary> TCP/IPの有効/無効 </summary>
        Public Property Enable As String = "False"

        '' <summary> IPアドレス </summary>
        Public Property Address As Parameter.CTCPAddress = New Parameter.CTCPAddress

        '' <summary> DNSアドレス </summary>
        Public Property Dns As Parameter.CDns = New Parameter.CDns

        ''' <summary>
        ''' Defaults to "On", so IPv6 reads as enabled on a new object even though Enable starts as
        ''' "False".
        ''' </summary>
        Private myIpv6Enable As String = Ipv6Enable_On

        ''' <summary>IPv6機能の有効/無効</summary>
        Public Property Ipv6Enable As String
            Get
                Return myIpv6Enable
            End Get
            Set(value As String)
                myIpv6Enable = value
            End Set
        End Property

        ''' <summary>IPv6 アドレス</summary>
        Public Property Ipv6Address As Parameter.CIpv6Address = New Parameter.CIpv6Address

        '' <summary> IPsec 設定 </summary>
        Public Property Ipsec As Parameter.CIpsec = New Parameter.CIpsec

#End Region

#Region " メソッド(Copy,Equals) "
        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CTcpipGeneral
            ' Each nested part receives its own Copy result; the two flags are strings and are
            ' assigned directly.
            Dim objClone As New CTcpipGeneral()
            With objClone
                .Enable = Enable
                .Address = Address.Copy
                .Dns = Dns.Copy
                .Ipv6Enable = Ipv6Enable
                .Ipv6Address = Ipv6Address.Copy
                .Ipsec = Ipsec.Copy
            End With
            Return objClone
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(objInfo As CTcpipGeneral) As Boolean
            ' Nested parts are compared through their own Equals, and a Nothing argument throws
            ' NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.Address.Equals(.Address) Then Return False
                If Not Me.Dns.Equals(.Dns) Then Return False
                If Not Me.Ipv6Enable.Equals(.Ipv6Enable) Then Return False
                If Not Me.Ipv6Address.Equals(.Ipv6Address) Then Return False
                If Not Me.Ipsec.Equals(.Ipsec) Then Return False
            End With

            Return True
        End Function
#End Region

#Region " プロパティ(Is,IsNot) "

        <Xml.Serialization.XmlIgnore()>
        Public Property IsIpv6Enable() As Boolean
            Get
                ' Only the exact text "On" reads as True; "Off", "", Nothing and text such as
                ' "True" read as False. A set always leaves "On" or "Off".
                If myIpv6Enable = Ipv6Enable_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(value As Boolean)
                If value = True Then
                    myIpv6Enable = Ipv6Enable_On
                Else
                    myIpv6Enable = Ipv6Enable_Off
                End If
            End Set
        End Property
#End Region
    End Class

End Namespace
