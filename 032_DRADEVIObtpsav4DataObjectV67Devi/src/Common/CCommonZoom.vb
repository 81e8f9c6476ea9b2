' Holds X and Y as strings that start empty, with Copy producing an independent instance and
' Equals matching both coordinates exactly.
Option Explicit On

Namespace Common
Public Class CCommonZoom
#Region "  ATTRIBUTES  "
    ''' <summary>
    ''' Stored as text, so equality is textual: "1.0" and "1" count as different values.
    ''' </summary>
    Private myX As String = ""
    Private myY As String = ""
#End Region

#Region "  PROPERTIES "
    Public Property X() As String
        Get
            Return myX
        End Get
        Set(ByVal Value As String)
            myX = Value
        End Set
    End Property
    Public Property Y() As String
        Get
            Return myY
        End Get
        Set(ByVal Value As String)
            myY = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CCommonZoom
        Dim info As New CCommonZoom

        With info
            .X = X
            .Y = Y
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CCommonZoom) As Boolean
        With objInfo
            ' Ordinal, case-sensitive comparison of X, then Y. A Nothing argument, or an X or Y of
            ' this instance set to Nothing, raises NullReferenceException.
            If Not X.Equals(.X) Then Return False
            If Not Y.Equals(.Y) Then Return False
        End With

        Return True
    End Function

#End Region

End Class
End Namespace
