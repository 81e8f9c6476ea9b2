' Wraps a single text value in the XML namespace set by XmlType, with a Copy and an exact-text
' Equals.
Imports System.Xml.Serialization

Namespace Constraints
    <XmlType(Namespace:="DataObjectV55.Device.Constraints")> _
    Public Class CTargetValue
        Private myValue As String

        ''' <summary>
        ''' Value starts as "" so Equals can run on a new instance without a NullReferenceException.
        ''' </summary>
        Sub New()
            myValue = ""
        End Sub

        Public Property Value() As String
            Get
                Return myValue
            End Get
            Set(ByVal value As String)
                myValue = value
            End Set
        End Property

        Public Function Copy() As CTargetValue
            Dim obj As New CTargetValue
            With obj
                .Value = Me.Value
            End With
            Return obj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CTargetValue) As Boolean
            ' objInfo must not be Nothing; the comparison is ordinal and case-sensitive, so "A"
            ' and "a" differ.
            Dim obj As CTargetValue = objInfo
            If Not Me.Value.Equals(obj.Value) Then
                Return False
            End If
            Return True
        End Function
    End Class
End Namespace
