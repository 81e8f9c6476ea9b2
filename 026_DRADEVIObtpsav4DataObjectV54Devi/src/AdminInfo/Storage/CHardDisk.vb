' Holds one disk's name, size and used amount as text and gives it a value copy and a
' field-by-field comparison. CHardDiskList keeps such entries in order and builds its deep copy
' and its positional comparison out of the per-item Copy and Equals. Both classes carry an XML
' type namespace, so XmlSerializer writes them under that namespace.
Imports System
Imports System.Xml.Serialization
Imports System.Collections

Namespace AdminInfo.Storage
<XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Storage")> _
Public Class CHardDisk
#Region "Member variables"
    ''' <summary>
    ''' Starts as empty text rather than Nothing so Copy and Equals can work on a fresh instance.
    ''' Equals calls String.Equals on these fields, so they must not be set to Nothing.
    ''' </summary>
    Private myName As String = ""
    Private mySize As String = ""
    Private myUsed As String = ""
#End Region

#Region "Properties"
    Public Property Name() As String
        Get
            Return myName
        End Get
        Set(ByVal Value As String)
            myName = Value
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
    ''' Strings are immutable, so copying the three references is enough for an independent clone.
    ''' </summary>
    Public Function Copy() As CHardDisk
        Dim objClone As New CHardDisk

        With objClone
            .Name = Me.Name
            .Size = Me.Size
            .Used = Me.Used
        End With

        Return objClone
    End Function

    ''' <summary>
    ''' This overloads rather than overrides Object.Equals, so code that calls Object.Equals still
    ''' compares by reference. The String.Equals calls are ordinal and case-sensitive, so "500GB"
    ''' and "500gb" differ. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CHardDisk) As Boolean
        Dim objTarget As CHardDisk = objInfo

        If Me.Name.Equals(objTarget.Name) = False Then Return False
        If Me.Size.Equals(objTarget.Size) = False Then Return False
        If Me.Used.Equals(objTarget.Used) = False Then Return False

        Return True
    End Function
End Class
<XmlType(Namespace:="DataObjectV54.Device.AdminInfo.Storage")> _
Public Class CHardDiskList : Inherits CollectionBase

    Default Public Property Item(ByVal index As Integer) As CHardDisk
        Get
            Return CType(Me.List(index), CHardDisk)
        End Get
        Set(ByVal Value As CHardDisk)
            Me.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CHardDisk) As Integer
        Return Me.List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf, Contains and Remove use the list's Object.Equals, which CHardDisk does not
    ''' override. They therefore find only the same instance, never an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CHardDisk) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
        Me.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CHardDisk)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CHardDisk) As Boolean
        Return Me.List.Contains(value)
    End Function

    ''' <summary>
    ''' Clones each element in order through CHardDisk.Copy, so changing the clone's items never
    ''' touches this list. Every element must be non-Nothing.
    ''' </summary>
    Public Function Copy() As CHardDiskList
        Dim objClone As New CHardDiskList

        For i As Integer = 0 To Me.Count - 1
            objClone.Add(Me.Item(i).Copy())
        Next

        Return objClone
    End Function

    ''' <summary>
    ''' Lists are equal only when the counts agree and each position holds equal entries. The same
    ''' disks in a different order compare unequal, and two empty lists compare equal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
        If objInfo Is Nothing Then Return False
        If Not objInfo.Count = Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
        Next

        Return True
    End Function
End Class
End Namespace
