' Wraps a single string value as its own XML type so it can sit inside CValueInf; Copy makes a new
' wrapper around the same string, and Equals compares the strings.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CTargetValue
#Region "  ATTRIBUTES  "
    Private myValue As String = ""
#End Region

#Region "  PROPERTIES "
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
    Public Function Copy() As CTargetValue
        Dim info As New CTargetValue

        With info
            .Value = Value
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CTargetValue) As Boolean
        With objInfo
            ' Ordinal, case-sensitive comparison; a Nothing argument or a Value set to Nothing
            ' throws NullReferenceException instead of returning False.
            If Not Value.Equals(.Value) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
