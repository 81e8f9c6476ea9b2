' Holds the vertical setting (an enable flag, a direction and a value, all kept as text) in an
' XML-serializable object typed Vertical. Enable is the serialized form of the flag, while
' IsEnable, skipped by the serializer, reads and writes the same field through VB's String/Boolean
' conversion. Copy duplicates all three strings and SetDefault resets them in place. Equals
' compares the flag as a Boolean, the direction as exact text, and the value numerically when both
' sides parse as numbers.
Imports System.Xml.Serialization

Namespace Address.Parameter

    ''' <summary>
    ''' 垂直
    ''' </summary>
    <XmlType("Vertical")> _
    Public Class CVertical

        ''' <summary>
        ''' 垂直方向_方向_上
        ''' </summary>
        Public Const ComComVerticalDirectionTop As String = "Top"
        ''' <summary>
        ''' 垂直方向_方向_下
        ''' </summary>
        Public Const ComComVerticalDirectionBottom As String = "Bottom"

        ''' <summary>垂直有効否</summary>
        Private myEnable As String = "False"
        ''' <summary>方向</summary>
        Private myDirection As String = ""
        ''' <summary>値</summary>
        Private myValue As String = ""

        ''' <summary>垂直有効否</summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>方向</summary>
        Public Property Direction() As String
            Get
                Return Me.myDirection
            End Get
            Set(ByVal value As String)
                Me.myDirection = value
            End Set
        End Property
        ''' <summary>値</summary>
        Public Property Value() As String
            Get
                Return Me.myValue
            End Get
            Set(ByVal value As String)
                Me.myValue = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''  Copy機能
        ''' </summary>
        Public Function Copy() As CVertical
            ' オブジェクト生成
            Dim objInstance As New CVertical()
            With objInstance
                .Enable = Me.Enable
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' オブジェクトの値を比較する処理
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CVertical) As Boolean
            Dim workObjInfo As CVertical
            workObjInfo = objInfo
            ' Comparing through IsEnable makes the check insensitive to text form: "true" and
            ' "True" both convert to True and match.
            If (Not Me.IsEnable.Equals(workObjInfo.IsEnable)) Then
                Return False
            End If
            If (Not Me.Direction.Equals(workObjInfo.Direction)) Then
                Return False
            End If
            ' When both values are numeric they are compared after conversion to Double, so "1.0"
            ' and "1" both become 1, print as "1" and match; otherwise the raw strings must match
            ' exactly. And evaluates both IsNumeric calls every time.
            If (IsNumeric(Me.Value) And IsNumeric(workObjInfo.Value)) Then
                Dim buf As Double = Me.Value
                If (Not buf.ToString.Equals(CDbl(workObjInfo.Value).ToString)) Then
                    Return False
                End If
            ElseIf (Not Me.Value.Equals(workObjInfo.Value)) Then
                Return False
            End If
            Return True
        End Function

        Public Sub SetDefault()
            ' Assigning False to the String field stores the text "False", the same value as the
            ' initializer.
            myEnable = False
            myDirection = ""
            myValue = ""
        End Sub
        ''' <summary>
        ''' XmlIgnore keeps this Boolean view out of the XML, so the flag is written only once,
        ''' through Enable.
        ''' </summary>
        <XmlIgnore()> _
         Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property
    End Class

End Namespace
