' Keeps CLoadConfig entries in an ordered, typed list on top of CollectionBase. Copy and Equals go
' entry by entry in index order. ItemByFunction finds an entry by its function kind, and
' IsNoAccess reports whether no entry has been accessed.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData.DeviceManagement
Public Class CLoadConfigCollection
  Inherits System.Collections.CollectionBase

  Public Sub New()
    MyBase.New()
  End Sub
  ''' <summary>
  ''' Indexes outside 0 to Count - 1 raise ArgumentOutOfRangeException from the underlying list, and
  ''' CollectionBase rejects Nothing values on insert and set.
  ''' </summary>
  Public Default Property Item(ByVal index As Integer) As CLoadConfig
    Get
      Return CType(MyBase.List(index), CLoadConfig)
    End Get
    Set(ByVal Value As CLoadConfig)
      MyBase.List(index) = Value
    End Set
  End Property

  Public Function Add(ByVal value As CLoadConfig) As Integer
    Return MyBase.List.Add(value)
  End Function
  ''' <summary>
  ''' IndexOf, Remove and Contains match through Object.Equals, which CLoadConfig does not override,
  ''' so they find the same instance, not an equal copy.
  ''' </summary>
  Public Function IndexOf(ByVal value As CLoadConfig) As Integer
    Return MyBase.List.IndexOf(value)
  End Function
  Public Sub Insert(ByVal index As Integer, ByVal value As CLoadConfig)
    MyBase.List.Insert(index, value)
  End Sub
  Public Sub Remove(ByVal value As CLoadConfig)
    MyBase.List.Remove(value)
  End Sub
  Public Function Contains(ByVal value As CLoadConfig) As Boolean
    Return MyBase.List.Contains(value)
  End Function

#Region "Frame"
  ''' <summary>
  ''' Deep copy: each entry is copied through CLoadConfig.Copy, keeping the order.
  ''' </summary>
  Public Function Copy() As CLoadConfigCollection
    Dim collection As New CLoadConfigCollection
    Dim idx As Integer
    For idx = 0 To Me.Count - 1
      collection.Add(Me(idx).Copy())
    Next
    Return collection
  End Function
  ''' <summary>
  ''' Equal only when both lists have the same count and the entries at each index compare equal;
  ''' the same entries in another order give False.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CLoadConfigCollection) As Boolean
    If objInfo Is Nothing Then
      Return False
    End If
    If objInfo.Count <> Me.Count Then
      Return False
    End If
    For idx As Integer = 0 To Me.Count - 1
      If Not objInfo(idx).Equals(Me(idx)) Then
        Return False
      End If
    Next
    Return True
  End Function

#End Region

  ''' <summary>
  ''' Returns the first entry with the given function kind, or Nothing if none matches; a later
  ''' entry with the same kind is never returned.
  ''' </summary>
  Public ReadOnly Property ItemByFunction(ByVal func As CEnumDefine.EFunction) As CLoadConfig
    Get
      Dim retVal As CLoadConfig = Nothing
      For idx As Integer = 0 To Me.Count - 1
        If Me(idx).FunctionKind = func Then
          retVal = Me(idx)
          Exit For
        End If
      Next
      Return retVal
    End Get

  End Property
  ''' <summary>
  ''' True when every entry still has its initial LastAccessDate; an empty collection also gives
  ''' True.
  ''' </summary>
  Public Function IsNoAccess() As Boolean
    For idx As Integer = 0 To Me.Count - 1
      If Not Me(idx).IsNoAccess Then
        Return False
      End If
    Next
    Return True
  End Function
End Class
End Namespace
