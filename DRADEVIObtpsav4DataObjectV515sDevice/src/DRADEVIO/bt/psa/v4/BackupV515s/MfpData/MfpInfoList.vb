' Typed, ordered list of MfpInfo entries built on CollectionBase, with casts on read and no copy
' or compare helpers.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Namespace Global.DRADEVIO.bt.psa.v4.BackupV515s.MfpData
Public Class MfpInfoList
  Inherits System.Collections.CollectionBase

  ''' <summary>
  ''' Reads cast the stored object back to MfpInfo; an index outside the list raises
  ''' ArgumentOutOfRangeException.
  ''' </summary>
  Public Default Property Item(ByVal index As Integer) As MfpInfo
    Get
      Return CType(MyBase.List(index), MfpInfo)
    End Get
    Set(ByVal Value As MfpInfo)
      MyBase.List(index) = Value
    End Set
  End Property

  Public Function Add(ByVal value As MfpInfo) As Integer
    Return MyBase.List.Add(value)
  End Function
  ''' <summary>
  ''' IndexOf, Remove and Contains match by reference, since MfpInfo does not override
  ''' Object.Equals.
  ''' </summary>
  Public Function IndexOf(ByVal value As MfpInfo) As Integer
    Return MyBase.List.IndexOf(value)
  End Function
  Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)
    MyBase.List.Insert(index, value)
  End Sub
  Public Sub Remove(ByVal value As MfpInfo)
    MyBase.List.Remove(value)
  End Sub
  Public Function Contains(ByVal value As MfpInfo) As Boolean
    Return MyBase.List.Contains(value)
  End Function
End Class
End Namespace
