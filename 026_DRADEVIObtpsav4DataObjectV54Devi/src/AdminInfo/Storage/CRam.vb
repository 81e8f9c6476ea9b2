' Holds one memory entry's storage type, size and used amount as text, with a value copy and a
' field-by-field comparison. CRamList keeps these entries in insertion order, and its deep Copy
' and positional Equals call the per-item methods for each index. Both types are tagged with the
' same XML type namespace as the disk classes.
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Storage")> _
Public Class CRam
#Region "Member variables"
    ''' <summary>
    ''' Empty text by default, so a new instance can be copied and compared straight away. Equals
    ''' dereferences these fields, so they must not be set to Nothing.
    ''' </summary>
    Private myStorageType As String = ""
    Private mySize As String = ""
    Private myUsed As String = ""
#End Region

#Region "Properties"
    Public Property StorageType() As String
        Get
            Return myStorageType
        End Get
        Set(ByVal Value As String)
            myStorageType = Value
        End Set
    End Property
    Public Property Size() As String
        Get
            Return mySize
        End Get
        Set(ByVal Value As String)
            mySize = Value
        End Set
    End Property
    Public Property Used() As String
        Get
            Return myUsed
        End Get
        Set(ByVal Value As String)
            myUsed = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Copies the three string references; strings cannot change in place, so the clone does not
    ''' depend on this instance.
    ''' </summary>
    Public Function Copy() As CRam
        Dim objClone As New CRam

        With objClone
            .StorageType = Me.StorageType
            .Size = Me.Size
            .Used = Me.Used
        End With

        Return objClone
    End Function

    ''' <summary>
    ''' Ordinal, case-sensitive comparison, checked in field order and stopping at the first
    ''' difference. For example, StorageType "DDR" against "ddr" returns False before Size is looked
    ''' at. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRam) As Boolean
        Dim objTarget As CRam = objInfo

        If Me.StorageType.Equals(objTarget.StorageType) = False Then Return False
        If Me.Size.Equals(objTarget.Size) = False Then Return False
        If Me.Used.Equals(objTarget.Used) = False Then Return False

        Return True
    End Function
End Class
<XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Storage")> _
Public Class CRamList : Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CRam
        Get
            Return CType(Me.List(index), CRam)
        End Get
        Set(ByVal Value As CRam)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CRam) As Integer
        Return Me.List.Add(value)
    End Function
    ''' <summary>
    ''' Matching goes through Object.Equals, which CRam leaves as reference equality, so an equal
    ''' but separate CRam gives -1 here and False from Contains.
    ''' </summary>
    Public Function IndexOf(ByVal value As CRam) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CRam)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CRam) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Builds a new list from the per-item clones in the same order; any Nothing element would stop
    ''' the copy.
    ''' </summary>
    Public Function Copy() As CRamList
        Dim objClone As New CRamList

        For i As Integer = 0 To Me.Count - 1
            objClone.Add(Me.Item(i).Copy())
        Next

        Return objClone
    End Function

    ''' <summary>
    ''' A Nothing argument or a count mismatch returns False at once; otherwise items are compared
    ''' pairwise by index, so order matters.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
        If objInfo Is Nothing Then Return False
        If Not objInfo.Count = Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next

        Return True
    End Function
End Class
End Namespace
