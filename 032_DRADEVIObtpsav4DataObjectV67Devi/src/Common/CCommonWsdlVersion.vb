' Stores a two-part version as the strings Maior and Minor, with a field-by-field Copy and an
' ordinal Equals that CCommonWsdl calls for its Version.
Option Explicit On

Namespace Common
Public Class CCommonWsdlVersion
#Region "  ATTRIBUTES  "
    ''' <summary>
    ''' Kept as text, so no numeric meaning applies: "2" and "02" are different values to Equals.
    ''' </summary>
    Private myMaior As String = ""
    Private myMinor As String = ""
#End Region

#Region "  PROPERTIES "
    Public Property Maior() As String
        Get
            Return myMaior
        End Get
        Set(ByVal Value As String)
            myMaior = Value
        End Set
    End Property
    Public Property Minor() As String
        Get
            Return myMinor
        End Get
        Set(ByVal Value As String)
            myMinor = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CCommonWsdlVersion
        ' Each field is a string, so assignment is enough for an independent copy.
        Dim info As New CCommonWsdlVersion

        With info
            .Maior = Maior
            .Minor = Minor
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CCommonWsdlVersion) As Boolean
        With objInfo
            ' Maior is checked before Minor and the first mismatch returns False. A Nothing
            ' argument raises NullReferenceException at the member access.
            If Not Maior.Equals(.Maior) Then Return False
            If Not Minor.Equals(.Minor) Then Return False
        End With

        Return True
    End Function


#End Region
End Class
End Namespace
