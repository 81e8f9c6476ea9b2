' Typed CollectionBase wrapper for output trays, adding a copy that duplicates each tray and a
' comparison that matches trays by position.
Namespace AdminInfo.PartStatus
    <Xml.Serialization.XmlType(Namespace:="DataObjectV74.Device.AdminInfo.PartStatus")>
    Public Class COutputTrayStatusList
        Inherits CollectionBase

#Region " Property "

        ''' <summary>
        ''' The inner list stores Object, so the getter casts back; an index outside 0 to Count - 1
        ''' throws.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                Return CType(List.Item(index), COutputTray)
            End Get
            Set(ByVal value As COutputTray)
                List.Item(index) = value
            End Set
        End Property

#End Region

#Region " Method "

        ''' <summary>
        ''' CollectionBase rejects Nothing with ArgumentNullException, so Copy and Equals never meet
        ''' a Nothing element.
        ''' </summary>
        Public Function Add(ByVal value As COutputTray) As Integer
            Return MyBase.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return MyBase.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            MyBase.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COutputTray)
            ' The lookup uses reference equality because COutputTray does not override
            ' Object.Equals; removing an item not in the list throws ArgumentException.
            MyBase.List.Remove(value)
        End Sub

        Public Shadows Function Contains(ByVal value As COutputTray) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        Public Function Copy() As COutputTrayStatusList
            Dim objInfo As New COutputTrayStatusList
            Dim i As Integer

            For i = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Equal only when the counts match and each position holds equal trays. Order matters, and
        ''' two empty lists are equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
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
