' Holds an X and a Y size as strings, both "" after construction. Copy and the typed Equals treat
' the pair as text, so no numeric conversion or unit handling happens in this class.
Namespace Common
Public Class CCommonDimension

#Region "Define"
    Private myX As String 'X size/Longitudinal direction
    Private myY As String 'Y size/Horizontal direction
#End Region

#Region "Property"
    'X size/Longitudinal direction
    Public Property X() As String
        Get
            Return Me.myX
        End Get
        Set(ByVal value As String)
            Me.myX = value
        End Set
    End Property

    'Y size/Horizontal direction
    Public Property Y() As String
        Get
            Return Me.myY
        End Get
        Set(ByVal value As String)
            Me.myY = value
        End Set
    End Property


#End Region

#Region "Construtor"
    ''' <summary>
    ''' Both fields begin as empty strings so that Equals can be called on an unfilled instance.
    ''' </summary>
    Public Sub New()
        Me.myX = ""
        Me.myY = ""
    End Sub

#End Region

#Region "Method"
    ''' <summary>
    ''' Duplicates X and Y into a new instance. Because strings are immutable, the copy can be
    ''' changed without touching the source.
    ''' </summary>
    Public Function Copy() As CCommonDimension
        Dim objInfo As New CCommonDimension()
        With objInfo
            'X size/Longitudinal direction
            .X = Me.X
            'Y size/Horizontal direction
            .Y = Me.Y
        End With
        Return objInfo
    End Function

    ''' <summary>
    ''' Text comparison, not numeric: X "210" and X "210.0" are unequal. A Nothing field on this
    ''' instance throws, while a Nothing field on objInfo only yields False.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CCommonDimension) As Boolean
        With objInfo
            'X size/Longitudinal direction
            If Not Me.X.Equals(.X) Then
                Return False
            End If
            'Y size/Horizontal direction
            If Not Me.Y.Equals(.Y) Then
                Return False
            End If

            Return True
        End With
    End Function

#End Region
End Class
End Namespace
