' Holds Direction and Value as text, like CCommonHorizontal without its Enable field. Copy and
' Equals cover both fields.
Namespace Common
    Public Class CCommonHorizontal2
        Private myDirection As String = ""
        Public Property Direction() As String
            Set(ByVal value As String)
                myDirection = value
            End Set
            Get
                Return myDirection
            End Get
        End Property
        Private myValue As String = ""
        Public Property Value() As String
            Set(ByVal value As String)
                ' The setter parameter value is stored, not the property Value whose name matches
                ' it case-insensitively.
                myValue = value
            End Set
            Get
                Return myValue
            End Get
        End Property

        ''' <summary>
        ''' A fresh instance with the same immutable strings.
        ''' </summary>
        Public Function Copy() As CCommonHorizontal2
            Dim cpyCCommonHorizontal As CCommonHorizontal2 = New CCommonHorizontal2
            cpyCCommonHorizontal.Direction = Me.Direction
            cpyCCommonHorizontal.Value = Me.Value
            Copy = cpyCCommonHorizontal
        End Function
        ''' <summary>
        ''' Returns False at the first field that differs ordinally. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
            With objInfo
                If Not Me.Direction.Equals(.Direction) Then
                    Return False
                End If
                If Not Me.Value.Equals(.Value) Then
                    Return False
                End If
            End With

            Return True
        End Function
    End Class


End Namespace
