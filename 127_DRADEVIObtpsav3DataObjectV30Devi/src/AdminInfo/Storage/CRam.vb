' Describes a RAM entry as three string values and keeps an ordered, typed list of such entries,
' both marked with XmlType under the storage namespace. CRam copies and compares itself one value
' at a time. CRamList adds typed wrappers over the untyped list inherited from CollectionBase, and
' builds its Copy and Equals from the element methods, walking indexes from 0 upward. The wrappers
' that search the list go by object identity, whereas Equals looks at element contents, so the two
' can disagree about whether an entry is present.
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Storage

    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Storage")> _
    Public Class CRam

#Region "Declare"
        ''' <summary>
        ''' Empty-string defaults let Equals call String.Equals on the values of a new object
        ''' without hitting Nothing.
        ''' </summary>
        Private myStorageType As String = "" ' Storage Type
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
        Public Overloads Function Copy() As CRam
            ' Strings are immutable, so assigning the three values is enough to make the copy
            ' independent of this object.
            Dim obj As New CRam
            With obj
                .StorageType = StorageType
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
        Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
            ' The comparison is ordinal and case-sensitive and runs in field order. A Nothing
            ' argument throws NullReferenceException, and so does a value of Nothing on this
            ' object.
            With objInfo
                If StorageType.Equals(.StorageType) = False Then Return False
                If Size.Equals(.Size) = False Then Return False
                If Used.Equals(.Used) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property"
        Public Property StorageType() As String
            Get
                Return myStorageType
            End Get
            Set(ByVal value As String)
                myStorageType = value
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
    ''' Ram List
    ''' </Summary> 
    <XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

#Region "Constructor"
        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor; the list starts empty.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region "Method"
        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Gets or sets an instance of CRam at specified index
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                ' Valid indexes run from 0 to Count - 1; any other index raises
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CRam)
            End Get
            Set(ByVal value As CRam)
                List(index) = value
            End Set
        End Property

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Add method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Function Add(ByVal value As CRam) As Integer
            ' The returned index equals the previous Count, for example 2 when the list already
            ' held two entries.
            Return (List.Add(value))
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// IndexOf method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Function IndexOf(ByVal value As CRam) As Integer
            ' Uses reference identity, so the result is -1 for a CRam that has equal values but is
            ' a distinct object.
            Return (List.IndexOf(value))
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Insert method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Remove method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Contains method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Function Contains(ByVal value As CRam) As Boolean
            ' True only if this exact object is in the list; a copy made by CRam.Copy is not
            ' found.
            Return (List.Contains(value))
        End Function

        ' --------------------------------------------------------------------------------
        '/// <summary>
        '/// Copy method
        '/// </summary>
        '/// <remarks></remarks>
        ' --------------------------------------------------------------------------------
        Public Overloads Function Copy() As CRamList
            Dim obj As New CRamList
            For i As Integer = 0 To Count - 1
                ' Copies element by element and keeps the order, so the result equals this list
                ' under Equals while holding new objects.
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
        Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
            ' A Nothing list is never equal. An empty list equals another empty list, because the
            ' loop below then does not run.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Count Then
                Return False
            End If

            For i As Integer = 0 To Count - 1
                ' The check goes position by position, so the same entries in a different order
                ' compare unequal.
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function
#End Region

    End Class

End Namespace
