' Represents X and Y as strings; Copy makes an independent object and Equals requires both to
' match exactly.
Namespace Common
    Public Class CCommonDimension
        Private myX As String = ""
        Public Property X() As String
            Set(ByVal value As String)
                myX = value
            End Set
            Get
                Return myX
            End Get
        End Property
        Private myY As String = ""
        Public Property Y() As String
            Set(ByVal value As String)
                myY = value
            End Set
            Get
                Return myY
            End Get
        End Property

        ''' <summary>
        ''' The duplicate holds the same immutable strings, so edits to either object stay separate.
        ''' </summary>
        Public Function Copy() As CCommonDimension
            Dim cpyCCommonDimension As CCommonDimension = New CCommonDimension
            cpyCCommonDimension.X = Me.X
            cpyCCommonDimension.Y = Me.Y
            Copy = cpyCCommonDimension
        End Function
        ''' <summary>
        ''' Ordinal comparison, X first; "6" and "6.00" are unequal. A Nothing argument, or a
        ''' Nothing X on Me, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            With objInfo
                If Not Me.X.Equals(.X) Then
                    Return False
                End If
                If Not Me.Y.Equals(.Y) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class
End Namespace
