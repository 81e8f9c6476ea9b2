Imports System.Xml.Serialization


Namespace AdminSetting.DetailInfo.Parameter


    ''' <summary>
    ''' The collection class to store tray information.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CTrayCollection
        Inherits System.Collections.CollectionBase


        ''' <summary>
        ''' This propperty offers accessing the child object in the collection with index.
        ''' </summary>
        ''' <param name="index">Index to access the child object</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CTray
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return DirectCast(List(index), CTray)
            End Get
            Set(ByVal Value As CTray)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' A method help to add a new child object into the collection.
        ''' </summary>
        ''' <param name="value">Object will be added</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CTray) As Integer

            ' Adding Nothing throws ArgumentNullException from CollectionBase's validation. The
            ' same tray object may be added more than once. The result is the zero-based index of
            ' the new entry.
            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' A method help to find the index of child object of input value.
        ''' </summary>
        ''' <param name="value">The child object need to find</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CTray) As Integer

            ' The search uses Object.Equals, which CTray does not override. Only the same instance
            ' is found, so a copy with identical values returns -1.
            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' A method help to insert a new value into a location of the collection.
        ''' </summary>
        ''' <param name="index">Index to insert the value</param>
        ''' <param name="value">Object to be inserted</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CTray)

            ' index may equal Count, which appends the tray. Anything larger throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' A method help to remove a value out of the collection.
        ''' </summary>
        ''' <param name="value">Object to remove</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CTray)

            ' Like IndexOf, this matches by reference, not by the tray's values.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' A method to check if value exist in the collection or not.
        ''' </summary>
        ''' <param name="value">Object to check</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CTray) As Boolean


            ' This is a reference-identity check, the same as in IndexOf.
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' A method copies collection to new Collection class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTrayCollection
            ' Each tray is copied through CTray.Copy, so the new collection holds new tray objects
            ' in the same order.
            Dim objList As New CTrayCollection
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
        Public Function Equals(ByVal objInfo As CTrayCollection) As Boolean

            Dim lngI As Integer

            ' A Nothing argument gives False rather than an exception. Lists of different length
            ' are then rejected before any element is read.
            If objInfo Is Nothing Then
                Return False

            ElseIf objInfo.Count <> Me.Count Then

                Return False

            Else

                For lngI = 0 To Me.Count - 1

                    ' Elements are compared position by position with CTray's typed Equals, so
                    ' order matters: [A, B] does not equal [B, A].
                    If Not objInfo(lngI).Equals(Me(lngI)) Then

                        Return False
                    End If

                Next

            End If

            Return True

        End Function
    End Class

End Namespace
