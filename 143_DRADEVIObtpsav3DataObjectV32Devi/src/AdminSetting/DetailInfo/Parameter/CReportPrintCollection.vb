Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>
    ''' Collection class which stores available report types 
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' This propperty offers accessing the child object in the collection with index.
        ''' </summary>
        ''' <param name="index">Index to access the child object</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As String
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' underlying list.
                Return CStr(List(index))
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' A method help to add a new child object into the collection.
        ''' </summary>
        ''' <param name="value">Object will be added</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As String) As Integer

            ' Adding Nothing throws ArgumentNullException from CollectionBase's validation.
            ' Duplicate report names are accepted and kept as separate entries.
            Return (List.Add(value))

        End Function

        ''' <summary>
        ''' A method help to find the index of child object of input value.
        ''' </summary>
        ''' <param name="value">The child object need to find</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As String) As Integer

            ' Unlike the object collections, strings match by value with ordinal, case-sensitive
            ' comparison, so any equal string is found. The result is -1 when no entry matches.
            Return (List.IndexOf(value))

        End Function

        ''' <summary>
        ''' A method help to insert a new value into a location of the collection.
        ''' </summary>
        ''' <param name="index">Index to insert the value</param>
        ''' <param name="value">Object to be inserted</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As String)

            ' index may equal Count, which appends the value. Anything larger throws
            ' ArgumentOutOfRangeException.
            List.Insert(index, value)

        End Sub

        ''' <summary>
        ''' A method help to remove a value out of the collection.
        ''' </summary>
        ''' <param name="value">Object to remove</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As String)

            ' Only the first matching entry is removed, and any later duplicates stay.
            List.Remove(value)

        End Sub

        ''' <summary>
        ''' A method to check if value exist in the collection or not.
        ''' </summary>
        ''' <param name="value">Object to check</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As String) As Boolean

            Return (List.Contains(value))

        End Function

        ''' <summary>
        ''' A method copies collection to new Collection class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CReportPrintCollection
            ' Strings cannot be changed in place, so adding the same references gives an
            ' independent list.
            Dim objList As New CReportPrintCollection
            Dim lngI As Integer

            For lngI = 0 To Me.Count - 1
                objList.Add(Me(lngI))
            Next

            Return objList
        End Function

        ''' <summary>
        ''' This method is to compare with another object.
        ''' </summary>
        ''' <param name="objInfo">The another object which will be compared with this object</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean

            Dim lngI As Integer

            ' Nothing gives False, and a different count returns False before any element is read.
            If objInfo Is Nothing Then
                Return False

            ElseIf objInfo.Count <> Me.Count Then

                Return False

            Else

                For lngI = 0 To Me.Count - 1

                    ' Entries are compared position by position with String.Equals, which is
                    ' ordinal and case-sensitive. Both order and letter case count: {"A", "B"}
                    ' differs from {"B", "A"} and from {"a", "B"}.
                    If Not objInfo(lngI).Equals(Me(lngI)) Then

                        Return False
                    End If

                Next

            End If

            Return True

        End Function
    End Class

End Namespace
