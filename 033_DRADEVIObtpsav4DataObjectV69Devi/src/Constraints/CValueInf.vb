' One entry in a CValueList, holding a CTargetValue; Copy and Equals simply pass through to that
' single child.
Option Explicit On

Namespace Constraints
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV69.Device.Constraints")> _
Public Class CValueInf
#Region "  ATTRIBUTES  "
    ''' <summary>
    ''' Created at construction so Copy and Equals can dereference it without a null check; setting
    ''' it to Nothing makes both throw.
    ''' </summary>
    Private myTargetValue As New CTargetValue
#End Region

#Region "  PROPERTIES "
    Public Property TargetValue() As CTargetValue
        Get
            Return myTargetValue
        End Get
        Set(ByVal Value As CTargetValue)
            myTargetValue = Value
        End Set
    End Property
#End Region

#Region "  METHODS  "
    ' ---------------------------------------------------------------------
    ' Make copy of instance
    ' ---------------------------------------------------------------------
    Public Function Copy() As CValueInf
        Dim info As New CValueInf

        With info
            .TargetValue = TargetValue.Copy()
        End With

        Return info
    End Function

    ' -----------------------------------------------------------------------
    ' Compare with target instance
    ' -----------------------------------------------------------------------
    Public Function Equals(ByVal objInfo As CValueInf) As Boolean
        With objInfo
            ' A Nothing objInfo throws here rather than returning False, unlike the Equals of the
            ' list classes.
            If Not TargetValue.Equals(.TargetValue) Then Return False
        End With

        Return True
    End Function

#End Region
End Class
End Namespace
