' Holds one vertical adjustment setting as three strings that serialize under the XML type name
' Vertical: an enabled flag, a direction and a correction value. IsEnable gives a Boolean view of
' the same flag text. Copy makes a field-by-field duplicate. Equals compares the flag by its
' Boolean meaning, and compares the value as a number when both sides parse as numbers.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(TypeName:="Vertical")> _
    Public Class CVertical
        ''' <summary>
        ''' Kept as text so it serializes unchanged. The constructor and SetDefault assign the
        ''' Boolean False, which Visual Basic converts to the string "False".
        ''' </summary>
        Private myEnable As String
        Private myDirection As String
        Private myValue As String

        ''' <summary>
        ''' These are the named values for Direction. The property itself accepts any string and
        ''' defaults to an empty one, which matches neither constant.
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

#Region "プロパティ"
        ' 設定状態
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ' 上下方向
        Public Overloads Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        ' 補正値
        Public Overloads Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                Me.myValue = Value
            End Set
        End Property
#End Region
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub

        ''' <summary>
        ''' インスタンスコピー
        ''' </summary>
        Public Function Copy() As CVertical
            Dim myVertical As New CVertical

            With myVertical
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value

            End With

            Return myVertical
        End Function

        ''' <summary>
        ''' 内容比較
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean

            With objInfo

                ' Compares through IsEnable, so "True" and "true" count as the same. Text that
                ' cannot convert to Boolean makes IsEnable throw InvalidCastException.
                If Not Me.IsEnable.Equals(.IsEnable) Then
                    Return False
                End If

                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If

                ' When both values are numeric, each is converted to Double and its text is
                ' compared. For example, "1.50" and "1.5" both become 1.5 and count as equal.
                ' Otherwise the raw strings must match exactly.
                If IsNumeric(Me.Value) And IsNumeric(.Value) Then
                    If Not (CType(Me.Value, Double)).ToString.Equals((CType(.Value, Double)).ToString) Then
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
        ''' デフォルト値設定
        ''' </summary>
        Public Sub SetDefault()
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub

#Region "プロパティ"
        ''' <summary>
        ''' 設定有無取得
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Numeric text converts as well: "0" gives False and any other number gives True.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
#End Region
    End Class
End Namespace
