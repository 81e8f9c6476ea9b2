' Holds the HTTP server settings: an enable flag kept as text, a nested CPortList and a nested
' CWebDavServerSetting. Copy and Equals hand both nested objects to their own Copy and Equals, so
' a clone shares neither of them with this instance.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

#Region "CHttp (Http)"
    ''' <summary>
    ''' ネットワーク-Protocol(Server)-HTTP/HTTPS設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="Http")> _
    Public Class CHttp

        ''' <summary>
        ''' Nested objects are created here so Copy and Equals can call into them on a new instance.
        ''' Setting either property to Nothing makes both methods throw.
        ''' </summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnable = "False"                   'Enable/Disable
            Me.myPortList = New CPortList
            Me.myWebDavServerSetting = New CWebDavServerSetting
        End Sub

        Private myEnable As String                   'HTTPサーバー利用可否(Enable/Disable)
        Private myPortList As CPortList              'ポート設定
        Private myWebDavServerSetting As CWebDavServerSetting      'Webdavサーバー設定

        ''' <summary>
        ''' HTTPサーバー利用可否(Enable/Disable)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' ポート設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property PortList() As CPortList
            Get
                Return Me.myPortList
            End Get
            Set(ByVal value As CPortList)
                Me.myPortList = value
            End Set
        End Property

        ''' <summary>
        ''' Webdavサーバー設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property WebDavServerSetting() As CWebDavServerSetting
            Get
                Return Me.myWebDavServerSetting
            End Get
            Set(ByVal value As CWebDavServerSetting)
                Me.myWebDavServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHttp
            Dim cloneInfo As New CHttp
            With cloneInfo
                .Enable = Me.Enable
                ' Visual Basic allows Copy to be called without parentheses; this is the same call
                ' as PortList.Copy().
                .PortList = Me.PortList.Copy
                .WebDavServerSetting = Me.WebDavServerSetting.Copy()
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean
            With objInfo
                ' Ordinal and case-sensitive, so "False" and "false" differ. objInfo must not be
                ' Nothing.
                If Not (Me.Enable.Equals(.Enable)) Then Return (False)
                If Not (Me.PortList.Equals(.PortList)) Then Return (False)
                ' Runs only after the flag and the port list matched. What counts as equal here is
                ' decided by CWebDavServerSetting.Equals.
                If Not (Me.WebDavServerSetting.Equals(.WebDavServerSetting)) Then Return (False)
            End With
            Return True
        End Function

    End Class

#End Region
End Namespace
