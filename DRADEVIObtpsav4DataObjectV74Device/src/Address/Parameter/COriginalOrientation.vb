' Holds the direction of an inserted original as text, normally one of the Direction_ constants. A
' new instance starts with an empty direction, while SetDefault sets Top. A freshly built object
' and a defaulted one therefore do not compare equal.
Option Explicit On

Namespace Address.Parameter

    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class COriginalOrientation

        Public Const Direction_Top As String = "Top"
        Public Const Direction_Left As String = "Left"
        Public Const Direction_Right As String = "Right"
        Public Const Direction_Bottom As String = "Bottom"

        ''' <summary>	挿入原稿向き */</summary>
        Public Property Direction() As String
            Get
                Return Me.myDirection
            End Get
            Set(ByVal value As String)
                Me.myDirection = value
            End Set
        End Property
        Private myDirection As String

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            ' Empty rather than Direction_Top, so no direction is chosen until SetDefault or the
            ' setter runs.
            Me.myDirection = ""
        End Sub

        ''' <summary>
        ''' インスタンス複製
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        Public Function Copy() As COriginalOrientation
            Dim objForRet As New COriginalOrientation
            With objForRet
                .Direction = Me.Direction
            End With
            Return objForRet
        End Function

        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">判定対象インスタンス</param>
        ''' <returns>判定結果</returns>
        Public Overloads Function Equals(ByVal objInfo As COriginalOrientation) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison; an empty Direction equals only another empty
                ' one.
                If Me.Direction.Equals(.Direction) = False Then Return (False)
            End With
            Return (True)
        End Function

        Public Sub SetDefault()
            Me.myDirection = Direction_Top
        End Sub
    End Class

End Namespace
