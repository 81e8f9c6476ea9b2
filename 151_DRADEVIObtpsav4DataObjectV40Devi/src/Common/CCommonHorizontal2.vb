' Holds a horizontal direction and value as two strings, both "" at construction. Copy and the
' typed Equals handle the pair field by field, like CCommonHorizontal but without its enable flag.
Namespace Common
Public Class CCommonHorizontal2

#Region "Define"
    Private myDirection As String 'Horizontal direction
    Private myValue As String 'Horizontal value
#End Region

#Region "Property"

    'Horizontal direction
    Public Property Direction() As String
        Get
            Return Me.myDirection
        End Get
        Set(ByVal value As String)
            Me.myDirection = value
        End Set
    End Property

    'Horizontal value
    Public Property Value() As String
        Get
            Return Me.myValue
        End Get
        Set(ByVal value As String)
            Me.myValue = value
        End Set
    End Property


#End Region

#Region "Construtor"
    ''' <summary>
    ''' Empty-string defaults keep the String.Equals calls in Equals from hitting Nothing on a new
    ''' instance.
    ''' </summary>
    Public Sub New()
        Me.myDirection = ""
        Me.myValue = ""
    End Sub

#End Region

#Region "Method"

    ''' <summary>
    ''' Creates a new instance holding the same Direction and Value strings.
    ''' </summary>
    Public Function Copy() As CCommonHorizontal2
        Dim objInfo As New CCommonHorizontal2()
        With objInfo
            'Horizontal direction
            .Direction = Me.Direction
            'Horizontal value
            .Value = Me.Value
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Returns True only when both strings match ordinally; the first difference returns False. A
    ''' Nothing Direction or Value on this instance throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal2) As Boolean
        With objInfo
            'Horizontal direction
            If Not Me.Direction.Equals(.Direction) Then
                Return False
            End If
            'Horizontal value
            If Not Me.Value.Equals(.Value) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
