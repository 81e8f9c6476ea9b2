Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(SmtpDomainInfo)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="DomainInfo")> _
    Public Class CMailReceiveSmtpDomainInfo
#Region "Field"
        '''<summary>インデックス番号</summary>
        Private myIndex As String
        '''<summary>入力設定</summary>
        Private myEntry As String
        '''<summary>ドメイン名、またはIP Address</summary>
        Private myDomain As String

#End Region

#Region "Enum"
#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:インデックス番号
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal Value As String)
                Me.myIndex = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:入力設定
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal Value As String)
                Me.myEntry = Value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:ドメイン名、またはIP Address
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property Domain() As String
            Get
                Return Me.myDomain
            End Get
            Set(ByVal Value As String)
                Me.myDomain = Value
            End Set
        End Property

#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Entry starts as "False" so IsEntry reads False instead of throwing on empty text.
            ' Index and Domain start empty, not Nothing.
            myIndex = ""
            myEntry = Boolean.FalseString
            myDomain = ""
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceiveSmtpDomainInfo型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpDomainInfo
            ' All three fields are immutable strings, so the copy is independent of this entry.
            Dim _cSmtpDomainInfo As New CMailReceiveSmtpDomainInfo
            With _cSmtpDomainInfo
                .Index = Me.Index
                .Entry = Me.Entry
                .Domain = Me.Domain
            End With
            Return _cSmtpDomainInfo
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainInfo) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. Domain compares ordinally, so names that differ
                ' only in letter case count as different.
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.Domain.Equals(.Domain) Then Return False
            End With
            Return True
        End Function
        '-----------------------------------------------------------------------
        '機能:入力設定
        '備考:Boolen型としてのプロパティ
        '-----------------------------------------------------------------------
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEntry() As Boolean
            Get
                ' CBool accepts "True"/"False" and numeric text, where "0" is False. Other text,
                ' including "", throws InvalidCastException.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is stored as "True" or "False" text, which CBool reads back
                ' unchanged.
                Me.myEntry = Value
            End Set
        End Property

#End Region

    End Class
End Namespace
