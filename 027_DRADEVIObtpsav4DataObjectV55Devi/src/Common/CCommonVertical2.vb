' Holds a Direction and a Value as free text; Copy duplicates both, and Equals matches only when
' both strings match exactly.
Namespace Common
    Public Class CCommonVertical2
        ''' <summary>
        ''' Both start as "" so a fresh instance can be compared without a NullReferenceException.
        ''' </summary>
        Private myDirection As String = ""
        Private myValue As String = ""

        Public Property Direction As String
            Get
                Return myDirection
            End Get
            Set(value As String)
                myDirection = value
            End Set
        End Property

        Public Property Value As String
            Get
                Return myValue
            End Get
            Set(value As String)
                myValue = value
            End Set
        End Property

        Public Function Copy() As CCommonVertical2
            Dim newObjInfo As New CCommonVertical2
            With newObjInfo
                .Direction = Me.Direction
                .Value = Me.Value
            End With
            Return newObjInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CCommonVertical2) As Boolean
            ' objInfo must not be Nothing; comparison is ordinal and case-sensitive, Direction
            ' first, and the first difference returns False.
            Dim obj As CCommonVertical2 = objInfo
            If Not Me.Direction.Equals(obj.Direction) Then
                Return False
            ElseIf Not Me.Value.Equals(obj.Value) Then
                Return False
            End If
            Return True
        End Function

    End Class
End Namespace
