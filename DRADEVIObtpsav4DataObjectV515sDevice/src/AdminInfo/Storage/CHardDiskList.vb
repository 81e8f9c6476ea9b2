' Keeps an ordered, typed list of CHardDisk entries on top of CollectionBase, whose List wrapper
' does the storage, index checks and casting. Copy and Equals work element by element through
' CHardDisk.Copy and CHardDisk.Equals, so two lists match only when equal entries sit in the same
' positions.
Namespace AdminInfo.Storage
    ''' <summary>
    ''' Hdd items
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(namespace:="DataObjectV515s.Device.AdminInfo.Storage")> _
    Public Class CHardDiskList : Inherits CollectionBase

#Region " Constructor "
        ''' <summary>
        ''' Public constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.new()
        End Sub
#End Region


#Region " Public Properties "

        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                ' The cast succeeds for items added through this class's typed members; an index
                ' outside 0 to Count-1 raises ArgumentOutOfRangeException from CollectionBase.
                Return CType(List(index), CHardDisk)
            End Get
            Set(ByVal Value As CHardDisk)
                List(index) = Value
            End Set
        End Property

#End Region

#Region " Public Methods "
        Public Function Add(ByVal value As CHardDisk) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove match with Object.Equals, which CHardDisk does not
        ''' override, so they find only the same instance and not an entry with equal values; Remove
        ''' raises ArgumentException when the item is absent.
        ''' </summary>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CHardDisk)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Copy the Class
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHardDiskList
            Dim objResult As CHardDiskList = New CHardDiskList
            Dim i As Int32
            For i = 0 To Count - 1
                ' Each element goes through CHardDisk.Copy, so changing an entry in the result
                ' leaves this list untouched.
                objResult.Add(Item(i).Copy)
            Next
            Return objResult
        End Function

        ''' <summary>
        ''' Overloaded equals method
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            Dim i As Int32
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Count Then Return False
            For i = 0 To Count - 1
                ' The argument's element is the receiver here, so a Nothing element in objInfo
                ' throws. Example: lists [A,B] and [B,A] have equal counts but return False at i =
                ' 0.
                If Not objInfo(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function
#End Region

    End Class
End Namespace
