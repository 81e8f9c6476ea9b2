' Describes a box's attributes as three strings: a category, a type and an access attribute,
' defaulting to "Functional", "User" and "Public". New and SetDefault assign those same defaults,
' so a reset instance equals a fresh one. Copy builds a new instance from the current values.
' Equals compares the three strings in order with exact, case-sensitive comparison and returns
' False at the first difference.
Imports System.Text
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter

Namespace Address.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.Address.Parameter")> _
    Public Class CBoxAttribute
        Private myCategory As String
        Private myType As String
        Private myAttribute As String

        Public Property Category() As String
            Get
                Return myCategory
            End Get
            Set(ByVal value As String)
                myCategory = value
            End Set
        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal value As String)
                myType = value
            End Set
        End Property

        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get
            Set(ByVal value As String)
                myAttribute = value
            End Set
        End Property
        Public Sub New()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub

        ''' <summary>
        ''' Assigning the strings directly is enough for an independent copy, since strings cannot
        ''' be changed in place.
        ''' </summary>
        Public Function Copy() As CBoxAttribute
            Dim objInfo As New CBoxAttribute
            With objInfo
                .Category = Me.Category
                .Type = Me.Type
                .Attribute = Me.Attribute
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo and all three of this instance's strings must not be Nothing. For example,
        ''' Category "Functional" against "functional" returns False at the first check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            With objInfo
                If Not Me.Category.Equals(.Category) Then
                    Return False
                End If
                If Not Me.Type.Equals(.Type) Then
                    Return False
                End If
                If Not Me.Attribute.Equals(.Attribute) Then
                    Return False
                End If
            End With
            Return True
        End Function

        Public Sub SetDefault()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub
    End Class

End Namespace
