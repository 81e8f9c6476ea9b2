Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' 縦方向クラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="Vertical")> _
    Public Class CVertical

        '定数
        ' Directionの選択if用定数
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        'メンバ変数
        Private myEnable As String         ' 縦 ON/OFF
        Private myDirection As String      ' 方向
        Private myValue As String          ' 量

        '縦 ON/OFF
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        '方向
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property

        '量
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        '縦 ON/OFF
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CType(Value, String)
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Enable starts as "False" so IsEnable can parse it; Direction and Value start empty.
            myEnable = CType(False, String)
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' インスタンスのコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CVertical

            Dim objInfo As New CVertical
            With objInfo
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CVertical) As Boolean

            ' Enable is compared after parsing, so both sides must hold text that CBool accepts.
            ' Direction must match exactly, and objInfo must not be Nothing.
            With objInfo
                'Boolean
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                ' Direction
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If

                ' Value
                If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                    ' When both values are numeric, they are compared as Double, so "1", "1.0" and
                    ' "01" are equal. If either is not numeric, for example empty, the texts must
                    ' match exactly. IsNumeric and the conversion follow the current culture.
                    If Not CType(Me.Value, Double).ToString.Equals(CType(.Value, Double).ToString) Then
                        Return False
                    End If
                Else
                    If Not Me.Value.Equals(.Value) Then
                        Return False
                    End If
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 各要素が読込まれなかった時の既定値を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myEnable = CType(False, String)
            myDirection = ""
            myValue = ""
        End Sub

    End Class
End Namespace
