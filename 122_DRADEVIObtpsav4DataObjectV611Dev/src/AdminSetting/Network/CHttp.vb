' Holds HTTP settings as an Enable string plus two nested objects, a port list and a WebDAV server
' setting, serialized under the type name Http. The Imports line lets those two types be named
' without their namespace. The constructor creates both nested objects, Copy clones each through
' its own Copy, and Equals compares the three properties in order.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Httpコントロールハンドル
    ''' </summary>
    <Xml.Serialization.XmlType(TypeName:="Http")> _
    Public Class CHttp

#Region "Public Property"

        ''' <summary>
        ''' Text with a default of "False". This class has no Boolean wrapper, so the value is only
        ''' stored and compared as a string.
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Httpの設定
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Must stay non-null for Copy and Equals.
        ''' </summary>
        Private myPortList As CPortList
        ''' <summary>
        ''' PortList
        ''' </summary>
        Public Property PortList() As CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal Value As CPortList)
                myPortList = Value
            End Set
        End Property

        ''' <summary>
        ''' Created per instance and cloned in Copy.
        ''' </summary>
        Private myWebDavServerSetting As CWebDavServerSetting
        ''' <summary>
        ''' WebDAVサーバー設定コントロールハンドル
        ''' </summary>
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal Value As CWebDavServerSetting)
                myWebDavServerSetting = Value
            End Set
        End Property

#End Region

#Region "Public function"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Fresh nested objects per instance, so new objects share none.
            myEnable = "False"
            myPortList = New CPortList
            myWebDavServerSetting = New CWebDavServerSetting
        End Sub

        ''' <summary>
        ''' コピー
        ''' </summary>
        Public Function Copy() As CHttp
            Copy = New CHttp
            With Copy
                .Enable = Me.Enable
                ' Both nested objects are cloned rather than shared.
                .PortList = Me.PortList.Copy
                .WebDavServerSetting = Me.WebDavServerSetting.Copy
            End With
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較元</param>
        Public Overloads Function Equals(ByVal objInfo As CHttp) As Boolean
            ' objInfo must not be Nothing. Enable is compared ordinally, and the nested objects
            ' use their own Equals.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.PortList.Equals(.PortList) = False Then Return False
                If Me.WebDavServerSetting.Equals(.WebDavServerSetting) = False Then Return False
            End With
            ' True only when all three properties matched.
            Return True
        End Function

#End Region

    End Class

End Namespace
