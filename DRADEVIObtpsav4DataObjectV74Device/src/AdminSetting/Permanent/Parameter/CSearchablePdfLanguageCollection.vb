Imports System.Xml.Serialization

Namespace AdminSetting.Permanent.Parameter

    '-----------------------------------------------------------------------
    ' NAME  : CSearchablePdfLanguageCollection Class
    ' FUNC  : SearchablePdfLanguageList of PermanentDataSet
    '-----------------------------------------------------------------------
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CSearchablePdfLanguageCollection
        Inherits CollectionBase

        ' <summary>
        ' Index property
        ' </summary>
        ' <param name="index">index value</param>
        ' <value></value>
        ' <returns></returns>
        ' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSearchablePdfLanguage
            Get
                ' index must be between 0 and Count - 1. Adding or inserting Nothing throws
                ' ArgumentNullException. Contains, IndexOf and Remove match entries by reference,
                ' not by language code, because the element Equals does not override
                ' Object.Equals.
                Return CType(MyBase.List(index), CSearchablePdfLanguage)
            End Get
            Set(ByVal value As CSearchablePdfLanguage)
                MyBase.List(index) = value
            End Set
        End Property

        ' <summary>
        ' Add the object to the collection
        ' </summary>
        ' <param name="value">object to add</param>
        ' <returns>index value</returns>
        ' <remarks></remarks>
        Public Function Add(ByVal value As CSearchablePdfLanguage) As Integer
            'Add the object to the collection
            Return MyBase.List.Add(value)
        End Function

        ' <summary>
        ' Return the index of the object in the collection
        ' </summary>
        ' <param name="value">object to search</param>
        ' <returns>index value</returns>
        ' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSearchablePdfLanguage) As Integer
            'Return the index of the object in the collection
            Return MyBase.List.IndexOf(value)
        End Function

        ' <summary>
        ' Insert the object to the specified position
        ' </summary>
        ' <param name="index">index value</param>
        ' <param name="value">object to insert</param>
        ' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSearchablePdfLanguage)
            'Insert the object to the specified position
            MyBase.List.Insert(index, value)
        End Sub

        ' <summary>
        ' Remove the specified object from the collection
        ' </summary>
        ' <param name="value">object to remove</param>
        ' <remarks></remarks>
        Public Sub Remove(ByVal value As CSearchablePdfLanguage)
            'Remove the specified object
            MyBase.List.Remove(value)
        End Sub

        ' <summary>
        ' Check whether or not object exists in collection
        ' </summary>
        ' <param name="value">object to search</param>
        ' <returns>True:exists False:doesn't exist</returns>
        ' <remarks></remarks>
        Public Function Contains(ByVal value As CSearchablePdfLanguage) As Boolean
            'Check whether or not object exists in collection
            Return MyBase.List.Contains(value)
        End Function

        ' <summary>
        ' Copy this collection
        ' </summary>
        ' <returns>collection copied</returns>
        ' <remarks></remarks>
        Public Function Copy() As CSearchablePdfLanguageCollection
            ' Each language entry is copied, not shared.
            Dim objNew As New CSearchablePdfLanguageCollection

            For i As Integer = 0 To Count - 1
                objNew.Add(Me(i).Copy)
            Next

            Return objNew
        End Function

        '-----------------------------------------------------------------------
        ' NAME  : Equals
        ' FUNC  :Comparing this instance of the CSearchablePdfLanguageCollection 
        '        with CSearchablePdfLanguageCollection instances at the same time
        '-----------------------------------------------------------------------
        ' Argument: comparison object CSearchablePdfLanguageCollection instance
        ' Return  : True=equal False=not equal
        '-----------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CSearchablePdfLanguageCollection) As Boolean
            ' A Nothing argument returns False rather than throwing.
            If objInfo Is Nothing Then Return False

            ' Lists of different lengths differ. With equal lengths, entries are compared position
            ' by position, so order counts: a list of "En" then "Ja" differs from "Ja" then "En".
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To (Me.Count - 1)

                ' Compares the language codes of the entries at the same index.
                If objInfo(i).Equals(Me(i)) = False Then Return False

            Next

            Return True
        End Function

    End Class

End Namespace
