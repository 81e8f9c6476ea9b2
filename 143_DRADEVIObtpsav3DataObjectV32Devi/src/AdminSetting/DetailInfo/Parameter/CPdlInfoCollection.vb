Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' The collection class to store PDL information of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' This propperty offers accessing the child object in the collection with index.
        ''' </summary>
        ''' <param name="index">Index to access the child object</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return DirectCast(List(index), CPdlInfo)
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' A method help to add a new child object into the collection.
        ''' </summary>
        ''' <param name="value">Object will be added</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CPdlInfo) As Integer

            ' Adding Nothing throws ArgumentNullException from CollectionBase's validation. The
            ' return value is the zero-based index of the new entry.
            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' A method help to find the index of child object of input value.
        ''' </summary>
        ''' <param name="value">The child object need to find</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer

            ' This search uses Object.Equals, which CPdlInfo does not override. A copy with the
            ' same values is therefore not found, and -1 is returned.
            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' A method help to insert a new value into a location of the collection.
        ''' </summary>
        ''' <param name="index">Index to insert the value</param>
        ''' <param name="value">Object to be inserted</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)

            ' index may equal Count, which appends the entry. Anything larger throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' A method help to remove a value out of the collection.
        ''' </summary>
        ''' <param name="value">Object to remove</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CPdlInfo)

            ' This matches by reference, like IndexOf, so an equal copy is not removed.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' A method to check if value exist in the collection or not.
        ''' </summary>
        ''' <param name="value">Object to check</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CPdlInfo) As Boolean


            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' A method copies collection to new Collection class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CPdlInfoCollection
            ' Each entry is copied through CPdlInfo.Copy, and the order of the entries is kept.
            Dim objList As New CPdlInfoCollection
            Dim lngI As Integer

            For lngI = 0 To Me.Count - 1
                objList.Add(Me(lngI).Copy)
            Next

            Return objList
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean

            Dim lngI As Integer

            ' Nothing yields False instead of throwing, and collections with different counts are
            ' rejected before any entry is compared.
            If objInfo Is Nothing Then
                Return False

            ElseIf objInfo.Count <> Me.Count Then

                Return False

            Else

                For lngI = 0 To Me.Count - 1

                    ' Entries are compared per position with CPdlInfo's typed Equals, so the same
                    ' PDLs in another order are unequal.
                    If Not objInfo(lngI).Equals(Me(lngI)) Then

                        Return False
                    End If

                Next

            End If

            Return True

        End Function
    End Class
End Namespace
