Namespace AdminSetting.Permanent

    ''' <summary>A class for list of app information</summary>
    Public Class COpenapiAppList
        Inherits System.Collections.CollectionBase

#Region "Public method"
        ''' <summary>Accessor to list content.</summary>
        Default Public Property Item(ByVal index As Integer) As Parameter.COpenapiApp
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), Parameter.COpenapiApp)
            End Get
            Set(ByVal Value As Parameter.COpenapiApp)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add new item to a list of openapi app information.</summary>
        ''' <param name="value">New data to be added.</param>
        ''' <returns>Index of new member in list.</returns>
        Public Function Add(ByVal value As Parameter.COpenapiApp) As Integer
            ' This returns the position of the new item. On a list of 3 items it returns 3.
            Return (List.Add(value))
        End Function

        ''' <summary>Return the index of item.</summary>
        ''' <param name="value">An item data.</param>
        ''' <returns>An Index of specific item.</returns>
        Public Function IndexOf(ByVal value As Parameter.COpenapiApp) As Integer
            ' IndexOf, Contains and Remove match by reference. COpenapiApp only overloads Equals,
            ' so a copy with identical fields is not found, and Remove then changes nothing.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert value to list data.</summary>
        ''' <param name="index">Index of data to be inserted.</param>
        ''' <param name="value">Data to be inserted.</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.COpenapiApp)
            List.Insert(index, value)
        End Sub

        ''' <summary>Remove a item from list.</summary>
        ''' <param name="value">Data to be removed.</param>
        Public Sub Remove(ByVal value As Parameter.COpenapiApp)
            List.Remove(value)
        End Sub

        ''' <summary>Search a item in list by key index for specific value.</summary>
        ''' <param name="value">An item data to be searched.</param>
        ''' <returns>Result of checking. Contains: True, Not contains: False</returns>
        Public Function Contains(ByVal value As Parameter.COpenapiApp) As Boolean
            Return (List.Contains(value))
        End Function

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        '''     Create copy of instance.</summary>
        ''' <returns>
        '''     Copy of instance.</returns>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As COpenapiAppList
            Dim wkList As New COpenapiAppList

            ' Each item's own Copy is added, so the two lists share no item objects.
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
        Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
            ' The same items in a different order are unequal. Count is checked first, two empty
            ' lists are equal, and items are compared with the typed COpenapiApp Equals.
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
