' Keeps an ordered, typed list of CAccessPermission objects on CollectionBase, and adds copying,
' positional comparison and lookup by function kind. Copy and Equals both walk the items by index
' and hand each item to its own Copy or Equals. Two lists are therefore equal only when the same
' kinds and flags appear in the same order. ItemByFunction reads and replaces entries by their
' FunctionKind instead of by position.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Namespace Global.DRADEVIO.bt.psa.v4.BackupV54.MfpData.DeviceManagement
Public Class CAccessPermissionCollection
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As CAccessPermission
        Get
            Return CType(List(index), CAccessPermission)
        End Get
        Set(ByVal Value As CAccessPermission)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As CAccessPermission) As Integer
        Return (List.Add(value))
    End Function
    Public Function IndexOf(ByVal value As CAccessPermission) As Integer
        Return (List.IndexOf(value))
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As CAccessPermission)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As CAccessPermission)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As CAccessPermission) As Boolean
        Return ((List.Contains(value)))
    End Function

    ''' <summary>権限一覧をコピー</summary>
    ''' <returns>コピーされた権限一覧</returns>
    ''' <remarks></remarks>
    Public Function Copy() As CAccessPermissionCollection
        Dim _ret As New CAccessPermissionCollection
        For idx As Integer = 0 To Count - 1
            ' Each entry is copied through CAccessPermission.Copy, so changing an item in the
            ' result leaves this list's items untouched.
            _ret.Add(CType(Me(idx).Copy, CAccessPermission))
        Next
        Return _ret
    End Function

    ''' <summary>権限の一致を比較</summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function Equals(ByVal objInfo As CAccessPermissionCollection) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For idx As Integer = 0 To Count - 1
            If objInfo(idx).Equals(Me(idx)) = False Then Return False
        Next
        Return True
    End Function

    Public Property ItemByFunction(ByVal _Function As CEnumDefine.EFunction) As CAccessPermission
        Get
            ' This is a linear search. When several entries share a kind the first one wins, and
            ' the stored object itself is returned, not a copy.
            For idx As Integer = 0 To Count - 1
                If Me(idx).FunctionKind = _Function Then
                    Return Me(idx)
                End If
            Next
            '見つからなかった場合
            Return Nothing
        End Get
        Set(ByVal Value As CAccessPermission)
            ' Every entry with the value's kind is replaced by its own copy of the value. If no
            ' entry has that kind, the list is left unchanged rather than extended.
            For idx As Integer = 0 To Count - 1
                If Me(idx).FunctionKind = Value.FunctionKind Then
                    Me(idx) = Value.Copy
                End If
            Next
        End Set
    End Property

End Class
End Namespace
