' Holds the Support and MaxValue strings, both empty by default, with a value copy and a
' property-by-property equality check.
Namespace Address
#Region "Access from DataObjectV*."

''' --------------------------------------------------------------------------------------------------------
''' <summary>The class defines Address Configuration Info.</summary>
''' --------------------------------------------------------------------------------------------------------
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV65.Device.Address")> _
Public Class CCopyConfiguration

#Region "Property"

    ' -------------------------------------------------------------------------------
    ' Access from DataObjectV*.Converter
    ' -------------------------------------------------------------------------------

    ''' <summary>Counts.</summary>
    Private mySupport As String = ""

    Public Property Support() As String
        Get
            Return Me.mySupport
        End Get
        Set(ByVal value As String)
            Me.mySupport = value
        End Set
    End Property


    ''' <summary>Counts.</summary>
    Private myMaxValue As String = ""

    Public Property MaxValue() As String
        Get
            Return Me.myMaxValue
        End Get
        Set(ByVal value As String)
            Me.myMaxValue = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>Copy Constructor.</summary>
    Public Function Copy() As CCopyConfiguration

        Dim objNew As New CCopyConfiguration

        With objNew

            ' Plain string assignment gives an independent copy, since strings cannot be changed
            ' in place.
            .Support = Me.Support
            .MaxValue = Me.MaxValue

        End With

        Return objNew

    End Function

    ''' <summary>Compare Object.</summary>
    Public Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean

        ' objInfo must be non-Nothing, and so must this instance's Support and MaxValue, because
        ' Equals is called on them. The match is exact, so "10" differs from "10 ".
        With objInfo

            ' Support is checked first, and a mismatch returns False without looking at MaxValue.
            If Not Me.Support.Equals(.Support) Then
                Return False
            End If

            If Not Me.MaxValue.Equals(.MaxValue) Then
                Return False
            End If

        End With

        Return True

    End Function

#End Region

End Class

#End Region

End Namespace
