Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
''' <summary>
''' Typed list of CGroupAffiliationApp over CollectionBase. The order items were added in is kept,
''' and Equals depends on it.
''' </summary>
Public Class CGroupAffiliationAppList
    Inherits System.Collections.CollectionBase


    ''' <summary>
    ''' For Indexer
    ''' </summary>
    ''' <param name="index"></param>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CGroupAffiliationApp
        Get
            ' CType throws InvalidCastException if something other than CGroupAffiliationApp
            ' reached the list through the untyped IList view.
            Return CType(List.Item(index), CGroupAffiliationApp)
        End Get
        Set(ByVal Value As CGroupAffiliationApp)
            List.Item(index) = Value
        End Set
    End Property


    ''' <summary>
    ''' For Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CGroupAffiliationApp) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' For IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CGroupAffiliationApp) As Integer
        Return (List.IndexOf(value))
    End Function

    ''' <summary>
    ''' For Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAffiliationApp)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' For Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CGroupAffiliationApp)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' For Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CGroupAffiliationApp) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' To copy oneself
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function Copy() As CGroupAffiliationAppList
        Dim objValue As New CGroupAffiliationAppList()
        Dim iIndex As Integer

        ' Each element is replaced by what its own Copy returns, and a Nothing element throws
        ' NullReferenceException. Copying an empty list returns an empty list.
        For iIndex = 0 To Me.Count - 1
            objValue.Add(Me.Item(iIndex).Copy())
        Next

        Return (objValue)
    End Function

    ''' <summary>
    ''' To find whether data is equal to this instance
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CGroupAffiliationAppList) As Boolean
        Dim iIndex As Integer

        If (objInfo Is Nothing) Then
            Return (False)
        End If

        ' Unequal counts give False without comparing elements, so two empty lists compare equal.
        If (objInfo.Count <> Me.Count) Then
            Return (False)
        End If

        ' Elements are matched by index, so reordering makes the lists unequal. Equals runs on the
        ' objInfo element with this list's element as argument.
        For iIndex = 0 To Me.Count - 1
            If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then
                Return (False)
            End If
        Next

        Return (True)
    End Function
End Class
End Namespace
