' Holds one selectable item as an ID and a name, both stored as strings that start empty. Copy
' builds a new item field by field, and the typed Equals compares both fields; CSelectionList
' relies on these two methods for its own Copy and Equals.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    <XmlTypeAttribute(Namespace:="DataObjectV613.Device.UserAuth.Parameter")> _
    Public Class CSelectionData
        
#Region "Field"
        Private myID As String
        Private myName As String
#End Region

#Region "Property"
        Public Property ID() As String
            Get
                Return myID
            End Get
            Set(ByVal value As String)
                myID = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

#End Region

#Region "Constractor"
        Public Sub New()
            ' Starting both fields as "" rather than Nothing lets Equals call String.Equals on a
            ' new instance without failing.
            myID = ""
            myName = ""
        End Sub

#End Region
        Public Function Copy() As CSelectionData
            Dim clone As New CSelectionData
            With clone
                .ID = Me.ID
                .Name = Me.Name
            End With
            Return clone
        End Function

        ''' <summary>
        ''' Compares ID and then Name with String.Equals, which is ordinal and case-sensitive, so
        ''' "a" and "A" differ. objInfo must not be Nothing. This overload does not override
        ''' Object.Equals, so collection lookups still match by reference.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CSelectionData) As Boolean
            With objInfo
                If Not Me.ID.Equals(.ID) Then Return False
                If Not Me.Name.Equals(.Name) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace
