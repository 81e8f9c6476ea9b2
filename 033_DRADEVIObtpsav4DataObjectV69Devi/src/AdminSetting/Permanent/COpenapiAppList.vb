' Typed list of app objects built on CollectionBase, which stores them as Object and casts on the
' way out, adding a deep Copy and an ordered, element-wise Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
Public Class COpenapiAppList
    Inherits CollectionBase

    ''' <summary>
    ''' Casts the stored Object back; an index outside 0 to Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As COpenapiApp
        Get
            Return CType(List(index), COpenapiApp)
        End Get
        Set(ByVal value As COpenapiApp)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As COpenapiApp) As Integer
        Return CType(List.Add(value), Integer)
    End Function

    ''' <summary>
    ''' IndexOf, Contains and Remove rely on Object.Equals, which the app type does not override, so
    ''' they match by reference and do not find a Copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As COpenapiApp) As Integer
        Return CType(List.IndexOf(value), Integer)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApp)
        List.Insert(index, CType(value, COpenapiApp))
    End Sub

    Public Sub Remove(ByVal value As COpenapiApp)
        List.Remove(CType(value, COpenapiApp))
    End Sub

    Public Function Contains(ByVal value As COpenapiApp) As Boolean
        Return List.Contains(CType(value, COpenapiApp))
    End Function

    ''' <summary>
    ''' Each element is duplicated through its own Copy, so the new list shares no element objects
    ''' with this one.
    ''' </summary>
    Public Function Copy() As COpenapiAppList
        Dim cOpenapiAppList As New COpenapiAppList
        For idx As Integer = 0 To Me.Count - 1
            cOpenapiAppList.Add(Me.Item(idx).Copy())
        Next
        Return cOpenapiAppList
    End Function

    ''' <summary>
    ''' Nothing or a different count gives False; then elements are compared pairwise in order, so
    ''' the same apps in another order are unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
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
