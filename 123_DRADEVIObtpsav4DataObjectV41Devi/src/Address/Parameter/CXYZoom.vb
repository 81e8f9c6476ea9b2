' Holds X and Y zoom values as strings, serialized to XML as XYZoom, with both set to "1" by the
' constructor and by SetDefault.
Option Explicit On

Namespace Address.Parameter
    '
    ' XYZoomオブジェクト
    '
    <System.Xml.Serialization.XmlType(TypeName:="XYZoom")> _
    Public Class CXYZoom
        Private myX As String
        Private myY As String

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

        Public Sub New()
            ' Stored as text; nothing here checks that the value is numeric.
            myX = "1"
            myY = "1"
        End Sub

        ''' <summary>
        ''' オブジェクト間COPY
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>コピー先ｵﾌﾞｼﾞｪｸﾄ生成</remarks>
        Public Function Copy() As CXYZoom
            Dim objInfo As New CXYZoom

            With objInfo
                .X = Me.X
                .Y = Me.Y
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True/False:一致/不一致</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CXYZoom) As Boolean
            With objInfo
                ' Values are compared as text, not as numbers, so "1" and "1.0" differ. Both
                ' objects' X and Y must be non-Nothing, and X is checked before Y.
                If Me.X.Equals(.X) = False Then
                    Return False
                End If
                If Me.Y.Equals(.Y) = False Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' デフォルト値設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the existing instance in place; CZoom.SetDefault calls this to reset its
            ' nested zoom without replacing the object.
            myX = "1"
            myY = "1"
        End Sub
    End Class
End Namespace
