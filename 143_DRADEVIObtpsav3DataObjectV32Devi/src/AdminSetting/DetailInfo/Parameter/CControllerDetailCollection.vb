Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' The collection class to store controller information of the device.
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits System.Collections.CollectionBase
        ''' <summary>
        ''' This propperty offers accessing the child object in the collection with index.
        ''' </summary>
        ''' <param name="index">Index to access the child object</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return DirectCast(List(index), CControllerInfo)
            End Get
            Set(ByVal Value As CControllerInfo)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' A method help to add a new child object into the collection.
        ''' </summary>
        ''' <param name="value">Object will be added</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CControllerInfo) As Integer

            ' Adding Nothing throws ArgumentNullException from CollectionBase's validation. The
            ' same controller object may be added more than once.
            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' A method help to find the index of child object of input value.
        ''' </summary>
        ''' <param name="value">The child object need to find</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CControllerInfo) As Integer

            ' This lookup relies on Object.Equals, which CControllerInfo does not override. Only
            ' the same instance is found, so a value-equal copy gives -1.
            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' A method help to insert a new value into a location of the collection.
        ''' </summary>
        ''' <param name="index">Index to insert the value</param>
        ''' <param name="value">Object to be inserted</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)

            ' index may equal Count, which appends the entry. Anything larger throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' A method help to remove a value out of the collection.
        ''' </summary>
        ''' <param name="value">Object to remove</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CControllerInfo)

            ' This removes by reference, as IndexOf matches, not by equal values.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' A method to check if value exist in the collection or not.
        ''' </summary>
        ''' <param name="value">Object to check</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CControllerInfo) As Boolean


            ' True only when this exact instance is in the list.
            Return (List.Contains(value))
        End Function


        ''' <summary>
        ''' A method copies collection to new Collection class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CControllerDetailCollection
            ' Each controller is copied through CControllerInfo.Copy, so the new list holds new
            ' objects in the same order.
            Dim objList As New CControllerDetailCollection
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
        Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean

            Dim lngI As Integer

            ' A Nothing argument returns False. A count mismatch also returns False before any
            ' element is compared.
            If objInfo Is Nothing Then
                Return False

            ElseIf objInfo.Count <> Me.Count Then

                Return False

            Else

                For lngI = 0 To Me.Count - 1

                    ' Entries are compared position by position with CControllerInfo's typed
                    ' Equals, so order matters as well as content.
                    If Not objInfo(lngI).Equals(Me(lngI)) Then

                        Return False
                    End If

                Next

            End If

            Return True

        End Function
    End Class
End Namespace
