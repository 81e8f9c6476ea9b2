' Describes a hard disk as three string values and keeps an ordered, typed list of such disks,
' both marked for XML serialization in the storage namespace. CHardDisk supplies Copy and Equals
' that work value by value. CHardDiskList wraps the untyped list inherited from CollectionBase
' with typed accessors, and builds its own Copy and Equals by calling the element versions in
' index order. IndexOf, Contains and Remove go through the inherited list and so match elements by
' reference, while Equals compares their contents.
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Storage")> _
    Public Class CHardDisk

#Region "Declare"
        Private myName As String = "" ' Name
        Private mySize As String = "" ' Size
        Private myUsed As String = "" ' Used
#End Region

#Region "Constructor"
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CHardDisk
            ' The copy is a separate object, so a later property change on either side does not
            ' reach the other.
            Dim obj As New CHardDisk
            With obj
                .Name = Name
                .Size = Size
                .Used = Used
            End With
            Return obj
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Equals method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
            ' Passing Nothing throws NullReferenceException at the first .Name access. Otherwise
            ' the comparison is ordinal and case-sensitive, and the first differing value returns
            ' False.
            With objInfo
                If Name.Equals(.Name) = False Then Return False
                If Size.Equals(.Size) = False Then Return False
                If Used.Equals(.Used) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal value As String)
                myName = value
            End Set
        End Property

        Public Property Size() As String
            Get
                Return mySize
            End Get
            Set(ByVal value As String)
                mySize = value
            End Set
        End Property

        Public Property Used() As String
            Get
                Return myUsed
            End Get
            Set(ByVal value As String)
                myUsed = value
            End Set
        End Property
#End Region
    End Class

    ''' <Summary>
    ''' Hard Disk List
    ''' </Summary> 
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList
        Inherits CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to rebuild the list; a new list
        ''' starts empty.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Gets or sets an instance of CHardDisk at specified index
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                ' The cast restores the element type from the untyped storage. An index outside 0
                ' to Count - 1 raises ArgumentOutOfRangeException from the inherited list.
                Return CType(List(index), CHardDisk)
            End Get
            Set(ByVal value As CHardDisk)
                List(index) = value
            End Set
        End Property

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Add method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Function Add(ByVal value As CHardDisk) As Integer
            ' Returns the zero-based position where the value was appended, for example 0 for the
            ' first Add on an empty list. Duplicates are accepted.
            Return (List.Add(value))
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// IndexOf method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            ' Matching is by reference, so a different CHardDisk with identical values is not
            ' found and the result is -1.
            Return (List.IndexOf(value))
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Insert method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            List.Insert(index, value)
        End Sub

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Remove method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CHardDisk)
            ' Removes the first element that is the same object. CollectionBase raises
            ' ArgumentException when the value is not present.
            List.Remove(value)
        End Sub

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Contains method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return (List.Contains(value))
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CHardDiskList
            Dim obj As New CHardDiskList
            For i As Integer = 0 To Count - 1
                ' Each element is copied through CHardDisk.Copy, so the new list shares no
                ' elements with this one. An empty list gives an empty copy.
                obj.Add(Item(i).Copy())
            Next
            Return obj
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Equals method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            ' A Nothing argument yields False here rather than an exception, unlike the element
            ' Equals.
            If objInfo Is Nothing Then
                Return False
            End If

            ' Different sizes end the check early. A list of two disks against one of three
            ' returns False without looking at any element.
            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' Elements are compared pairwise at the same index, so order matters: [A, B] and
                ' [B, A] are unequal even with the same disks. The call runs on the other list's
                ' element and passes this list's element.
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class

End Namespace
