' Holds an original's orientation as a string, with four named directions. A new instance starts
' with an empty Direction, while SetDefault sets Direction_Top, so a fresh instance and a reset
' one are not equal under Equals. Copy passes the string to a new instance, and Equals compares it
' ordinally and case-sensitively.
Option Strict On
Option Explicit On

Namespace Address.Parameter
    ''' <summary>原稿方向</summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class COriginalOrientation
        '''<summary>原稿方向</summary>
        Private myDirection As String = ""
        ''' <summary>
        ''' The setter does not restrict Direction to these four, so "top" is stored as given and
        ''' then differs from Direction_Top in Equals.
        ''' </summary>
        Public Const Direction_Top As String = "Top"
        Public Const Direction_Left As String = "Left"
        Public Const Direction_Right As String = "Right"
        Public Const Direction_Bottom As String = "Bottom"


        '''<summary>原稿方向</summary>
        Public Property Direction() As String
            Get
                Return myDirection
            End Get
            Set(ByVal strValue As String)
                myDirection = strValue
            End Set
        End Property

        ''' <summary>
        ''' クラスの初期化を行う
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' 自クラスの内容をコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As COriginalOrientation
            Dim originalOrientation As New COriginalOrientation()
            With originalOrientation
                .Direction = Direction
            End With
            Return originalOrientation
        End Function


        ''' <summary>
        ''' 自クラスの内容を比較
        ''' </summary>
        ''' <param name="objInfo">[IN]比較対象のオブジェクト</param>
        ''' <returns>比較結果(True:等しい、False:等しくない)</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As COriginalOrientation) As Boolean

            With objInfo
                ' A Nothing objInfo or Nothing Direction here throws NullReferenceException; an
                ' empty Direction equals only another empty one.
                If Not Me.Direction.Equals(.Direction) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト状態へ変更する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            myDirection = Direction_Top
        End Sub
    End Class
End Namespace
