Option Explicit On 

Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
''' <summary>
''' ProxyèÓïÒ
''' </summary>
    <XmlTypeAttribute(TypeName:="Proxy")> _
    Public Class CFtpClientProxy

        'ÉvÉçÉpÉeÉB
        Private myServerAddress As String = String.Empty  'ProxyÉTÅ[ÉoÅ[ÉAÉhÉåÉXê›íË
        ''' <summary>
        ''' ServerAddress and PortNo start empty. PortNo is kept as text and is not parsed or
        ''' range-checked here.
        ''' </summary>
        Private myPortNo As String = String.Empty         'ProxyÉ|Å[ÉgNoê›íË

        ''' <summary>ProxyÉTÅ[ÉoÅ[ÉAÉhÉåÉXê›íË</summary>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        ''' <summary>ProxyÉ|Å[ÉgNoê›íË</summary>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' ÉRÉìÉXÉgÉâÉNÉ^
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' ÉfÅ[É^ÉRÉsÅ[
        ''' </summary>
        ''' <returns>ÉRÉsÅ[Ç≥ÇÍÇΩÉIÉuÉWÉFÉNÉgÇï‘Ç∑</returns>
        Public Function Copy() As CFtpClientProxy
            Dim objInfo As New CFtpClientProxy

            With objInfo
                .ServerAddress = ServerAddress
                .PortNo = PortNo
            End With

            Return objInfo

        End Function

        ''' <summary>ÉfÅ[É^ÇÃîÕàÕÇìØàÍÇ∆ÇÍÇÈÇ©</summary>
        ''' <returns>ìØàÍÇ‚ÇÈÇ»ÇÁ True</returns>
        Public Function Equals(ByVal objInfo As CFtpClientProxy) As Boolean

            ' objInfo must not be Nothing, and no field on either side may be Nothing. The CType
            ' is to the type objInfo already has. Comparison is ordinal, so addresses that differ
            ' only in letter case are unequal.
            With CType(objInfo, CFtpClientProxy)
                If ServerAddress.Equals(.ServerAddress) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
            End With

            Return True
        End Function

    End Class


End Namespace
