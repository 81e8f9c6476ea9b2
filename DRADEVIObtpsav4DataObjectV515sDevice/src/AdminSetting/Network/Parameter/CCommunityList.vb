Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary> Class for the list of SNMP Community instances that contain info web page.</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CCommunityList
        Inherits CollectionBase

        ''' <summary>Get or set the item of the list specified by the index, in the list </summary>
        ''' <param name="index">The ID of the Community object stored in the list you want.</param>
        ''' <value>CCommunity</value>
        ''' <returns>CCommunity</returns>
        Default Public Property Item(ByVal index As Integer) As CCommunity
            Get
                Return CType(List(index), CCommunity)
            End Get
            Set(ByVal Value As CCommunity)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add an CCommunity object at the end of the list.</summary>
        ''' <param name="Value">Add CCommunity Object.</param>
        ''' <returns>Value Action Result</returns>
        ''' <remarks>Action Result.</remarks>
        Public Function Add(ByVal value As CCommunity) As Integer
            ' Duplicates are accepted. The list does not check Index or CommunityName for
            ' uniqueness, and Nothing can be added.
            Return (List.Add(value))
        End Function

        ''' <summary>Returns the index of a CCommunity object in the list.</summary>
        ''' <param name="value">The CCommunity object that you want to find its existence.</param>
        ''' <returns>The index of a CCommunity object to be found</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CCommunity) As Integer
            ' IndexOf, Contains and Remove match by reference through Object.Equals, not through
            ' the typed Equals on CCommunity.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert an CCommunity object to the list at the specified position.</summary>
        ''' <param name="index">The position that you want to insert the CCommunity to list.</param>
        ''' <param name="value">The CCommunity object that you want to insert to list.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CCommunity)
            List.Insert(index, value)
        End Sub

        ''' <summary>Removes the first occurrence of a specific CCommunity from the list.</summary>
        ''' <param name="value">The CCommunity object that you want to delete from list.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CCommunity)
            List.Remove(value)
        End Sub

        ''' <summary>Returns whether or not the list contains a specific CCommunity object.</summary>
        ''' <param name="value">The CCommunity object that you want to find.</param>
        ''' <returns>True : The value object is fond in the list </returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CCommunity) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>Copy all of properties in the list.</summary>
        ''' <returns>Coppy of the CCommunityList</returns>
        Public Function Copy() As CCommunityList
            Dim objCommunityList As New CCommunityList

            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                ' Each community is copied, so changing a name in the copy leaves this list
                ' untouched.
                objCommunityList.Add(Me.Item(intRow).Copy)
            Next intRow
            Return objCommunityList
        End Function

        ''' <summary>
        ''' Equals method
        ''' </summary>
        ''' <param name="objInfo">The Object to be compare</param>
        ''' <returns>True:Me = objInfo, False:Me != objInfo</returns>
        Public Overloads Function Equals(ByVal objInfo As CCommunityList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                ' Items are compared by position, so the same communities in a different order are
                ' unequal.
                If Not objInfo.Item(intRow).Equals(Me.Item(intRow)) Then
                    Return False
                End If
            Next intRow
            Return True
        End Function

        ''' <summary>
        ''' Get list item by access right
        ''' </summary>
        ''' <param name="_AccessRight"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessRight(ByVal _AccessRight As String) As CCommunity
            ' Returns the first community in list order whose AccessRight matches, or Nothing when
            ' none matches or the list is empty. The returned item is the stored instance, so
            ' changing it changes this list. With =, a Nothing argument matches an item whose
            ' AccessRight is "".
            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                If Me.Item(intRow).AccessRight = _AccessRight Then
                    Return Me.Item(intRow)
                End If
            Next intRow
            Return Nothing
        End Function

    End Class

End Namespace
