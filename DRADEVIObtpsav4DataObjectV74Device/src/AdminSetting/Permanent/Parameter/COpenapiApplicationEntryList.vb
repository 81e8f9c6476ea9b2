Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    ''' <summary>A class for list of Openapi Application Entry information</summary>
    <XmlType(TypeName:="OpenapiApplicationEntryList")>
    Public Class COpenapiApplicationEntryList
        Inherits System.Collections.CollectionBase

#Region "Public method"
        ''' <summary>Accessor to list content</summary>
        ''' <param name="index">Index of data</param>
        ''' <returns>Data (Openapi Application information)</returns>
        <XmlElement(ElementName:="OpenapiApplicationEntry")>
        Default Public Property Item(ByVal index As Integer) As COpenapiApplicationEntry
            Get
                ' This class is declared in the Parameter namespace, unlike the other list
                ' classes. XmlType fixes its XML type name as OpenapiApplicationEntryList. An
                ' index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
                Return CType(List(index), COpenapiApplicationEntry)
            End Get
            Set(ByVal value As COpenapiApplicationEntry)
                List(index) = value
            End Set
        End Property

        ''' <summary>Add new item to a list of Openapi Application information</summary>
        ''' <param name="value">New data to be added</param>
        ''' <returns>Index of new member in list</returns>
        Public Function Add(ByVal value As COpenapiApplicationEntry) As Integer
            ' This returns the new item's position. Adding to an empty list returns 0.
            Return (List.Add(value))
        End Function

        ''' <summary>Return the index of item</summary>
        ''' <param name="value">An item data</param>
        ''' <returns>An Index of specific item</returns>
        Public Function IndexOf(ByVal value As COpenapiApplicationEntry) As Integer
            ' IndexOf, Contains and Remove use Object.Equals, which COpenapiApplicationEntry does
            ' not override. A different object with identical Index and Name is therefore not
            ' matched.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert value to list data</summary>
        ''' <param name="index">Index of data to be inserted</param>
        ''' <param name="value">Data to be inserted</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApplicationEntry)
            List.Insert(index, value)
        End Sub

        ''' <summary>Remove a item from list</summary>
        ''' <param name="value">Data to be removed</param>
        Public Sub Remove(ByVal value As COpenapiApplicationEntry)
            List.Remove(value)
        End Sub

        ''' <summary>Search a item in list by key index for specific value</summary>
        ''' <param name="value">An item data to be searched</param>
        ''' <returns>Result of checking. Contains: True, Not contains: False</returns>
        Public Function Contains(ByVal value As COpenapiApplicationEntry) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        '''     Create copy of instance.
        ''' </summary>
        ''' <returns>
        '''     Copy of instance.
        ''' </returns>
        Public Function Copy() As COpenapiApplicationEntryList
            ' Items are duplicated with their own Copy, so changes to the new list's entries do
            ' not reach this list. An empty list gives an empty copy.
            Dim wkList As New COpenapiApplicationEntryList

            For i As Integer = 0 To (Me.Count - 1)
                wkList.Add(Me(i).Copy)
            Next i

            Return wkList
        End Function

        ''' <summary>
        '''     Compare self and input value.
        ''' </summary>
        ''' <param name="objInfo">
        '''     Target to compare.
        ''' </param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenapiApplicationEntryList) As Boolean
            ' Matching is order-sensitive. Count is compared before any item, two empty lists are
            ' equal, and each pair uses the typed entry Equals.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To (Me.Count - 1)
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next i

            Return True
        End Function

#End Region

    End Class
End Namespace
