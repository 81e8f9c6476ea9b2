Option Strict On
Option Explicit On

Namespace AdminSetting.Permanent.Parameter
    ''' <summary>
    ''' Typed list of CPrefixSetting built on CollectionBase. CollectionBase rejects Nothing on Add,
    ''' Insert and Item set with ArgumentNullException, so stored items are never Nothing.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlType(Namespace:="DataObject.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CPrefixSettingCollection
        Inherits System.Collections.CollectionBase

    #Region "Properties"

        Default Public Overloads Property Item(ByVal index As Integer) As CPrefixSetting
            Get
                ' An index below 0 or at least Count throws ArgumentOutOfRangeException.
                Return CType(List(index), CPrefixSetting)
            End Get
            Set(ByVal value As CPrefixSetting)
                List(index) = value
            End Set
        End Property

    #End Region

    #Region "Public Method"
        ''' <summary>
        ''' Adds the specified object to the end of the collection
        ''' </summary>
        ''' <param name="value">The object to add to the collection</param>
        ''' <returns>The collection index of value</returns>
        Public Function Add(ByVal value As CPrefixSetting) As Integer
            ' Returns the position the item was stored at, which is Count before the call.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' Searches for the specified object and returns the zero-based index of the first occurrence within the entire collection
        ''' </summary>
        ''' <param name="value">The object to find in the collection</param>
        ''' <returns>The zero-based index of the first occurrence of value within the entire collection, if found; otherwise, -1</returns>
        Public Function IndexOf(ByVal value As CPrefixSetting) As Integer
            ' The search uses Object.Equals, and CPrefixSetting only overloads the typed Equals.
            ' So this finds the same instance, not an equal copy. Contains and Remove behave the
            ' same way.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' Inserts the specified object into the collection at the specified index
        ''' </summary>
        ''' <param name="index">The zero-based index at which value should be inserted</param>
        ''' <param name="value">The object to insert into the collection</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixSetting)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Removes the first occurrence of the specified object from the collection
        ''' </summary>
        ''' <param name="value">The object to remove from the collection</param>
        Public Sub Remove(ByVal value As CPrefixSetting)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' Determine whether an element is in the collection
        ''' </summary>
        ''' <param name="value">The object to locate in the collection</param>
        ''' <returns>true if value is found in the collection; otherwise, false</returns>
        Public Function Contains(ByVal value As CPrefixSetting) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy content of Current parameter instance to other instance.
        ''' </summary>
        ''' <returns>Other instance of PrefixSettingCollection</returns>
        Public Function Copy() As CPrefixSettingCollection
            Dim retCollection As New CPrefixSettingCollection
            For i As Integer = 0 To (Me.Count - 1)
                ' Each entry goes through CPrefixSetting.Copy, so the new collection shares no
                ' entry with this one.
                retCollection.Add(Me.Item(i).Copy())
            Next

            Return retCollection
        End Function

    #Region "Compare"
        ''' <summary>Compare two parameter object</summary>
        ''' <param name="objInfo">Parameters to compare</param>
        ''' <returns>True: if the two parameters are same, FALSE when parameters are not</returns>
        Public Overloads Function Equals(ByVal objInfo As CPrefixSettingCollection) As Boolean
            ' Unlike the entry Equals, Nothing returns False here instead of throwing.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To (Me.Count - 1)
                ' Entries are compared by position, so the same entries in a different order are
                ' unequal. Because the entry Equals ignores EditFlag, edit state is ignored here
                ' as well.
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function
    #End Region

    #Region "Acess Parameter"
        ''' <summary>
        ''' Indicate that this parameter existed error on name or prefix
        ''' </summary>
        Public Function IsError() As Boolean
            ' True when any entry is in an error state. An empty collection returns False.
            For i As Integer = 0 To (Me.Count - 1)
                If Me.Item(i).IsError() Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Indicate that this parameter was modified (edited)
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' True when any entry is Modified, Appended or Deleted. An empty collection returns
            ' False.
            For i As Integer = 0 To (Me.Count - 1)
                If Me.Item(i).IsEdited() Then Return True
            Next
            Return False
        End Function

    #End Region
    #End Region

    End Class
End Namespace
