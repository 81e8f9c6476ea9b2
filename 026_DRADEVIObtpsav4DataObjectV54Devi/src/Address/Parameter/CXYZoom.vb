' Holds horizontal and vertical zoom factors as strings serialized under the type name XYZoom;
' both are "1" by default and again after SetDefault, Copy copies both, and Equals compares them
' as text.
Imports System.Xml.Serialization

Namespace Address.Parameter

    <XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom

        ''' <summary>
        ''' Stored as text, so numerically equal values such as "1" and "1.0" count as different in
        ''' Equals.
        ''' </summary>
        Private myX As String = "1"
        Private myY As String = "1"

        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal value As String)
                myX = value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal value As String)
                myY = value
            End Set
        End Property

        ''' <summary>
        ''' オブジェクトの複製を作成する
        ''' </summary>
        ''' <returns>変更内容のコピーオブジェクト</returns>
        Public Function Copy() As CXYZoom
            Dim wRetWork As New CXYZoom

            With wRetWork
                .X = Me.X
                .Y = Me.Y
            End With

            Return wRetWork

        End Function

        ''' <summary>
        ''' プロパティの値が等しいか比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果（True:一致、False:不一致）</returns>
        Public Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                ' X is checked first, and a mismatch there returns False without looking at Y.
                If Me.X.Equals(.X) = False Then Return False
                If Me.Y.Equals(.Y) = False Then Return False
            End With

            Return True

        End Function

        ''' <summary>
        ''' デフォルト値を設定する
        ''' </summary>
        Public Sub SetDefault()
            myX = "1"
            myY = "1"
        End Sub

    End Class

End Namespace
