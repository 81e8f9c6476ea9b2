Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent

''' <summary>
''' Typed CollectionBase holding COpenapiApp items in insertion order. Add returns the zero-based
''' index at which the item was stored.
''' </summary>
Public Class COpenapiAppList
    Inherits System.Collections.CollectionBase
#Region " Value "
#Region " Property "
    ''' <summary>
    ''' [VB]
    ''' Default Property
    ''' appList(index) As appList 
    ''' [C#]
    ''' appList[index]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As COpenapiApp
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException. An item added
            ' through the untyped IList that is not a COpenapiApp makes this cast throw
            ' InvalidCastException.
            Return CType(List(index), COpenapiApp)
        End Get
        Set(ByVal Value As COpenapiApp)
            List(index) = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As COpenapiApp) As Integer
        Return (List.Add(value))
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As COpenapiApp) As Integer
        Return (List.IndexOf(value))
    End Function
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApp)
        ' An index equal to Count appends; a negative or larger index throws
        ' ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As COpenapiApp)
        ' CollectionBase throws ArgumentException when the value is not in the list, so check
        ' Contains first if absence is possible.
        List.Remove(value)
    End Sub
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As COpenapiApp) As Boolean
        ' Matching uses the item's Object.Equals, not the typed Equals overload that this list's
        ' Equals calls.
        Return (List.Contains(value))
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As COpenapiAppList
        Dim objList As New COpenapiAppList

        ' Each element is copied through its own Copy, so the new list holds no shared items. An
        ' empty list gives an empty copy, and a Nothing element throws NullReferenceException.
        For i As Integer = 0 To Count - 1
            objList.Add(Me(i).Copy)
        Next

        Return objList

    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
        ' The comparison is positional. The same items in another order compare unequal, and two
        ' empty lists compare equal.
        If (objInfo Is Nothing) = True Then Return False
        If (objInfo.Count <> Me.Count) = True Then Return False

        For i As Integer = 0 To Me.Count - 1
            ' The other list's element performs the comparison, so a Nothing element in objInfo
            ' throws NullReferenceException.
            If objInfo(i).Equals(Me(i)) = False Then Return False
        Next

        Return True
    End Function
#End Region
#End Region
End Class

''' <summary>
''' Same contract as COpenapiAppList, for COpenapiAppGroup items: typed access, element-wise Copy
''' and positional Equals.
''' </summary>
Public Class COpenapiAppGroupList
    Inherits System.Collections.CollectionBase
#Region " Value "
#Region " Property "
    ''' <summary>
    ''' [VB]
    ''' Default Property
    ''' appGroupList(index) As appGroupList 
    ''' [C#]
    ''' appGroupList[index]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As COpenapiAppGroup
        Get
            Return CType(List(index), COpenapiAppGroup)
        End Get
        Set(ByVal Value As COpenapiAppGroup)
            List(index) = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As COpenapiAppGroup) As Integer
        Return (List.Add(value))
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As COpenapiAppGroup) As Integer
        Return (List.IndexOf(value))
    End Function
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiAppGroup)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As COpenapiAppGroup)
        ' Throws ArgumentException when the value is absent.
        List.Remove(value)
    End Sub
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As COpenapiAppGroup) As Boolean
        Return (List.Contains(value))
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As COpenapiAppGroupList
        Dim objList As New COpenapiAppGroupList

        For i As Integer = 0 To Count - 1
            ' Element-wise copy; a Nothing element throws here.
            objList.Add(Me(i).Copy)
        Next

        Return objList

    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
        ' Nothing returns False, and a count mismatch returns False before any element is
        ' compared.
        If (objInfo Is Nothing) = True Then Return False
        If (objInfo.Count <> Me.Count) = True Then Return False

        For i As Integer = 0 To Me.Count - 1
            If objInfo(i).Equals(Me(i)) = False Then Return False
        Next

        Return True
    End Function
#End Region
#End Region
End Class

''' <summary>
''' Same contract for CGroupAffiliationApp items.
''' </summary>
Public Class CGroupAffiliationAppList
    Inherits System.Collections.CollectionBase
#Region " Value "
#Region " Property "
    ''' <summary>
    ''' [VB]
    ''' Default Property
    ''' GroupAffiliationAppList(index) As GroupAffiliationAppList 
    ''' [C#]
    ''' GroupAffiliationAppList[index]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CGroupAffiliationApp
        Get
            Return CType(List(index), CGroupAffiliationApp)
        End Get
        Set(ByVal Value As CGroupAffiliationApp)
            List(index) = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CGroupAffiliationApp) As Integer
        Return (List.Add(value))
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CGroupAffiliationApp) As Integer
        Return (List.IndexOf(value))
    End Function
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAffiliationApp)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CGroupAffiliationApp)
        ' Throws ArgumentException when the value is absent.
        List.Remove(value)
    End Sub
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CGroupAffiliationApp) As Boolean
        Return (List.Contains(value))
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CGroupAffiliationAppList
        Dim objList As New CGroupAffiliationAppList

        For i As Integer = 0 To Count - 1
            objList.Add(Me(i).Copy)
        Next

        Return objList

    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CGroupAffiliationAppList) As Boolean
        If (objInfo Is Nothing) = True Then Return False
        If (objInfo.Count <> Me.Count) = True Then Return False

        For i As Integer = 0 To Me.Count - 1
            ' Positional comparison, so a change in order alone makes the lists unequal.
            If objInfo(i).Equals(Me(i)) = False Then Return False
        Next

        Return True
    End Function
#End Region
#End Region


End Class

''' <summary>
''' Same contract for CPanelTopMenu items. Because Equals is positional, reordering the menus counts
''' as a change.
''' </summary>
Public Class CPanelTopMenuList
    Inherits System.Collections.CollectionBase

#Region " Value "

#Region " Property "
    ''' <summary>
    ''' [VB]
    ''' Default Property
    ''' panelTopMenuList(index) As panelTopMenuList 
    ''' [C#]
    ''' panelTopMenuList[index]
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public Property Item(ByVal index As Integer) As CPanelTopMenu
        Get
            Return CType(List(index), CPanelTopMenu)
        End Get
        Set(ByVal Value As CPanelTopMenu)
            List(index) = Value
        End Set
    End Property
#End Region

#Region " Method "
    ''' <summary>
    ''' Add
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Add(ByVal value As CPanelTopMenu) As Integer
        Return (List.Add(value))
    End Function
    ''' <summary>
    ''' IndexOf
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IndexOf(ByVal value As CPanelTopMenu) As Integer
        Return (List.IndexOf(value))
    End Function
    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <param name="index"></param>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Insert(ByVal index As Integer, ByVal value As CPanelTopMenu)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <param name="value"></param>
    ''' <remarks></remarks>
    Public Sub Remove(ByVal value As CPanelTopMenu)
        ' Throws ArgumentException when the value is absent.
        List.Remove(value)
    End Sub
    ''' <summary>
    ''' Contains
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Contains(ByVal value As CPanelTopMenu) As Boolean
        Return (List.Contains(value))
    End Function
    ''' <summary>
    ''' Copy
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CPanelTopMenuList
        Dim objList As New CPanelTopMenuList

        For i As Integer = 0 To Count - 1
            objList.Add(Me(i).Copy)
        Next

        Return objList

    End Function
    ''' <summary>
    ''' Equals
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CPanelTopMenuList) As Boolean
        If (objInfo Is Nothing) = True Then Return False
        If (objInfo.Count <> Me.Count) = True Then Return False

        For i As Integer = 0 To Me.Count - 1
            ' A Nothing element in objInfo throws NullReferenceException.
            If objInfo(i).Equals(Me(i)) = False Then Return False
        Next

        Return True
    End Function
#End Region

#End Region
End Class

End Namespace
