' Keeps an X and a Y value as text, not numbers, so Copy copies them and Equals compares them as
' strings.
Namespace Common
    Public Class CCommonDimension
        Private myX As String = ""
        Private myY As String = ""

        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property

        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CCommonDimension
            Dim setData As New CCommonDimension
            With setData
                .X = X
                .Y = Y
            End With
            Return setData

        End Function

        ''' <summary>
        ''' As text, "10" and "10.0" are different dimensions even though they are numerically
        ''' equal. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            With objInfo
                If X.Equals(.X) = False Then Return False
                If Y.Equals(.Y) = False Then Return False
            End With
            Return True

        End Function
    End Class
End Namespace
