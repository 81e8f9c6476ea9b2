Namespace AdminSetting.Permanent

    ''' <summary>A class for list of openapi application group information</summary>
    Public Class COpenapiAppGroupList
        Inherits System.Collections.CollectionBase

#Region "Public method"
        ''' <summary>Accessor to list content.</summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.COpenapiAppGroup
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), Parameter.COpenapiAppGroup)
            End Get
            Set(ByVal Value As Parameter.COpenapiAppGroup)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add new item to a list of openapi application group information.</summary>
        ''' <param name="value">New data to be added.</param>
        ''' <returns>Index of new member in list.</returns>
        Public Function Add(ByVal value As Parameter.COpenapiAppGroup) As Integer
            ' This returns the position of the new item. Adding to a list of 2 items returns 2.
            Return (List.Add(value))
        End Function

        ''' <summary>Return the index of item.</summary>
        ''' <param name="value">An item data.</param>
        ''' <returns>An Index of specific item.</returns>
        Public Function IndexOf(ByVal value As Parameter.COpenapiAppGroup) As Integer
            ' IndexOf, Contains and Remove match by reference. COpenapiAppGroup only overloads
            ' Equals and does not override Object.Equals, so a field-identical copy is not found:
            ' IndexOf gives -1, Contains gives False, and Remove removes nothing.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert value to list data.</summary>
        ''' <param name="index">Index of data to be inserted.</param>
        ''' <param name="value">Data to be inserted.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.COpenapiAppGroup)
            List.Insert(index, value)
        End Sub

        ''' <summary>Remove a item from list.</summary>
        ''' <param name="value">Data to be removed.</param>
        Public Sub Remove(ByVal value As Parameter.COpenapiAppGroup)
            List.Remove(value)
        End Sub

        ''' <summary>Search a item in list by key index for specific value.</summary>
        ''' <param name="value">An item data to be searched.</param>
        ''' <returns>Result of checking. Contains: True, Not contains: False</returns>
        Public Function Contains(ByVal value As Parameter.COpenapiAppGroup) As Boolean
            Return (List.Contains(value))
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COpenapiAppGroupList
            ' Each item is duplicated with its own Copy, so the new list shares no item objects
            ' with this one. An empty list yields an empty list.
            Dim wkList As New COpenapiAppGroupList

            For ii As Integer = 0 To Me.Count - 1 Step 1
                wkList.Add(Me(ii).Copy)
            Next ii

            Return wkList
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Compare self and input value.</summary>
        ''' <param name="objInfo">
        '''     Target to compare.</param>
        ''' <returns>
        '''     Result of Compare. Same data: True, Other: False</returns>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
            ' Matching is order-sensitive: the same items in another order are unequal. Count is
            ' checked first, two empty lists are equal, and each pair uses the typed
            ' COpenapiAppGroup Equals.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For ii As Integer = 0 To Me.Count - 1 Step 1
                If objInfo(ii).Equals(Me(ii)) = False Then Return False
            Next ii
            Return True
        End Function
#End Region

    End Class

End Namespace
