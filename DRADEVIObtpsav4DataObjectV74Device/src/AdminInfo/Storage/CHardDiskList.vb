' A typed list of CHardDisk built on CollectionBase. The wrappers forward to the inner IList and
' cast items back to CHardDisk on read. Copy duplicates each element through CHardDisk.Copy.
' Equals compares two lists position by position using CHardDisk's field-wise Equals.
Namespace AdminInfo.Storage
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Storage")>
    Public Class CHardDiskList
        Inherits CollectionBase

#Region " Property "

        ''' <summary>
        ''' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the inner list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                Return CType(List.Item(index), CHardDisk)
            End Get
            Set(ByVal value As CHardDisk)
                List.Item(index) = value
            End Set
        End Property

#End Region

#Region " Method "

        Public Function Add(ByVal value As CHardDisk) As Integer
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains go through Object.Equals, which CHardDisk does not
        ''' override. They therefore find the same instance, not an equal copy.
        ''' </summary>
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CHardDisk)
            MyBase.List.Remove(value)
        End Sub

        Public Shadows Function Contains(ByVal value As CHardDisk) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' Produces new CHardDisk objects in the same order, so edits to the copy's disks do not
        ''' reach this list. A Nothing element makes Copy throw.
        ''' </summary>
        Public Function Copy() As CHardDiskList
            Dim objInfo As New CHardDiskList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters: the same disks in another order compare False. A Nothing element in
        ''' either list raises an exception.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
