Namespace Version

    ''' <summary>
    ''' Script Interface Support Version List Information Object class.
    ''' </summary>
    ''' <remarks>Inherite CollectionBase.</remarks>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="DataObjectV41.Device.Version")> _
    Public Class COpenAPISupportVersionList
        Inherits CollectionBase

        ''' <summary>
        ''' Main operate to collection.
        ''' </summary>
        ''' <param name="index">Specify array number.</param>
        ''' <value></value>
        ''' <returns>Return the support version information.</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As COpenAPISupportVersion
            Get
                ' Add and Insert accept Nothing, so this can return Nothing. An index outside 0 to
                ' Count - 1 throws ArgumentOutOfRangeException.
                Return DirectCast(MyBase.List(index), COpenAPISupportVersion)
            End Get
            Set(ByVal value As COpenAPISupportVersion)
                MyBase.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Add new Support Version information to collection.
        ''' </summary>
        ''' <param name="value">The new Support Version informaiton will add to collection.</param>
        ''' <returns>Return array number that addead.</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As COpenAPISupportVersion) As Integer
            ' Returns the position of the new item, which is Count - 1 after the add.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' Acquire array number which Support Version information of input is saved.
        ''' </summary>
        ''' <param name="value">For acquire Support Version information.</param>
        ''' <returns>Return array number.</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As COpenAPISupportVersion) As Integer
            ' Matching uses Object.Equals, which this item class does not override. A copy with
            ' equal content is therefore not found, and the result is -1.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Insert the Support Version information into the specified position in the collection.
        ''' </summary>
        ''' <param name="index">Array number.</param>
        ''' <param name="value">Device Version information that will be inserted.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As COpenAPISupportVersion)
            ' The index may range from 0 to Count. An index equal to Count appends to the end.
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Remove the Support Version information of specified from collection.
        ''' </summary>
        ''' <param name="value">The Support Version information will be removed.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As COpenAPISupportVersion)
            ' Removes the first item with the same reference. CollectionBase throws
            ' ArgumentException when the value is not in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' Check the collection is contain of the Support Version information specified.
        ''' </summary>
        ''' <param name="value">The Support Version information will check if it is in the collection.</param>
        ''' <returns>Return true if contained.</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As COpenAPISupportVersion) As Boolean
            ' Like IndexOf, this matches by reference, not by content.
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Create the same collection as itself, and Return.
        ''' </summary>
        ''' <returns>Return the copied Support Version collection.</returns>
        ''' <remarks></remarks>
        Public Function Copy() As COpenAPISupportVersionList
            'Define variable
            Dim supportCollection As New COpenAPISupportVersionList

            For itemIndex As Integer = 0 To Me.Count - 1
                ' Each element is copied, so the new list does not hold the items of this list. A
                ' Nothing element throws here.
                supportCollection.Add(CType(Me.Item(itemIndex), COpenAPISupportVersion).Copy)
            Next

            Return supportCollection
        End Function

        ''' <summary>
        ''' Check the equivalence of the input information and Support Version information list.
        ''' </summary>
        ''' <param name="objInfo">A Support Version Information list that will check the equivalence of this information.</param>
        ''' <returns>Return the Equivalence</returns>
        ''' <remarks>Comparing each element of list.</remarks>
        Public Overloads Function Equals(ByVal objInfo As COpenAPISupportVersionList) As Boolean

            'Check the equivalence
            If objInfo Is Nothing Then
                ' A list is never equal to Nothing. Two empty lists are equal.
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                For itemIndex As Integer = 0 To Me.Count - 1
                    ' Elements are compared by position, so the same items in a different order
                    ' make the lists unequal.
                    If Not objInfo.Item(itemIndex).Equals(CType(Me.Item(itemIndex), COpenAPISupportVersion)) Then
                        Return False
                    End If
                Next
            End If

            Return True
        End Function

    End Class

End Namespace
