' Holds a horizontal direction setting: an enable flag stored as Boolean text, a direction string
' and a value string. Equals compares the flag as a Boolean. It compares the value by number when
' both sides are numeric text, so differences in number formatting alone do not make two objects
' unequal.
Option Explicit On 
Option Strict On
Imports System.Xml.Serialization

Namespace Address.Parameter
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CHorizontal
        ''' <summary>
        ''' CStr(False) gives "False". IsEnable and Equals convert this text with CBool, so it must
        ''' stay text that CBool accepts.
        ''' </summary>
        Private myEnable As String = CStr(False)
        Private myDirection As String = ""
        Private myValue As String = ""

        ' Constant
        ' 左方向
        Public Const ComHorizontalDirectionLeft As String = "Left"
        ' 右方向
        Public Const ComHorizontalDirectionRight As String = "Right"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal Value As String)
                myDirection = Value
            End Set
        End Property
        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal Value As String)
                myValue = Value
            End Set
        End Property

        Public Sub New()
        End Sub
        ''' <summary>全てのプロパティをコピーする(定義にないためにエラーになるため追加)</summary>
        Public Function Copy() As CHorizontal
            Dim [myClass] As New CHorizontal
            With [myClass]
                .Enable = Enable
                .Direction = Direction
                .Value = Value
            End With
            Return [myClass]
        End Function
        ''' <summary>全てのプロパティを比較する（オーバーロード）</summary>
        Public Overloads Function Equals(ByVal objInfo As CHorizontal) As Boolean
            Dim obj As CHorizontal = objInfo

            ' Compared as Booleans, so "True" and "true" are equal. Text that CBool cannot convert
            ' raises InvalidCastException.
            If IsEnable.Equals(obj.IsEnable) = False Then Return False
            If Direction.Equals(obj.Direction) = False Then Return False
            ' = binds tighter than And, so this tests that both values are numeric. For example,
            ' "1.50" and "1.5" both become 1.5 and format as "1.5", so they compare equal.
            If IsNumeric(Value) And IsNumeric(obj.Value) = True Then
                If CDbl(Value).ToString.Equals(CDbl(obj.Value).ToString) = False Then
                    Return False
                End If
            Else
                ' Reached when either side is not numeric, for example "" against "1"; then exact
                ' string comparison decides.
                If Value.Equals(obj.Value) = False Then Return False
            End If

            Return True
        End Function
        Public Sub SetDefault()
            myEnable = CStr(False)
            myDirection = ""
            myValue = ""
        End Sub
        ''' <summary>
        ''' XML-ignored Boolean view of Enable; setting it writes "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class
End Namespace
