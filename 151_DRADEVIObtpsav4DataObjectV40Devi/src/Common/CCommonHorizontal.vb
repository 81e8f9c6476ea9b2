' Describes a horizontal setting with three strings: enable, direction and value. The constructor
' sets all three to "". Copy transfers all three into a new instance. The typed Equals compares
' them in declaration order and stops at the first difference. CCommonHorizontal2 holds the same
' direction and value pair without the enable field.
Namespace Common
Public Class CCommonHorizontal
#Region "Define"
    Private myEnable As String 'Horizontal existence or absence
    Private myDirection As String 'Horizontal direction
    Private myValue As String 'Horizontal value
#End Region

#Region "Property"
    'Horizontal existence or absence
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal value As String)
            Me.myEnable = value
        End Set
    End Property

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
    ''' Starts every field as "", so Copy and Equals work on a new object before any setter is used.
    ''' </summary>
    Public Sub New()
        Me.myEnable = ""
        Me.myDirection = ""
        Me.myValue = ""
    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' Assigns the three strings to a new instance. Value is kept as text, so whatever format the
    ''' caller stored is carried over unchanged.
    ''' </summary>
    Public Function Copy() As CCommonHorizontal
        Dim objInfo As New CCommonHorizontal()
        With objInfo
            'Horizontal existence or absence
            .Enable = Me.Enable
            'Horizontal direction
            .Direction = Me.Direction
            'Horizontal value
            .Value = Me.Value
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Each field is compared with ordinal String.Equals. For example, Value "10" against "10"
    ''' passes, but Direction "Left" against "left" returns False. A field of this instance holding
    ''' Nothing throws NullReferenceException.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonHorizontal) As Boolean
        With objInfo
            'Horizontal existence or absence
            If Not Me.Enable.Equals(.Enable) Then
                Return False
            End If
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
