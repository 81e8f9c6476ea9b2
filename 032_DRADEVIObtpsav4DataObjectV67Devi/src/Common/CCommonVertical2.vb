' Holds a direction and a value as two strings that start empty. Copy builds a new instance field
' by field, and Equals compares the two fields in order.
Option Explicit On

Namespace Common
Public Class CCommonVertical2
#Region "  ATTRIBUTES  "
    Private myDirection As String = ""
    Private myValue As String = ""
#End Region

#Region "  PROPERTIES "
    Public Property Direction() As String
        Get
            Return myDirection
        End Get
        Set(ByVal Value As String)
            myDirection = Value
        End Set
    End Property
    Public Property Value() As String
        Get
            Return myValue
        End Get
        Set(ByVal Value As String)
            myValue = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CCommonVertical2
        ' Strings are immutable, so plain assignment gives the copy the same text while later sets
        ' on either instance stay independent.
        Dim info As New CCommonVertical2

        With info
            .Direction = Direction
            .Value = Value
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CCommonVertical2) As Boolean
        ' Ordinal, case-sensitive comparison, Direction first. A Nothing argument, or a Direction
        ' or Value of this instance set to Nothing, raises NullReferenceException instead of
        ' returning False.
        With objInfo
            If Not Direction.Equals(.Direction) Then Return False
            If Not Value.Equals(.Value) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
