' Holds an Integer major and minor number pair, both starting at 0, which the XML serializer
' writes under the DataObjectV69.Device.Constraints namespace. Copy clones both numbers into a new
' instance. Equals reports True only when both match, so 1.2 and 1.3 differ on Minor alone.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CXmlVersion
#Region "  ATTRIBUTES  "
    Private myMajor As Integer = 0
    Private myMinor As Integer = 0
#End Region

#Region "  PROPERTIES "
    Public Property Major() As Integer
        Get
            Return myMajor
        End Get
        Set(ByVal Value As Integer)
            myMajor = Value
        End Set
    End Property
    Public Property Minor() As Integer
        Get
            Return myMinor
        End Get
        Set(ByVal Value As Integer)
            myMinor = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CXmlVersion
        ' Both fields are value types, so the copy shares no state with the source.
        Dim info As New CXmlVersion

        With info
            .Major = Major
            .Minor = Minor
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CXmlVersion) As Boolean
        ' Passing Nothing raises NullReferenceException here instead of yielding False.
        With objInfo
            If Not Major.Equals(.Major) Then Return False
            If Not Minor.Equals(.Minor) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
