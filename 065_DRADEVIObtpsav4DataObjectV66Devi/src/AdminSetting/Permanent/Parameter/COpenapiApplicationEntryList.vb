' Keeps an ordered, typed list of COpenapiApplicationEntry items over CollectionBase, named
' OpenapiApplicationEntryList in XML by its XmlType attribute. Copy duplicates each entry through
' the entry's own Copy, and Equals checks for Nothing, then the count, then each entry in order.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' OpenapiApplicationEntry List class of Permanent value
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="OpenapiApplicationEntryList")> Public Class COpenapiApplicationEntryList
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' The indexer carries the element name OpenapiApplicationEntry for the XML serializer; an
        ''' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
        ''' </summary>
        <XmlElement(ElementName:="OpenapiApplicationEntry")> _
        Default Public Property Item(ByVal index As Integer) As COpenapiApplicationEntry
            Get
                Return CType(List(index), COpenapiApplicationEntry)
            End Get
            Set(ByVal value As COpenapiApplicationEntry)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' CollectionBase validation throws ArgumentNullException for Nothing; the result is the
        ''' index of the added entry.
        ''' </summary>
        Public Function Add(ByVal value As COpenapiApplicationEntry) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' Matching uses Object.Equals, which COpenapiApplicationEntry does not override, so only
        ''' the same instance is found.
        ''' </summary>
        Public Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COpenapiApplicationEntry)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As COpenapiApplicationEntryList
            Dim obj As New COpenapiApplicationEntryList
            For intCounter As Integer = 0 To Me.Count - 1
                obj.Add(Me.Item(intCounter).Copy)
            Next
            Return obj
        End Function

        Public Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            ' Entries are compared by position, so the same entries in another order make the
            ' lists unequal.
            For intCounter As Integer = 0 To Me.Count - 1
                If objInfo.Item(intCounter).Equals(Me.Item(intCounter)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace
