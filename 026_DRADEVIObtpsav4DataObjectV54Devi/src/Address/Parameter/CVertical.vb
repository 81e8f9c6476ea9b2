' Holds the Enable, Direction and Value texts serialized under the type name Vertical. IsEnable
' converts Enable between its "True"/"False" text and a Boolean. Equals compares Enable as a
' Boolean, Direction as text, and Value numerically when both sides parse as numbers.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' Vertical要素の要素内容クラス
    ''' </summary>
    <XmlType("Vertical")> _
    Public Class CVertical

        ''' <summary>
        ''' Enable設定値のプライベート変数
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        ''' Direction設定値のプライベート変数
        ''' </summary>
        Private myDirection As String
        ''' <summary>
        ''' Value設定値のプライベート変数
        ''' </summary>
        Private myValue As String

        ''' <summary>
        ''' シートの左側に縦書き
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        ''' <summary>
        ''' シートの右側に縦書き
        ''' </summary>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        ''' <summary>
        ''' Enable設定値プロパティ
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Direction設定値プロパティ
        ''' </summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal value As String)
                myDirection = value
            End Set
        End Property

        ''' <summary>
        ''' Value設定値プロパティ
        ''' </summary>
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' CStr(False) stores "False", the same text the IsEnable setter writes, so IsEnable
            ' can read a fresh instance without error.
            myEnable = CStr(False)
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' コピーメソッド
        ''' </summary>
        Public Function Copy() As CVertical
            Dim copyClass As New CVertical
            With copyClass
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Return copyClass
        End Function

        ''' <summary>
        ''' 比較メソッド
        ''' </summary>
        Public Function Equals(ByVal objInfo As CVertical) As Boolean
            With objInfo
                ' Compared through CBool, so "True" and "true" match. Enable must hold text CBool
                ' accepts, or InvalidCastException is thrown.
                If IsEnable.Equals(.IsEnable) = False Then Return False
                If Direction.Equals(.Direction) = False Then Return False
                ' When both values are numeric they are normalised through Double and back to
                ' text, so "1.50" and "1.5" both become "1.5" and compare equal. Otherwise,
                ' including when either side is empty, the raw texts are compared
                ' case-sensitively.
                If IsNumeric(Value) And IsNumeric(.Value) Then
                    If CDbl(Value).ToString.Equals(CDbl(.Value).ToString) = False Then Return False
                Else
                    If Value.Equals(.Value) = False Then Return False
                End If

                Return True
            End With
        End Function

        ''' <summary>
        ''' 初期値展開メソッド
        ''' </summary>
        Public Sub SetDefault()
            ' Restores the same values the constructor sets, so a reset instance equals a fresh
            ' one.
            myEnable = CStr(False)
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' Enable設定有無プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                myEnable = CStr(value)
            End Set
        End Property
    End Class

End Namespace
