' Holds the vertical flip setting as three strings, Enable, Direction and Value, that
' XmlSerializer writes under the type name Vertical, while the Boolean view IsEnable stays out of
' XML. The constructor and SetDefault set the same start values, Copy duplicates the three
' strings, and Equals compares the flag as a Boolean, Direction as text and Value as a number when
' both sides parse as numbers.
Namespace Address.Parameter
''' <summary>
''' 上下反転プロパティ
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(TypeName:="Vertical")> _
Public Class CVertical
    Private myEnable As String
    Private myDirection As String
    Private myValue As String

    ''' <summary>
    '''  定数：向き  上 (ComVerticalDirection_Top)
    ''' </summary>
    Public Const ComComVerticalDirectionTop As String = "Top"

    ''' <summary>
    ''' 定数：向き  下 (ComVerticalDirection_Bottom)
    ''' </summary>
    Public Const ComComVerticalDirectionBottom As String = "Bottom"

    ''' <summary>
    ''' 上下反転有りプロパティ(String)
    ''' </summary>
    Public Property Enable() As String
        Get
            Enable = myEnable
        End Get
        Set(ByVal Value As String)
            myEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' 向きプロパティ
    ''' </summary>
    Public Property Direction() As String
        Get
            Direction = myDirection
        End Get
        Set(ByVal Value As String)
            myDirection = Value
        End Set
    End Property

    ''' <summary>
    ''' 値プロパティ
    ''' </summary>
    Public Property Value() As String
        Get
            Value = myValue
        End Get
        Set(ByVal Value As String)
            myValue = Value
        End Set
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        ' A Boolean assigned to the String field is stored as the text "False", which IsEnable can
        ' convert back.
        myEnable = False
        myDirection = ""
        myValue = ""
    End Sub

    ''' <summary>
    ''' インスタンスコピー関数
    ''' </summary>
    Public Function Copy() As CVertical
        Dim objNew As New CVertical
        With objNew
            .Enable = Enable
            .Direction = Direction
            .Value = Value
        End With
        Copy = objNew
    End Function

    ''' <summary>
    ''' インスタンス比較関数
    ''' </summary>
    Public Function Equals(ByVal objInfo As CVertical) As Boolean
        With objInfo
            ' Compares the converted flags rather than the text, so two Enable strings that
            ' convert to the same Boolean count as equal.
            If Not (IsEnable.Equals(.IsEnable)) Then
                Equals = False
                Exit Function
            End If
            If Not (Direction.Equals(.Direction)) Then
                Equals = False
                Exit Function
            End If
            ' If both sides are numeric, each is converted to Double and the formatted results are
            ' compared: "1.50" and "1.5" both become 1.5 and match. Otherwise the raw strings must
            ' match exactly, so "1" against "abc" gives False.
            If IsNumeric(Value) And IsNumeric(.Value) Then
                Dim numValue As Double = CType(Value, Double)
                If Not (numValue.ToString.Equals(CType(.Value, Double).ToString)) Then
                    Equals = False
                    Exit Function
                End If
            ElseIf Not (Value.Equals(.Value)) Then
                Equals = False
                Exit Function
            End If
        End With
        Equals = True
    End Function

    ''' <summary>
    ''' デフォルト値再設定関数
    ''' </summary>
    Public Sub SetDefault()
        ' Same values as the constructor, so a reset instance compares equal to a new one.
        myEnable = False
        myDirection = ""
        myValue = ""
    End Sub

    ''' <summary>
    ''' 上下反転有りプロパティ
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Get
            ' Uses VB string-to-Boolean conversion on the stored text; the setter below writes
            ' "True" or "False".
            IsEnable = CType(myEnable, Boolean)
        End Get
        Set(ByVal Value As Boolean)
            myEnable = Value
        End Set
    End Property

End Class
End Namespace
