' Groups the general TCP/IP settings, an enable flag plus nested address and DNS objects, for XML
' serialization. Copy duplicates the nested objects through their own Copy. Equals checks the flag
' text first and then delegates to the nested Equals methods.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObject.Device.AdminSetting.Network")> _
    Public Class CTcpipGeneral

#Region " Field Section "
        Private myEnable As String = "False"
        ''' <summary>
        ''' Created eagerly so Copy and Equals can call into these on a fresh instance.
        ''' </summary>
        Private myAddress As New Parameter.CTCPAddress
        Private myDns As New Parameter.CDns
#End Region

#Region " Property Section "
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Address() As Parameter.CTCPAddress
            Get
                Return Me.myAddress
            End Get
            Set(ByVal Value As Parameter.CTCPAddress)
                Me.myAddress = Value
            End Set
        End Property
        Public Property Dns() As Parameter.CDns
            Get
                Return myDns
            End Get
            Set(ByVal Value As Parameter.CDns)
                myDns = Value
            End Set
        End Property
#End Region

#Region " Constructor Section "
        Public Sub New()

        End Sub
#End Region

#Region " Method Section "
        Public Function Copy() As CTcpipGeneral
            Dim objNew As New CTcpipGeneral
            With objNew
                .Enable = Me.Enable
                .Address = Me.Address.Copy()
                .Dns = Me.Dns.Copy()
            End With
            Return objNew
        End Function
        ''' <summary>
        ''' objInfo must not be Nothing; the Enable comparison is ordinal, so "false" and "False"
        ''' differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTcpipGeneral) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                ElseIf Not Me.Address.Equals(.Address) Then
                    Return False
                ElseIf Not Me.Dns.Equals(.Dns) Then
                    Return False
                End If
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
