' Describes a horizontal setting with three strings: Enable, Direction and Value. Copy and Equals
' operate on all three.
Namespace Common
    Public Class CCommonHorizontal
        Private myEnable As String = ""
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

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
                ' Visual Basic names are case-insensitive, so value here is the setter parameter,
                ' not the Value property, and the assignment stores the incoming argument.
                myValue = value
            End Set
            Get
                Return myValue
            End Get
        End Property

        ''' <summary>
        ''' Strings are immutable, so the shared references do not tie the copy to this object.
        ''' </summary>
        Public Function Copy() As CCommonHorizontal
            Dim cpyCCommonHorizontal As CCommonHorizontal = New CCommonHorizontal
            cpyCCommonHorizontal.Enable = Me.Enable
            cpyCCommonHorizontal.Direction = Me.Direction
            cpyCCommonHorizontal.Value = Me.Value
            Copy = cpyCCommonHorizontal
        End Function
        ''' <summary>
        ''' Ordinal comparison in the order Enable, Direction, Value. For instance, Value "5" and
        ''' "5.0" differ even though they name the same number. A Nothing argument throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If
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
