Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>List of individual Diffie-Hellman information</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDiffieHellmanList
        Inherits CollectionBase

        ''' <summary>Maximum number of items</summary>
        Public Const MAX_COUNT As Integer = 4

        ''' <summary>Constructor</summary>
        Public Sub New()
        End Sub

        ''' <summary>Get or set the item of the list specified by the index</summary>
        ''' <param name="index">The position of the item in the list</param>
        ''' <value>CDiffieHellmanInfo</value>
        ''' <returns>CDiffieHellmanInfo</returns>
        Default Public Property Item(ByVal index As Integer) As CDiffieHellmanInfo
            Get
                Return CType(List(index), CDiffieHellmanInfo)
            End Get
            Set(ByVal Value As CDiffieHellmanInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>Add a CDiffieHellmanInfo object at the end of the list.</summary>
        ''' <param name="value">Added object</param>
        ''' <returns>Index of the added object</returns>
        Public Function Add(ByVal value As CDiffieHellmanInfo) As Integer
            ' MAX_COUNT is not checked here or in Insert, so the list can hold more than four
            ' entries unless the caller limits it.
            Return (List.Add(value))
        End Function

        ''' <summary>Returns the index of a CDiffieHellmanInfo object in the list.</summary>
        ''' <param name="value">The object to find</param>
        ''' <returns>The index of the object</returns>
        Public Function IndexOf(ByVal value As CDiffieHellmanInfo) As Integer
            ' IndexOf, Contains and Remove go through the untyped list, which uses Object.Equals.
            ' The typed Equals on CDiffieHellmanInfo does not override Object.Equals, so matching
            ' is by reference and an equal copy is not found.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>Insert a CDiffieHellmanInfo object at the specified position.</summary>
        ''' <param name="index">The position to insert at</param>
        ''' <param name="value">The object to insert</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDiffieHellmanInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>Removes the first occurrence of a specific CDiffieHellmanInfo from the list.</summary>
        ''' <param name="value">The object to remove</param>
        Public Sub Remove(ByVal value As CDiffieHellmanInfo)
            List.Remove(value)
        End Sub

        ''' <summary>Returns whether or not the list contains a specific CDiffieHellmanInfo object.</summary>
        ''' <param name="value">The object to find</param>
        ''' <returns>True : The object is found in the list</returns>
        Public Function Contains(ByVal value As CDiffieHellmanInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>Copy all of properties in the list.</summary>
        ''' <returns>Copy of the CDiffieHellmanList</returns>
        Public Function Copy() As CDiffieHellmanList
            Dim objDiffieHellmanList As New CDiffieHellmanList

            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                ' Each entry is copied through its own Copy, so the new list shares no item
                ' objects with this one. A Nothing entry makes this call throw.
                objDiffieHellmanList.Add(Me.Item(intRow).Copy)
            Next intRow
            Return objDiffieHellmanList
        End Function

        ''' <summary>
        ''' Equals method
        ''' </summary>
        ''' <param name="objInfo">The Object to be compare</param>
        ''' <returns>True:Me = objInfo, False:Me != objInfo</returns>
        Public Overloads Function Equals(ByVal objInfo As CDiffieHellmanList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' A count mismatch returns False before any item is compared. After that, items are
            ' compared by position, so the same entries in a different order are unequal. A
            ' Nothing entry in objInfo throws when its Equals is called.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            Dim intRow As Integer
            For intRow = 0 To Me.Count - 1
                If Not objInfo.Item(intRow).Equals(Me.Item(intRow)) Then
                    Return False
                End If
            Next intRow
            Return True
        End Function

    End Class

End Namespace
