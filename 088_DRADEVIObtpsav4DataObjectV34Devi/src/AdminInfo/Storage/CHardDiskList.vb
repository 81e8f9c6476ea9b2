' Typed list of CHardDisk built on CollectionBase, whose List view does the storing and checks.
' Copy and Equals walk the list by index and call each element's own Copy and Equals, so element
' order matters.
Namespace AdminInfo.Storage

<Xml.Serialization.XmlType(NameSpace:="DataObjectV34.Device.AdminInfo.Storage")> _
Public Class CHardDiskList
    Inherits System.Collections.CollectionBase

#Region "Property"
    ''' <summary>
    ''' The index must be 0 to Count - 1, or List throws ArgumentOutOfRangeException. CollectionBase
    ''' rejects Nothing in this setter as well as in Add and Insert.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CHardDisk
        Get
            Return CType(List.Item(index), CHardDisk)
        End Get
        Set(ByVal Value As CHardDisk)
            List.Item(index) = Value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()

    End Sub
#End Region

#Region "Add/Insert/Remove/Contains"
    ''' <summary>
    ''' Returns the new element's index, for example 0 for the first Add.
    ''' </summary>
    Public Function Add(ByVal value As CHardDisk) As Integer
        Add = List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CHardDisk) As Integer
        IndexOf = List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Finds the element by reference, since CHardDisk does not override Object.Equals.
    ''' CollectionBase throws ArgumentException when the element is not in the list.
    ''' </summary>
    Public Sub Remove(ByVal value As CHardDisk)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CHardDisk) As Boolean
        Contains = List.Contains(value)
    End Function
#End Region

#Region "Copy"
    ''' <summary>
    ''' Copy Function
    ''' </summary>
    ''' <returns>DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminInfo.Storage.CHardDiskList</returns>
    Public Function Copy() As CHardDiskList
        Dim objCopyList As New CHardDiskList
        For i As Integer = 0 To Count - 1 Step 1
            objCopyList.Add(Item(i).Copy)
        Next

        Return objCopyList
    End Function
#End Region

#Region "Equals"
    ''' <summary>
    ''' Equals Function
    ''' </summary>
    ''' <returns>Boolean</returns>
    Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        ' Compares index by index, so [A, B] and [B, A] are unequal, and two empty lists go
        ' straight to True.
        For i As Integer = 0 To Me.Count - 1 Step 1
            If objInfo.Item(i).Equals(Item(i)) = False Then
                Return False
            End If
        Next

        Return True
    End Function
#End Region
End Class
End Namespace
