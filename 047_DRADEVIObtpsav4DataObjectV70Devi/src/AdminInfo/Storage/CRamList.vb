Imports System

Namespace AdminInfo.Storage
    ''' <summary>
    ''' Typed list of CRam items. CollectionBase rejects Nothing on Add, Insert and the indexer, so
    ''' every stored item is non-null.
    ''' </summary>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV70.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits System.Collections.CollectionBase

#Region "Method"
        ''' <summary>
        ''' get/set CRam value.
        ''' </summary>
        ''' <param name="index">index of the list.</param>
        ''' <value>
        ''' <b>CRam type</b>: CRam value.
        ''' </value>
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' Throws ArgumentOutOfRangeException when index is outside 0 to Count - 1.
                Return CType(List.Item(index), CRam)
            End Get
            Set(ByVal value As CRam)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add a new member to collection.
        ''' </summary>
        ''' <param name="value"><b>CRam type</b>: The object to be added.</param>
        ''' <returns><b>Integer type</b>: Added position.</returns>        
        Public Function Add(ByVal value As CRam) As Integer
            ' Returns the new item's position, which equals the old Count. Adding to a list of 2
            ' items returns 2.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Get the index of the object in the collection.
        ''' </summary>
        ''' <param name="value"><b>CRam type</b>:  The object to locate.</param>
        ''' <returns><b>Integer type</b>: the index of the object. </returns>        
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Insert the object into the collection by the specified position.
        ''' </summary> 
        ''' <param name="index"><b>Integer type</b>:   The index of the position.</param>
        ''' <param name="value"><b>CRam type</b>:  The object to be inserted.</param>        
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            ' Index may range from 0 to Count. Inserting at Count appends the item.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the specified object from the collection.
        ''' </summary>
        ''' <param name="value"><b>CRam type</b>:  The object to be removed.</param>
        Public Sub Remove(ByVal value As CRam)
            ' Throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determines whether the collection contains the specified object.
        ''' </summary>
        ''' <param name="value"><b>CRam type</b>:  the specified object.</param>
        ''' <returns><b>Boolean type</b>: true - the collection contains the specified object, and false - does not contains the object.</returns>        
        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CRamList
            Dim oCopy As New CRamList
            For i As Integer = 0 To Me.Count - 1
                ' The new list holds the results of CRam.Copy rather than the same items, in the
                ' same order.
                oCopy.Add(Me.Item(i).Copy)
            Next
            Return oCopy
        End Function

        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Lists of different length are unequal. Two empty lists are equal.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim iCount As Integer = Me.Count - 1
            For i As Integer = 0 To iCount
                ' Items are compared by position, so the same items in another order make the
                ' lists unequal.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
