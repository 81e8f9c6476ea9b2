' Carries a two-part version number, Major and Minor, as an XML-serializable object with both
' parts starting at 0.
Imports System
Imports System.Xml.Serialization

Namespace Constraints

    <XmlType(Namespace:="DataObjectV30.Device.Constraints")> _
    Public Class CXmlVersion
        Private _Major As Integer
        Private _Minor As Integer
        Public Property Major() As Integer
            Get
                Return _Major
            End Get
            Set(ByVal value As Integer)
                _Major = value
            End Set
        End Property
        Public Property Minor() As Integer
            Get
                Return _Minor
            End Get
            Set(ByVal value As Integer)
                _Minor = value
            End Set
        End Property

        Public Sub New()
            _Major = 0
            _Minor = 0
        End Sub

        ''' <summary>
        ''' Both parts are Integers, so assigning them makes a full copy.
        ''' </summary>
        Public Function Copy() As CXmlVersion
            Dim copyTarget As New CXmlVersion
            With copyTarget
                .Major = Me.Major
                .Minor = Me.Minor
            End With
            Return copyTarget
        End Function
        ''' <summary>
        ''' target must not be Nothing. Versions are equal only when both parts match: (3,0) equals
        ''' (3,0) but not (3,1). Only equality is offered here, not ordering.
        ''' </summary>
        Public Function Equals(ByVal target As CXmlVersion) As Boolean
            With target
                If Me.Major <> .Major Then Return False
                If Me.Minor <> .Minor Then Return False
            End With

            Return True
        End Function
    End Class

End Namespace
