' Typed list of app-group objects built on CollectionBase, which stores them as Object and casts
' on the way out, adding a deep Copy and an ordered, element-wise Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class COpenapiAppGroupList
    Inherits CollectionBase

    ''' <summary>
    ''' Casts the stored Object back; an index outside 0 to Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As COpenapiAppGroup
        Get
            Return CType(List(index), COpenapiAppGroup)
        End Get
        Set(ByVal value As COpenapiAppGroup)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As COpenapiAppGroup) As Integer
        Return CType(List.Add(value), Integer)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove rely on Object.Equals, which the group type does not override,
    ''' so they match by reference: a Copy of a stored group is not found.
    ''' </summary>
    Public Function IndexOf(ByVal value As COpenapiAppGroup) As Integer
        Return CType(List.IndexOf(value), Integer)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiAppGroup)
        List.Insert(index, CType(value, COpenapiAppGroup))
    End Sub

    Public Sub Remove(ByVal value As COpenapiAppGroup)
        List.Remove(CType(value, COpenapiAppGroup))
    End Sub

    Public Function Contains(ByVal value As COpenapiAppGroup) As Boolean
        Return List.Contains(CType(value, COpenapiAppGroup))
    End Function

    ''' <summary>
    ''' Each element is duplicated through its own Copy, so the new list shares no element objects
    ''' with this one.
    ''' </summary>
    Public Function Copy() As COpenapiAppGroupList
        Dim cOpenapiAppGroupList As New COpenapiAppGroupList
        For idx As Integer = 0 To Me.Count - 1
            cOpenapiAppGroupList.Add(Me.Item(idx).Copy())
        Next
        Return cOpenapiAppGroupList
    End Function

    ''' <summary>
    ''' Nothing or a different count gives False; then elements are compared pairwise in order, so
    ''' the same groups in another order are unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For idx As Integer = 0 To Me.Count - 1
            If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
