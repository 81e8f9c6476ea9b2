' Holds X and Y zoom values as strings; Copy duplicates them and Equals matches only identical
' text.
Namespace Common
    Public Class CCommonZoom
        Private myX As String
        Private myY As String

        ''' <summary>
        ''' X and Y start as "" so Equals can run on a new object.
        ''' </summary>
        Sub New()
            myX = ""
            myY = ""
        End Sub

        Public Property X As String
            Get
                Return myX
            End Get
            Set(value As String)
                myX = value
            End Set
        End Property

        Public Property Y As String
            Get
                Return myY
            End Get
            Set(value As String)
                myY = value
            End Set
        End Property

        Public Function Copy() As CCommonZoom
            Dim obj As New CCommonZoom
            With obj
                .X = Me.X
                .Y = Me.Y
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonZoom) As Boolean
            ' objInfo must not be Nothing; text is compared exactly, so "100" and "100.0" differ
            ' although they are the same number, and X is checked before Y.
            Dim obj As CCommonZoom = objInfo
            If Not Me.X.Equals(obj.X) Then
                Return False
            ElseIf Not Me.Y.Equals(obj.Y) Then
                Return False
            End If
            Return True
        End Function
    End Class

End Namespace
