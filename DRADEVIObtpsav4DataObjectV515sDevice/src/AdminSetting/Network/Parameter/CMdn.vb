Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailSend
    '''Parameterの定義(Mdn)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="Mdn")> _
    Public Class CMdn
#Region "Field"
        '''<summary>MDN返送の設定</summary>
        Private myEnable As String
        '''<summary>MDNの返信先</summary>
        Private myMdnTo As String

#End Region

#Region "Property"
        '-----------------------------------------------------------------------
        '機能:メール送信時に使用するかどうか
        '備考:String型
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
        '機能:MDNの返信先
        '備考:String型
        '-----------------------------------------------------------------------
        Public Property MdnTo() As String
            Get
                Return Me.myMdnTo
            End Get
            Set(ByVal Value As String)
                Me.myMdnTo = Value
            End Set
        End Property
#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Enable uses "True"/"False" text here, not "On"/"Off", and callers must write the
            ' same spelling for Equals to match. MdnTo starts empty, not Nothing, so Equals can
            ' call on it.
            Me.myEnable = "False"
            Me.myMdnTo = ""
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMdn型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMdn
            ' Both fields are immutable strings, so the copy is independent of this instance.
            Dim _cMdn As New CMdn
            With _cMdn
                .Enable = Me.Enable
                .MdnTo = Me.MdnTo
            End With
            Return _cMdn
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMdn) As Boolean
            ' objInfo and both fields must be non-Nothing. The comparison is ordinal, so "False"
            ' and "false" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.MdnTo.Equals(.MdnTo) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace
