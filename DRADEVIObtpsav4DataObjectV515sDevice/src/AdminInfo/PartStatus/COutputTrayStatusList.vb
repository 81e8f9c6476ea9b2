' Keeps an ordered, type-checked list of COutputTray entries on CollectionBase. Copy clones each
' tray with COutputTray.Copy, and Equals compares trays pairwise by index with COutputTray.Equals,
' so both depend on element order.
Namespace AdminInfo.PartStatus

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.PartStatus")> _
    Public Class COutputTrayStatusList
        Inherits CollectionBase

        ''' <summary>
        ''' An out-of-range index throws ArgumentOutOfRangeException, and CollectionBase refuses
        ''' Nothing on set.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As COutputTray
            Get
                Return DirectCast(Me.List(index), COutputTray)
            End Get
            Set(ByVal value As COutputTray)
                Me.List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As COutputTray) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>
        ''' Searches use Object.Equals, which COutputTray does not override, so only the very same
        ''' tray object is found.
        ''' </summary>
        Public Function IndexOf(ByVal value As COutputTray) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As COutputTray)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As COutputTray)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As COutputTray) As Boolean
            Return (Me.List.Contains(value))
        End Function

        Public Function Copy() As COutputTrayStatusList
            Dim objNew As New COutputTrayStatusList

            For i As Integer = 0 To Me.Count - 1 Step 1
                objNew.Add(Me.Item(i).Copy)
            Next i

            Copy = objNew
        End Function

        ''' <summary>
        ''' Nothing or a different Count gives False before any element is compared. An empty list
        ''' equals any other empty list.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As COutputTrayStatusList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1 Step 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
