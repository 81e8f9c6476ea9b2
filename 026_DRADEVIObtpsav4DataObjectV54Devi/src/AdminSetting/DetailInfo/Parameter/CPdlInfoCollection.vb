' Typed list of CPdlInfo entries built on CollectionBase, whose inner List does all storage, so
' Add, Insert, Remove, IndexOf and Contains pass straight through to it. Copy duplicates each
' entry through CPdlInfo.Copy instead of sharing entries. Equals compares two lists position by
' position, so the same entries in another order compare unequal.
Namespace AdminSetting.DetailInfo.Parameter

    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV54.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Return CType(List(index), CPdlInfo)
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPdlInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Contains and Remove rely on the inner list, which tests entries with
        ''' Object.Equals. CPdlInfo's typed Equals has a different signature and does not override
        ''' that, so these find an entry by reference, not by matching field values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CPdlInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CPdlInfoCollection
            Copy = New CPdlInfoCollection
            For i As Integer = 0 To Me.Count - 1
                Copy.Add(Me.Item(i).Copy())
            Next
        End Function

        ''' <summary>
        ''' Returns False for Nothing or a different count. Otherwise it calls each argument entry's
        ''' typed Equals against the entry at the same index, so lists A,B and B,A return False at
        ''' index 0.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
