' Holds two string settings, Support and MaxValue, both defaulting to empty strings; Copy
' transfers both values to a new instance and Equals compares them in turn.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Namespace Address

<XmlType(Namespace:="DataObjectV521.Device.Address")> _
Public Class CCopyConfiguration

    Private mySupport As String = ""
    Public Property Support() As String
        Get
            Return mySupport
        End Get
        Set(ByVal value As String)
            mySupport = value
        End Set
    End Property
    Private myMaxValue As String = ""
    Public Property MaxValue() As String
        Get
            Return myMaxValue
        End Get
        Set(ByVal value As String)
            myMaxValue = value
        End Set
    End Property
    Public Function Copy() As CCopyConfiguration
        Dim objPastLoc As New CCopyConfiguration()
        With objPastLoc
            .Support = Me.Support
            .MaxValue = Me.MaxValue
        End With
        Copy = objPastLoc
    End Function

    Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
        With objInfo
            ' Case-sensitive ordinal comparison that stops at the first difference; objInfo must
            ' be non-Nothing because its members are read without a check.
            If (Not Me.Support.Equals(.Support)) Then Return (False)
            If (Not Me.MaxValue.Equals(.MaxValue)) Then Return (False)
        End With
        Return (True)
    End Function
End Class
End Namespace
