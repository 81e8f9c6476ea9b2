Imports System.Collections
Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' Typed list of report print strings for XML serialization. No TypeName is set, so the XML
    ''' type name is the class name, and renaming the class changes the serialized form.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CReportPrintCollection
        Inherits CollectionBase
        ' Class to hold strings 
        ' and uses a collection to store values 

        ' Defines the collection class to store string object
        ' This method defines the Item property for CReportPrintCollection class
        ' id as name and value as string. 
        Default Public Property Item(ByVal index As Integer) As String
            ' Defines the Set method whose value is used by compiler
            ' this parameter always used as value. 
            Set(ByVal Value As String)
                ' CollectionBase validates the value first and throws ArgumentNullException for
                ' Nothing. Add and Insert do the same, so the list never holds Nothing.
                List(index) = Value
            End Set
            ' Defines the Get method 
            Get
                Return CType(List(index), String)
            End Get
        End Property

        ' Defines the Add method for CReportPrintCollection class 
        ' With the help of this method we add string element in class

        Public Function Add(ByVal value As String) As Integer
            ' Adds a value to the end of collection 
            Return (List.Add(value))
        End Function

        'This method is used for getting 
        Public Function IndexOf(ByVal value As String) As Integer
            ' Return the index of given value in the list
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            ' Adds an element to the collection at given index 
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Matches by string value. CollectionBase throws ArgumentException when the value is not
        ''' in the list, where a plain ArrayList would do nothing.
        ''' </summary>
        Public Sub Remove(ByVal value As String)
            ' Removes the first occurrence of a specific object from the list
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As String) As Boolean
            ' Determines whether a value is a member of the list.
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' The comparison follows list order and is ordinal and case-sensitive, so {"A","B"} and
        ''' {"B","A"} are unequal. A Nothing argument returns False instead of throwing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CReportPrintCollection) As Boolean
            If objInfo Is Nothing Then
                Return (False)
            End If
            If objInfo.Count <> Me.Count Then
                Return (False)
            End If
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                If (objInfo(intIndex).Equals(Me(intIndex)) = False) Then
                    Return (False)
                End If
            Next
            Return (True)

        End Function

        ''' <summary>
        ''' Strings are immutable, so copying the references gives an independent list. Adding to or
        ''' removing from either list leaves the other unchanged.
        ''' </summary>
        Public Function Copy() As CReportPrintCollection
            Dim objInfo As New CReportPrintCollection
            Dim intIndex As Integer
            For intIndex = 0 To Me.Count - 1
                objInfo.Add(Me(intIndex))
            Next
            Return (objInfo)
        End Function


    End Class

End Namespace
