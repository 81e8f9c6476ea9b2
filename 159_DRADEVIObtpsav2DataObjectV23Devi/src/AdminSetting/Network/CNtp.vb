' Keeps three string settings for XML serialization: an enable flag, a server address and a port.
' IsEnable is a Boolean view of the flag that XmlSerializer skips. Copy shares the immutable
' strings in a new instance, and Equals compares them ordinally in the same order.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>
    ''' Ntp を表すクラス（「管理設定-ネットワークI/F設定-Ntp設定」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class CNtp

        Private myEnable As String = "False"
        Private myServerAddress As String = ""
        ''' <summary>
        ''' The port is kept as text and never parsed here, so "123" and "0123" are different values
        ''' to Equals.
        ''' </summary>
        Private myPortNo As String = ""

#Region " プロパティ "

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

#End Region

#Region " コンストラクタ "

        Public Sub New()
        End Sub

#End Region

#Region " 機能 "

        Public Function Copy() As CNtp
            Dim result As New CNtp
            With result
                .Enable = Me.Enable
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
            End With
            Return result
        End Function

        ''' <summary>
        ''' Returns False at the first differing field. A Nothing objInfo or a Nothing field on this
        ''' instance throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNtp) As Boolean
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' The getter throws InvalidCastException if Enable holds text other than a Boolean word or
        ''' a number. The setter writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

#End Region

    End Class

End Namespace
