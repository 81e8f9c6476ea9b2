''' <summary>
''' A typed list of constraint entries over CollectionBase. The typed methods accept only
''' CConstraintsDataInf, but the base IList does not check the type. Anything else added that
''' way makes the Item getter throw InvalidCastException.
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

#Region "Property"
    ''' <summary>
    ''' Default Property "Item" of list object.
    ''' </summary>
    ''' <param name="Index">Specify index.</param>
    ''' <value>Arguments "Index" to get/set objects.</value>
    ''' <returns>Set/Get objects.</returns>
    Public Default Overloads Property Item(ByVal index As Integer) As Device.Constraints.CConstraintsDataInf
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return CType(List.Item(index), Device.Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Device.Constraints.CConstraintsDataInf)
            List.Item(index) = value
        End Set
    End Property
#End Region

#Region "Method"
    ''' <summary>
    '''  Add new object into collection.
    ''' </summary>
    ''' <param name="value">Specified object.</param>
    ''' <returns>Added object position.</returns>
    Public Function Add(ByVal value As Device.Constraints.CConstraintsDataInf) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' Specify object position.
    ''' </summary>
    ''' <param name="value">Specified object.</param>
    ''' <returns>Specified object position.</returns>
    ''' <remarks>If object does not exist the value of -1 will be returned.</remarks>
    Public Function IndexOf(ByVal value As Device.Constraints.CConstraintsDataInf) As Integer
        ' Lookup uses each element's Object.Equals, not the typed Equals overload.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Insert object into collection at specified index.
    ''' </summary>
    ''' <param name="index">Specified index.</param>
    ''' <param name="value">Specified object.</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As Device.Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Remove the specified object.
    ''' </summary>
    ''' <param name="value">Specified object.</param>
    Public Sub Remove(ByVal value As Device.Constraints.CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when the value is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' Determines whether an element is in the collection.
    ''' </summary>
    ''' <param name="value">Specified object.</param>
    ''' <returns>True if items is found in the list; otherwise, false.</returns>
    Public Function Contains(ByVal value As Device.Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

#Region "Create copy of the current object and returns it."
    ''' <summary>
    ''' Create copy of the current object and returns it.
    ''' </summary>
    ''' <returns>CopyObject: This is an object that is identical to this.</returns>
    Public Overloads Function Copy() As CConstraintsDataList
        ' Element order is kept, and each element is copied through its own Copy. A Nothing
        ' element makes this throw.
        Dim objInfo As New CConstraintsDataList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            objInfo.Add(Me(i).Copy)
        Next
        Return objInfo
    End Function
#End Region

#Region "Compare the value of the specified object."
    ''' <summary>
    ''' Compare the value of the specified object.
    ''' </summary>
    ''' <param name="objInfo">to compare</param>
    ''' <returns>True if items is identical; otherwise, false.</returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Unlike the container classes, Nothing returns False here instead of throwing. Order
        ' matters: the same entries in a different order count as unequal.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' The call is made on the other list's element, so its Equals decides the result.
            If Not objInfo(i).Equals(Me(i)) Then Return False
        Next
        Return True
    End Function
#End Region

#End Region
End Class
