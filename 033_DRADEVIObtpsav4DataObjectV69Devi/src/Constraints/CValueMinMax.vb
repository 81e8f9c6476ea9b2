' Holds a pair of Long bounds, Min and Max, both starting at 0, which the XML serializer writes
' under the DataObjectV69.Device.Constraints namespace. Copy builds a fresh instance value by
' value, and Equals compares both bounds. Nothing here checks that Min is not above Max.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CValueMinMax
#Region "  ATTRIBUTES  "
    Private myMin As Long = 0
    Private myMax As Long = 0
#End Region

#Region "  PROPERTIES "
    Public Property Min() As Long
        Get
            Return myMin
        End Get
        Set(ByVal Value As Long)
            myMin = Value
        End Set
    End Property
    Public Property Max() As Long
        Get
            Return myMax
        End Get
        Set(ByVal Value As Long)
            myMax = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CValueMinMax
        Dim info As New CValueMinMax

        With info
            .Min = Min
            .Max = Max
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CValueMinMax) As Boolean
        ' A Nothing argument raises NullReferenceException at the first member read instead of
        ' returning False.
        With objInfo
            ' Min is checked before Max, and either mismatch ends the comparison.
            If Not Min.Equals(.Min) Then Return False
            If Not Max.Equals(.Max) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
