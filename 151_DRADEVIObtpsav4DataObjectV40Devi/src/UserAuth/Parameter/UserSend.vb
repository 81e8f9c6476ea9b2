' Per-user send permissions for monochrome sending (with an optional limit) and for color sending.
' Each switch is stored as text that the XmlIgnore Boolean properties convert with CBool and CStr,
' so serialization writes "True"/"False" strings. Copy, Equals and SetDefault give a value-style
' copy, a content comparison and a reset.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>白黒送信の許可設定</summary>
    <XmlType(Namespace:="DataObjectV40.Device.UserAuth.Parameter")> _
    Public Class CUserBwSend
        Private mySend As String
        Private myLimitOn As String
        Private myLimit As String

        ''' <summary>送信を許可するか否か</summary>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

        ''' <summary>上限を設定するか否か</summary>
        Public Property LimitOn() As String
            Get
                Return myLimitOn
            End Get
            Set(ByVal Value As String)
                myLimitOn = Value
            End Set
        End Property

        ''' <summary>上限値</summary>
        Public Property Limit() As String
            Get
                Return myLimit
            End Get
            Set(ByVal Value As String)
                myLimit = Value
            End Set
        End Property

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            ' The constructor and SetDefault agree, since CStr(False) is "False"; Limit starts
            ' blank and holds text that is never checked as a number.
            mySend = "False"
            myLimitOn = "False"
            myLimit = ""
        End Sub

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserBwSend
            ' Copies three immutable strings field by field.
            Dim objUserBwSend As New CUserBwSend()

            With objUserBwSend
                .Send = Send()
                .LimitOn = LimitOn()
                .Limit = Limit()
            End With

            Return objUserBwSend
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBwSend) As Boolean
            With objInfo
                ' objInfo must not be Nothing and all three strings on this instance must be set.
                ' The comparison is case-sensitive, so "false" differs from "False", unlike
                ' CUserColorSend.Equals.
                If Me.Send.Equals(.Send) = False Then Return False
                If Me.LimitOn.Equals(.LimitOn) = False Then Return False
                If Me.Limit.Equals(.Limit) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        Public Sub SetDefault()
            mySend = CStr(False)
            myLimitOn = CStr(False)
            myLimit = ""
        End Sub

        ''' <summary>送信を許可するか否かを設定する</summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, or numeric text, where nonzero
                ' gives True; other text such as "On" throws InvalidCastException.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                ' Writes "True" or "False", which keeps the field readable by the getter.
                mySend = CStr(Value)
            End Set
        End Property

        ''' <summary>上限を設定するか否かを設定する</summary>
        <XmlIgnore()> _
        Public Property IsLimitOn() As Boolean
            Get
                ' Same CBool rule as IsSend applies to the limit switch.
                Return CBool(myLimitOn)
            End Get
            Set(ByVal Value As Boolean)
                myLimitOn = CStr(Value)
            End Set
        End Property
    End Class

    ''' <summary>カラー送信の許可設定</summary>
    <XmlType(TypeName:="UserColorSend")> _
    Public Class CUserColorSend
        Private mySend As String

        ''' <summary>送信を許可するか否か</summary>
        Public Property Send() As String
            Get
                Return mySend
            End Get
            Set(ByVal Value As String)
                mySend = Value
            End Set
        End Property

        '''<remarks>コンストラクタ</remarks>
        Public Sub New()
            mySend = "False"
        End Sub

        '''<remarks>コピー機能</remarks>
        Public Function Copy() As CUserColorSend
            Dim objUserColorSend As New CUserColorSend()

            With objUserColorSend
                .Send = Send()
            End With

            Return objUserColorSend
        End Function

        '''<summary>オブジェクトの内容比較</summary>
        '''<param name="objInfo">比較対象のオブジェクト</param>
        '''<remarks>内容が同一ならTrue、異なればFalse</remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserColorSend) As Boolean
            With objInfo
                ' Both sides are lowercased, so "TRUE" equals "true" here; either Send being
                ' Nothing throws.
                If Me.Send.ToLower().Equals(.Send.ToLower()) = False Then Return False
            End With

            Return True
        End Function

        ''' <summary>初期値を設定する。</summary>
        Public Sub SetDefault()
            mySend = CStr(False)
        End Sub

        ''' <summary>送信を許可するか否かを設定する</summary>
        <XmlIgnore()> _
        Public Property IsSend() As Boolean
            Get
                ' Same CBool rule: only "True"/"False" in any case or numeric text convert,
                ' anything else throws.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                mySend = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
