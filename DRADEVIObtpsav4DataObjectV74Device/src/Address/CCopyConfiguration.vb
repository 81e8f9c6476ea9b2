' Holds two string settings for copy configuration: Support and MaxValue. The class is serialized
' under the DataObjectV74.Device.Address XML namespace. It is shaped like CAddressConfiguration
' without UserEdit, with a value Copy and a field-by-field Equals.
Imports System.Xml.Serialization

Namespace Address

    <XmlType(Namespace:="DataObjectV74.Device.Address")>
    Public Class CCopyConfiguration

#Region "Property"
        '==========================================================================
        '   Property region
        '==========================================================================
        Public Property Support() As String
            Get
                Return mySupport
            End Get
            Set(ByVal Value As String)
                mySupport = Value
            End Set
        End Property
        ''' <summary>
        ''' Defaults to "" so Equals can compare a new instance without a Nothing check.
        ''' </summary>
        Private mySupport As String = ""

        Public Property MaxValue() As String
            Get
                Return myMaxValue
            End Get
            Set(ByVal Value As String)
                myMaxValue = Value
            End Set
        End Property
        ''' <summary>
        ''' Stored as text; no numeric parsing or range check happens here.
        ''' </summary>
        Private myMaxValue As String = ""

#End Region

#Region "Constructor"
        '========================================================================
        '   Constructor region
        '========================================================================
        ' Constructor default.
        '
#End Region

#Region "CopyMethod"
        '==========================================================================
        '   Copy Method region
        '==========================================================================
        Public Function Copy() As CCopyConfiguration
            ' Strings are immutable, so assigning them gives an independent copy.
            Dim c As CCopyConfiguration = New CCopyConfiguration()
            c.Support = Support
            c.MaxValue = MaxValue
          

            Return c
        End Function
#End Region

#Region "EqualMethod"
        '==========================================================================
        '   Equal Method region
        '==========================================================================
        Public Overloads Function Equals(ByVal objInfo As CCopyConfiguration) As Boolean
            Dim c As CCopyConfiguration

            ' A Nothing argument raises NullReferenceException at the first comparison rather than
            ' returning False.
            c = objInfo

            ' Comparison is ordinal and case-sensitive, so values that differ only in case are
            ' unequal.
            If Not Me.Support.Equals(c.Support) Then
                Return False
            End If
            If Not Me.MaxValue.Equals(c.MaxValue) Then
                Return False
            End If
            
            ' Clearing the local variable has no effect on the result.
            c = Nothing
            Return True
        End Function
#End Region

    End Class
  
End Namespace
