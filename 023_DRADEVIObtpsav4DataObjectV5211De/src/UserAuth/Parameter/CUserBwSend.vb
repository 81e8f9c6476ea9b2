' Holds a user's monochrome send switch, limit switch and limit as strings for XML. IsSend and
' IsLimitOn convert the two switches to and from Boolean. The constructor stores "False" for both
' switches and "" for the limit. SetDefault ends with the same text, because assigning Boolean
' False to a String yields "False". Copy and Equals cover all three strings.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

#Region "ユーザー毎のモノクロ送信設定情報"
    <XmlType(Namespace:="DataObjectV5211.Device.UserAuth.Parameter")> _
    Public Class CUserBwSend
        Private mySend As String ' 送信の有無を指定する。
        ' モノクロ送信の機能に対する制限の有無を指定する。
        Private myLimitOn As String
        ' ユーザー単位で積算できる色ごとの使用量の上限を指定する
        Private myLimit As String

        ' 送信の有無を指定する。
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property
        ' モノクロ送信の機能に対する制限の有無を指定する。
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property
        ' ユーザー単位で積算できる色ごとの使用量の上限を指定する
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

#Region "コンストラクタ"
        Public Sub New()
            mySend = "False" ' 送信の有無を指定する。
            ' モノクロ送信の機能に対する制限の有無を指定する。
            myLimitOn = "False"
            ' ユーザー単位で積算できる色ごとの使用量の上限を指定する
            myLimit = ""
        End Sub

#End Region

#Region "Copy"
        Public Function Copy() As CUserBwSend
            Dim objInfo As New CUserBwSend
            With objInfo
                .Send = Me.Send
                .LimitOn = Me.LimitOn
                .Limit = Me.Limit
            End With
            Return objInfo
        End Function

#End Region

#Region "Equals"
        ' objInfo と中身が等しければ True を返す
        Public Function Equals(ByVal objInfo As CUserBwSend) As Boolean
            With objInfo
                ' These comparisons are exact and case-sensitive, so "false" and "False" differ
                ' here even though IsSend reads both as False.
                If Not Me.Send.Equals(.Send) Then Return False
                If Not Me.LimitOn.Equals(.LimitOn) Then Return False
                If Not Me.Limit.Equals(.Limit) Then Return False
            End With
            Return True
        End Function

#End Region

#Region "Default"
        Public Sub SetDefault()
            ' 送信の有無を指定する。
            mySend = False
            ' モノクロ送信の機能に対する制限の有無を指定する。
            myLimitOn = False
            ' ユーザー単位で積算できる色ごとの使用量の上限を指定する
            myLimit = ""
        End Sub
#End Region

#Region "Tools"
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and numeric text, where non-zero
                ' means True. Other text, including "", raises InvalidCastException.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same spelling the constructor
                ' uses, so Equals matches values written either way.
                mySend = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                Return CBool(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CStr(Value)
            End Set
        End Property

#End Region

    End Class
#End Region
End Namespace
