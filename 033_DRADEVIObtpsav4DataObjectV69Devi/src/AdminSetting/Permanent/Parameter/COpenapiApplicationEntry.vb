' Defines an application entry with index and name strings and a CollectionBase-backed list of
' such entries, serialized as OpenapiApplicationEntryList. The list's Copy duplicates every entry
' through the entry's Copy, and its Equals compares counts and then entries pairwise in order
' using the entry's typed Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter
Public Class COpenapiApplicationEntry
    ''' <summary>
    ''' Properties without an access modifier are Public in a class; both default to empty strings.
    ''' </summary>
    Property Index As String
    Property Name As String
    
    Public Sub New()
        Index = ""
        Name = ""
    End Sub
    Public Function Copy() As COpenapiApplicationEntry
        Dim target As New COpenapiApplicationEntry
        With target
            .Index = Me.Index
            .Name = Me.Name
        End With
        Return target
    End Function
    ''' <summary>
    ''' Ordinal, case-sensitive comparison of Index then Name; objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntry) As Boolean
        With objInfo
            If Not Me.Index.Equals(.Index) Then
                Return False
            End If
            If Not Me.Name.Equals(.Name) Then
                Return False
            End If
        End With
        Return True
    End Function
End Class
<XmlType(TypeName:="OpenapiApplicationEntryList")> _
Public Class COpenapiApplicationEntryList
    Inherits CollectionBase

    <XmlElement(ElementName:="OpenapiApplicationEntry")> _
    Default Public Property Item(ByVal index As Integer) As COpenapiApplicationEntry
        Get
            Return CType(List(index), COpenapiApplicationEntry)
        End Get
        Set(ByVal value As COpenapiApplicationEntry)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As COpenapiApplicationEntry) As Integer
        Return CType(List.Add(value), Integer)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove use Object.Equals, which the entry does not override, so they
    ''' find only the same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
        Return CType(List.IndexOf(value), Integer)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
        List.Insert(index, CType(value, COpenapiApplicationEntry))
    End Sub

    Public Sub Remove(ByVal value As COpenapiApplicationEntry)
        List.Remove(CType(value, COpenapiApplicationEntry))
    End Sub

    Public Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
        Return List.Contains(CType(value, COpenapiApplicationEntry))
    End Function

    ''' <summary>
    ''' The new list holds fresh entry objects, so editing them leaves this list unchanged.
    ''' </summary>
    Public Function Copy() As COpenapiApplicationEntryList
        Dim temp As New COpenapiApplicationEntryList
        For idx As Integer = 0 To Me.Count - 1
            temp.Add(Me.Item(idx).Copy())
        Next
        Return temp
    End Function

    ''' <summary>
    ''' A Nothing argument or a count mismatch returns False before any element is touched; two
    ''' empty lists are equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For idx As Integer = 0 To Me.Count - 1
            If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
