' Holds the SMTP receive setting as an On/Off text flag together with a list of domain filter
' entries. It offers a deep copy, a field comparison and a Boolean view of the flag. The list is
' handled only through its own Copy and Equals, so those methods decide how domain entries are
' duplicated and matched. IsEnable is hidden from XML serialization, so the Enable string is the
' form that gets stored.
Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(SMTP Receive)
    ''' </summary>
    <XmlTypeAttribute([Namespace]:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpDomain
#Region "Field"
        Private myEnable As String
        Private myDomainInfoList As CMailReceiveSmtpDomainInfoList
#End Region

#Region "Enum"
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:SMTP Receive
        '備考:String
        '     DOMの値:Enable
        '-----------------------------------------------------------------------
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPドメインフィルタの設定
        '備考:CMailReceiveSmtpDomainInfoList
        '     DOMの値:DomainInfoList
        '-----------------------------------------------------------------------
        Public Property DomainInfoList() As CMailReceiveSmtpDomainInfoList
            Get
                Return Me.myDomainInfoList
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainInfoList)
                Me.myDomainInfoList = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Starts as Off with an empty list, so Equals and Copy can dereference both fields on
            ' a new instance.
            Me.myEnable = "Off"
            Me.myDomainInfoList = New CMailReceiveSmtpDomainInfoList
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomain) As Boolean
            With objInfo
                ' The comparison stops at the first differing part. objInfo must not be Nothing,
                ' because the With block reads its members directly.
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.DomainInfoList.Equals(.DomainInfoList) = False Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceiveSmtpDomain型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpDomain
            Dim cDomain As New CMailReceiveSmtpDomain
            With cDomain
                .Enable = Me.Enable
                ' The list goes through its own Copy rather than handing the same reference to the
                ' new instance.
                .DomainInfoList = Me.DomainInfoList.Copy
            End With
            Return cDomain
        End Function
        '-----------------------------------------------------------------------
        '機能:SMTP Receive
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Any value other than exactly "Off" reads as enabled. This differs from
                ' CMailReceivePrint, which needs exactly "On": a stored "Yes" gives True here but
                ' False there.
                If Me.myEnable = "Off" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so assigning IsEnable replaces whatever
                ' text Enable held with one of those two values.
                If Value = True Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = "Off"
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
