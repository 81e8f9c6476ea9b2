' Wraps CollectionBase as a typed, ordered list of CKeyDeviceInfo, with the base List doing the
' storing and searching. Copy rebuilds the list through each item's Copy in index order, and
' Equals compares pairwise by index after ruling out Nothing and unequal counts.
Namespace AdminInfo.PartStatus
    Public Class CKeyDeviceList
        Inherits CollectionBase

#Region " Property "

        <Xml.Serialization.XmlElement(ElementName:="KeyDevice")>
        Default Public Property Item(ByVal index As Integer) As CKeyDeviceInfo
            Get
                Return CType(List.Item(index), CKeyDeviceInfo)
            End Get
            Set(ByVal value As CKeyDeviceInfo)
                List.Item(index) = value
            End Set
        End Property

#End Region

#Region " Method "

        Public Function Add(ByVal value As CKeyDeviceInfo) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CKeyDeviceInfo) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' Inserting at index 0 on a 2-item list moves the existing items to indexes 1 and 2.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CKeyDeviceInfo)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CKeyDeviceInfo)
            MyBase.List.Remove(value)
        End Sub

        Public Shadows Function Contains(ByVal value As CKeyDeviceInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As CKeyDeviceList
            Dim objInfo As New CKeyDeviceList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                ' Items are added in the order they are read, so the copy keeps this list's
                ' ordering.
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CKeyDeviceList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            Dim i As Integer
            For i = 0 To Me.Count - 1
                ' Position decides the pairing: the other list's item at i is compared with this
                ' list's item at i, and the first mismatch returns False.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

#End Region

    End Class
End Namespace
