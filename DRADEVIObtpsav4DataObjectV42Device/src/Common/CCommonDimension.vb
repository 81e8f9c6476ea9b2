' Holds a pair of string coordinates, X and Y, that both start as empty strings. Copy builds a new
' instance with the same two strings. Equals compares them field by field with ordinal,
' case-sensitive String.Equals and stops at the first difference.
Imports System

Namespace Common
    Public Class CCommonDimension

#Region "Attribute"

        ''' <summary>
        ''' X
        ''' </summary>
        Private myX As String = ""

        ''' <summary>
        ''' Y
        ''' </summary>
        Private myY As String = ""

#End Region

#Region "Properties"

        ''' <summary>
        ''' X
        ''' </summary>
        Public Property X() As String
            Get
                Return myX
            End Get
            Set(ByVal Value As String)
                myX = Value
            End Set
        End Property

        ''' <summary>
        ''' Y
        ''' </summary>
        Public Property Y() As String
            Get
                Return myY
            End Get
            Set(ByVal Value As String)
                myY = Value
            End Set
        End Property

#End Region

#Region "Constractor"

        ''' <summary>
        ''' Constructor
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "Copy"
        ''' <summary>
        ''' Copy Function
        ''' </summary>
        Public Function Copy() As CCommonDimension
            ' Strings are immutable, so assigning them gives an independent copy: changing the
            ' copy's X or Y never changes the source.
            Dim objDimV41 As New CCommonDimension
            With objDimV41
                .X = Me.X
                .Y = Me.Y
            End With
            Copy = objDimV41
        End Function
#End Region

#Region "Equals"
        ''' <summary>
        ''' Equals Function
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        Public Function Equals(ByVal objInfo As CCommonDimension) As Boolean
            ' objInfo must not be Nothing, and neither instance may have X or Y set to Nothing,
            ' because each check calls Equals on a string. The text is compared, not a number, so
            ' X "10" against "10.0" is unequal.
            With objInfo
                If Me.X.Equals(.X) = False Then
                    Equals = False
                    Exit Function
                End If
                If Me.Y.Equals(.Y) = False Then
                    Equals = False
                    Exit Function
                End If
            End With
            Equals = True
        End Function
#End Region

    End Class
End Namespace
