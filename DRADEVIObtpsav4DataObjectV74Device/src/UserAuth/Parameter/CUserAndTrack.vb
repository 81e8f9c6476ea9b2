' Holds one color management mode as text, set to ColorManage_Color by the constructor; the setter
' stores any text without checking it against the two constants. Copy returns a new instance with
' the same text, and Equals compares the text exactly, so objInfo and both values must be
' non-null.
Namespace UserAuth.Parameter
    Public Class CUserAndTrack

        Private myColorManage As String

        Public Property ColorManage() As String
            Get
                Return myColorManage
            End Get
            Set(ByVal value As String)
                myColorManage = value
            End Set
        End Property

        Sub New()
            ColorManage = ColorManage_Color
        End Sub

        Public Function Copy() As CUserAndTrack
            Dim Info As New CUserAndTrack
            With Info
                .ColorManage = ColorManage
            End With
            Return Info
        End Function

        Public Overloads Function Equals(ByVal objInfo As CUserAndTrack) As Boolean
            With objInfo
                If Not ColorManage.Equals(.ColorManage) Then Return False
                Return True
            End With
        End Function

        Public Const ColorManage_Black As String = "Black"
        Public Const ColorManage_Color As String = "Color"
    End Class
End Namespace
