' Holds one colour-send permission as the text mySend, which XML serialization writes through
' Send, while IsSend shows the same value as a Boolean that the serializer ignores. New and
' SetDefault both store "False". Copy builds a fresh instance with the same text, and Equals
' compares the two texts without regard to case.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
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
                ' Lower-casing both sides makes "true" and "True" equal. A Nothing Send on either
                ' side throws here.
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
                ' CBool parses text such as "True" or "false" in any case. Text it cannot parse
                ' raises InvalidCastException.
                Return CBool(mySend)
            End Get
            Set(ByVal Value As Boolean)
                mySend = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
