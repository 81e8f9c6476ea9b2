' Wraps CollectionBase as an ordered, typed list of CControllerInfo items, and each member passes
' straight through to the inherited List. Copy and Equals both step through positions 0 to Count -
' 1, so each item's position matters to both.
Namespace AdminSetting.DetailInfo.Parameter


    ''' <summary>
    ''' The XML serializer uses this namespace when it writes the type.
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerDetailCollection
        Inherits CollectionBase

#Region "property"

        ''' <summary>
        ''' Reading or writing an index outside 0 to Count - 1 throws ArgumentOutOfRangeException
        ''' from CollectionBase.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CControllerInfo
            Get
                Return CType(List(index), CControllerInfo)
            End Get
            Set(ByVal value As CControllerInfo)
                List(index) = value
            End Set
        End Property

#End Region

#Region "method"
        ''' <summary>
        ''' Add data to collection
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CControllerInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CControllerInfo) As Integer
            ' Returns -1 when the item is not present.
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CControllerInfo)
            ' An index equal to Count appends the item at the end.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CControllerInfo)
            ' Throws ArgumentException when the item is missing.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CControllerInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Each entry in the result comes from that item's own Copy call, so with three items the
        ''' loop runs for i = 0, 1 and 2 and adds three results.
        ''' </summary>
        Public Function Copy() As CControllerDetailCollection
            Dim obj As CControllerDetailCollection = New CControllerDetailCollection
            For i As Integer = 0 To Me.Count - 1
                obj.Add(Me(i).Copy)
            Next
            Return obj
        End Function


        ''' <summary>
        ''' A Nothing argument or a different count returns False before any item is compared;
        ''' otherwise the first unequal pair ends the check.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CControllerDetailCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Count Then
                Return False
            End If
            For i As Integer = 0 To Count - 1
                If Not objInfo(i).Equals(Me(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

#End Region
    End Class
End Namespace
