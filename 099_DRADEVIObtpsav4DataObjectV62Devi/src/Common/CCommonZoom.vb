' Keeps X and Y zoom values as strings and provides a copy and a typed equality test over both.
Namespace Common
Public Class CCommonZoom
    Private myX As String = ""
    Public Property X() As String
        Get
            Return myX
        End Get
        Set(ByVal Value As String)
            myX = Value
        End Set
    End Property

    Private myY As String = ""
    Public Property Y() As String
        Get
            Return myY
        End Get
        Set(ByVal Value As String)
            myY = Value
        End Set
    End Property


    Public Function Copy() As CCommonZoom
        Dim objInfo As New CCommonZoom
        With objInfo
            .X = X
            .Y = Y
        End With
        Return objInfo
    End Function

    Public Overloads Function Equals(ByVal objInfo As CCommonZoom) As Boolean

        With objInfo
            ' Texts are compared ordinally, so "100" and "100.0" count as different; X is checked
            ' first and a mismatch returns at once.
            If Not X.Equals(.X) Then
                Return False
            End If
            If Not Y.Equals(.Y) Then
                Return False
            End If
        End With
        Return True

    End Function
End Class
End Namespace
